Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>The edit helpers of BISGlobalFunction.EditServices find an open editor's page in the main tab strip by each
''' page's UcName (the Name of the form it hosts): a docked editor's page comes forward, and a hidden editor of its own
''' window, which no page hosts, is shown while the strip's selection stays. Lists that open a record's page bring forward
''' that record's own page of the right kind.</summary>
Public Class EditorTabPageTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    <Fact>
    Public Sub EditHelpersFindTheDockedEditorByItsPageUcName()
        Dim Strip = EditFromListTests.MainTabStrip()
        Dim Currency As New ZENTAVIO.Currency With {.CurrencyNo = 1}
        Dim Role As New ZENTAVIO.Role With {.RoleNo = 2}
        Dim EditedCurrency = EditFromListTests.Designed(Of BIS25.CurrencyForm)()
        Dim EditedRole = EditFromListTests.Designed(Of BIS25.RoleForm)()
        EditedCurrency.EditedObject = Currency
        EditedRole.EditedObject = Role
        Try
            Strip.TabPages.Add(EditedCurrency)
            EditedRole.Show()
            EditedRole.Hide()
            BIS25.BISGlobalFunction.EditCurrencyForm(Currency)
            Assert.Same(EditedCurrency, Strip.SelectedTabPage.Form)
            BIS25.BISGlobalFunction.EditRoleForm(Role)
            Assert.Same(EditedCurrency, Strip.SelectedTabPage.Form)
            Assert.True(EditedRole.Visible)
        Finally
            EditedCurrency.Close()
            EditedRole.Close()
        End Try
    End Sub

    ''' <summary>A double click on an account history row of a customer down payment brings forward that down payment's
    ''' docked editor.</summary>
    <Fact>
    Public Sub AccountHistoryOpensACustomerDownPaymentInItsOwnEditor()
        Dim Strip = EditFromListTests.MainTabStrip()
        Dim History = EditFromListTests.Designed(Of BIS25.AccountHistoryTabPage)()
        Dim Edited = EditFromListTests.Designed(Of BIS25.CustomerDownPaymentForm)()
        Dim Other = EditFromListTests.Designed(Of BIS25.CurrencyForm)()
        Edited.Status = BIS25.CustomerDownPaymentForm.StatusForm.Edit
        Edited.EditedObject = New ZENTAVIO.CustomerDownPayment With {.CustomerDownPaymentNo = "CDP1"}
        CType(GetType(BIS25.AccountHistoryTabPage).GetProperty("GridControl1", Flags).GetValue(History), DevExpress.XtraGrid.GridControl).DataSource =
            New List(Of ZENTAVIO.AccountHistory) From {New ZENTAVIO.AccountHistory With {.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.CustomerDownPayment, .RefNo = "CDP1"}}
        Dim Patches As New Harmony("BIS25Tests.AccountHistoryEdit")
        Try
            PostingTests.Rows = New List(Of Object) From {New ZENTAVIO.CustomerDownPayment With {.CustomerDownPaymentNo = "CDP1"}}
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(PostingTests), NameOf(PostingTests.Fill)))
            Strip.TabPages.Add(Edited)
            Strip.TabPages.Add(Other)
            History.RowCellDoubleClick(New DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs(MouseButtons.Left, 2, 0, 0, 0, 0, Nothing))
            Assert.Same(Edited, Strip.SelectedTabPage.Form)
        Finally
            Patches.UnpatchAll("BIS25Tests.AccountHistoryEdit")
            For Each Shown As Form In {Edited, Other}
                Strip.SelectForm(Shown)
                Strip.TabPages.Remove(Strip.SelectedTabPage)
                Shown.Close()
            Next
            History.Dispose()
        End Try
    End Sub

    ''' <summary>Asking for a product's plain stock by warehouse while its combination stock page is open brings forward its
    ''' plain page, not the combination one.</summary>
    <Fact>
    Public Sub PlainStockByWarehouseIsNotShownOnTheCombinationPage()
        Dim Strip = EditFromListTests.MainTabStrip()
        Dim Screw As New ZENTAVIO.Product With {.ProductNo = "P1", .ProductName = "Screw"}
        Dim Combination = EditFromListTests.Designed(Of BIS25.WarehouseItemTabPage)()
        Dim Plain = EditFromListTests.Designed(Of BIS25.WarehouseItemTabPage)()
        Combination.Product = Screw
        Combination.Type = BIS25.WarehouseItemTabPage.EnumType.Kombinasi
        Plain.Product = Screw
        Plain.Type = BIS25.WarehouseItemTabPage.EnumType.Normal
        Try
            Strip.TabPages.Add(Combination)
            Strip.TabPages.Add(Plain)
            BIS25.BISGlobalFunction.DataProductByWarehouse(Screw)
            Assert.Same(Plain, Strip.SelectedTabPage.Form)
        Finally
            For Each Shown As Form In {Combination, Plain}
                Strip.SelectForm(Shown)
                Strip.TabPages.Remove(Strip.SelectedTabPage)
                Shown.Close()
            Next
        End Try
    End Sub

    ''' <summary>Asking for a warehouse's plain stock while its page was last opened as combination stock reloads that page as
    ''' plain stock.</summary>
    <Fact>
    Public Sub PlainStockOfAWarehouseReloadsItsCombinationPageAsPlain()
        Dim Strip = EditFromListTests.MainTabStrip()
        Dim Store As New ZENTAVIO.Warehouse With {.WarehouseNo = "W1", .WarehouseName = "Toko"}
        Dim Page = EditFromListTests.Designed(Of BIS25.WarehouseItemTabPage)()
        Page.Warehouse = Store
        Page.Type = BIS25.WarehouseItemTabPage.EnumType.Kombinasi
        Try
            Strip.TabPages.Add(Page)
            BIS25.BISGlobalFunction.DataWarehouseByProduct(Store)
            Assert.Equal(BIS25.WarehouseItemTabPage.EnumType.Normal, Page.Type)
        Finally
            Strip.SelectForm(Page)
            Strip.TabPages.Remove(Strip.SelectedTabPage)
            Page.Close()
        End Try
    End Sub
End Class
