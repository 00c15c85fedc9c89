Imports Xunit

''' <summary>The edit helpers of BISGlobalFunction.EditServices find an open editor's page in the main tab strip by each
''' page's UcName (the Name of the form it hosts): a docked editor's page comes forward, and a hidden editor of its own
''' window, which no page hosts, is shown while the strip's selection stays.</summary>
Public Class EditorTabPageTests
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
End Class
