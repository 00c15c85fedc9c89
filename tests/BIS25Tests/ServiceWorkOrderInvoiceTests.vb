Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>Generate Faktur on a finished service work order, run as its menu item runs it on the service work order tab
''' (ServiceWorkOrderTabPage): the invoice form is opened for the order, the user saves the invoice, and the order keeps that
''' invoice's number and total (Query.updateSWOSalesinfo). No SQL Server here: the program's Query is of no server's type
''' (it reads no rows), Harmony patches take the invoice's and the order's saves as done, and stand in for the user at the
''' dialogs.</summary>
Public Class ServiceWorkOrderInvoiceTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase
    Private Shared Saved As ZENTAVIO.Sales

    ''' <summary>Form.ShowDialog: on the invoice form the user picks the customer and receivable account, enters a line of 150 and
    ''' saves; the remark that follows is cancelled.</summary>
    Private Shared Function User(__instance As Form, ByRef __result As DialogResult) As Boolean
        __result = DialogResult.Cancel
        If TypeOf __instance Is BIS25.SalesForm Then
            For Each Pick In {("CustomerMultiColumnComboBox", "CustomerNo", CObj(New ZENTAVIO.Customer With {.CustomerNo = "C1"})),
                              ("ARAccountMultiColumnComboBox", "AccountNo", CObj(New ZENTAVIO.Account With {.AccountNo = "Receivable"}))}
                Dim Box = Part(Of ComboBox)(__instance, Pick.Item1)
                Box.ValueMember = Pick.Item2
                Box.DataSource = New List(Of Object) From {Pick.Item3}
            Next
            __instance.CreateControl()
            Part(Of ComboBox)(__instance, "CustomerMultiColumnComboBox").SelectedIndex = 0
            Part(Of ComboBox)(__instance, "ARAccountMultiColumnComboBox").SelectedIndex = 0
            Part(Of Control)(__instance, "SalesNoMultiTypeTextBox").Text = "SL-1"
            Dim Lines = Part(Of DataGridView)(__instance, "VDataGridView1")
            Dim Line = Lines.Rows(Lines.Rows.Add())
            Line.Cells("ProductNoColumn").Value = "SV1"
            Line.Cells("QtyColumn").Value = 1D
            Line.Cells("PriceColumn").Value = 150D
            __instance.GetType.GetMethod("VDataGridView1_CellEndEdit", Flags).Invoke(__instance, {Lines, New DataGridViewCellEventArgs(Lines.Columns("PriceColumn").Index, Line.Index)})
            __instance.GetType.GetMethod("SaveAndPay", Flags).Invoke(__instance, {False, False, False, BIS25.SalesForm.InvoiceType.Sales})
            __result = __instance.DialogResult
        End If
        Return False
    End Function

    ''' <summary>Query.SaveSalesWithSP: the invoice is kept, taken as saved.</summary>
    Private Shared Function Save(NewSales As ZENTAVIO.Sales, ByRef __result As Boolean) As Boolean
        Saved = NewSales
        __result = True
        Return False
    End Function

    ''' <summary>Query.GenerateNo: the next number, which SQL Server counts, is the first.</summary>
    Private Shared Function FirstNo(InitialCode As String, ByRef __result As String) As Boolean
        __result = InitialCode & "00000001"
        Return False
    End Function

    ''' <summary>SQLFramework.AddUpdateTransactionObject: taken as done.</summary>
    Private Shared Function Done(ByRef __result As Integer) As Boolean
        __result = 1
        Return False
    End Function

    <Fact>
    Public Sub FinishedOrderKeepsTheInvoiceGeneratedForIt()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Rights As New Dictionary(Of String, Object) From {{"_AllModule", New List(Of ZENTAVIO.Module) From {New ZENTAVIO.Module With {.ModuleNo = 33}}},
            {"_LoginRoleModule", New List(Of ZENTAVIO.RoleModule) From {New ZENTAVIO.RoleModule With {.ModuleNo = 33, .IsInsertAllowed = True}}}}
        Dim Kept As New Dictionary(Of String, Object)
        For Each Granted In Rights
            Kept(Granted.Key) = GetType(ZENTAVIO.AlriVio.Query).GetField(Granted.Key, Flags).GetValue(SQL)
            GetType(ZENTAVIO.AlriVio.Query).GetField(Granted.Key, Flags).SetValue(SQL, Granted.Value)
        Next
        Dim LoginUser = SQL.LoginUser
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Dim Order As New ZENTAVIO.ServiceWorkOrder With {.ServiceWorkOrderNo = "SWO1", .CustomerNo = "C1", .ServiceWorkOrderStatusNo = ZENTAVIO.AlriVio.Query.EnumServiceWorkOrderStatus.Finish}
        Dim Patches As New Harmony("BIS25Tests.ServiceWorkOrderInvoice")
        Saved = Nothing
        Try
            Patches.Patch(AccessTools.Method(GetType(Form), "ShowDialog", Type.EmptyTypes), New HarmonyMethod(GetType(ServiceWorkOrderInvoiceTests), NameOf(User)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "GenerateNo", {GetType(String), GetType(String), GetType(String), GetType(Integer)}), New HarmonyMethod(GetType(ServiceWorkOrderInvoiceTests), NameOf(FirstNo)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "SaveSalesWithSP"), New HarmonyMethod(GetType(ServiceWorkOrderInvoiceTests), NameOf(Save)))
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "AddUpdateTransactionObject", {GetType(Object)}), New HarmonyMethod(GetType(ServiceWorkOrderInvoiceTests), NameOf(Done)))
            Using Tab As New BIS25.ServiceWorkOrderTabPage
                GetType(BIS25.ServiceWorkOrderTabPage).GetField("AccHis", Flags).SetValue(Tab, Order)
                GetType(BIS25.ServiceWorkOrderTabPage).GetField("selectedwo", Flags).SetValue(Tab, Order)
                GetType(BIS25.ServiceWorkOrderTabPage).GetMethod("GenerateFakturToolStripMenuItem_Click", Flags).Invoke(Tab, {Tab, EventArgs.Empty})
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ServiceWorkOrderInvoice")
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = LoginUser
            For Each Granted In Kept
                GetType(ZENTAVIO.AlriVio.Query).GetField(Granted.Key, Flags).SetValue(SQL, Granted.Value)
            Next
        End Try
        Assert.NotNull(Saved)
        Assert.Equal(Saved.SalesNo, Order.SalesNo)
        Assert.Equal(150D, Order.TotalPrice)
    End Sub

    ''' <summary>Query.SelectProductUnitByProductNo: the product's one stored unit, a box of twelve.</summary>
    Private Shared Function BoxOfTwelve(ProductNo As String, ByRef __result As List(Of ZENTAVIO.ProductUnit)) As Boolean
        __result = New List(Of ZENTAVIO.ProductUnit) From {New ZENTAVIO.ProductUnit With {.ProductNo = ProductNo, .UnitName = "box", .ConvertionValue = 12D}}
        Return False
    End Function

    ''' <summary>An item line of the order takes a product that is sold by the box of twelve pieces: the line shows the box
    ''' and is priced for a box, twelve times the piece price.</summary>
    <Fact>
    Public Sub ItemLineOfADefaultUnitIsPricedForThatUnit()
        Dim Patches As New Harmony("BIS25Tests.ServiceWorkOrderItemUnit")
        Dim Price As Object = Nothing
        Try
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "SelectProductUnitByProductNo"), New HarmonyMethod(GetType(ServiceWorkOrderInvoiceTests), NameOf(BoxOfTwelve)))
            Using Tab As New BIS25.ServiceWorkOrderTabPage
                Dim Items = DirectCast(GetType(BIS25.ServiceWorkOrderTabPage).GetProperty("ItemVDataGridView", Flags).GetValue(Tab), DataGridView)
                Dim Row = Items.Rows.Add()
                Dim Screw As New ZENTAVIO.Product With {.ProductNo = "P1", .ProductID = "SCREW", .ProductName = "Screw", .Unit = "pcs", .DefaultUnit = "box", .SalesPrice = 2500D, .ProductTypeNo = 2, .ProductControlTypeNo = 1}
                GetType(BIS25.ServiceWorkOrderTabPage).GetMethod("UpdateitemRow", Flags).Invoke(Tab, {Row, Screw})
                Price = Items.Rows(Row).Cells("PriceColumn").Value
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ServiceWorkOrderItemUnit")
        End Try
        Assert.Equal(30000D, CDec(Price))
    End Sub
End Class
