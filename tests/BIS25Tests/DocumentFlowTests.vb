Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>A sales order taken over on the delivery order and invoice screens (each order line brought over once, the lines that replace it after it), the forms made as the program
''' makes them. The order picked in MultiSelectForm and the rows the program's procedure reads for it from SQL Server stand
''' in by Harmony patches: the dialog answers OK with the order, Query.SelectLoadDetailUsingSP hands over its rows.</summary>
Public Class DocumentFlowTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared OrderRows As List(Of Object)

    Private Shared Function PickOrder(__instance As Form, ByRef __result As DialogResult) As Boolean
        If Not TypeOf __instance Is BIS25.MultiSelectForm Then Return True
        __instance.GetType().GetField("_CheckedObjects", Flags).SetValue(__instance, New List(Of String) From {"SO1"})
        __result = DialogResult.OK
        Return False
    End Function

    Private Shared Function ReadOrder(ByRef __result As List(Of Object)) As Boolean
        __result = New List(Of Object)(OrderRows)
        Return False
    End Function

    ''' <summary>The delivery order form, whose fields read every serial's details from SQL Server as it is made (SelectTable(Of
    ''' ProductSerialNumberDetail)(Where), a LINQ to SQL query): here none.</summary>
    Private Shared Function NewDeliveryOrderForm() As BIS25.DeliveryOrderForm
        Dim Patches As New Harmony("BIS25Tests.DocumentFlow.New")
        PostingTests.Rows = New List(Of Object)
        Patches.Patch(AccessTools.Method(AccessTools.TypeByName("System.Data.Linq.SqlClient.SqlProvider"), "System.Data.Linq.Provider.IProvider.Execute"), New HarmonyMethod(GetType(PostingTests), NameOf(PostingTests.Linq)))
        Try
            Return New BIS25.DeliveryOrderForm
        Finally
            Patches.UnpatchAll("BIS25Tests.DocumentFlow.New")
        End Try
    End Function

    ''' <summary>Runs the form's browse of sales orders on the order of Lines and gives the product of each grid row.</summary>
    Private Shared Function Browse(f As Form, Lines As ZENTAVIO.SalesOrderDetail()) As List(Of String)
        OrderRows = New List(Of Object) From {New ZENTAVIO.SalesOrder With {.SalesOrderNo = "SO1", .SalesOrderID = "SO-1", .Discount = ""},
            New ZENTAVIO.Product With {.ProductNo = "A", .ProductID = "A", .Unit = "PCS", .ProductTypeNo = 1, .ProductControlTypeNo = 1},
            New ZENTAVIO.Product With {.ProductNo = "B", .ProductID = "B", .Unit = "PCS", .ProductTypeNo = 1, .ProductControlTypeNo = 1}}
        OrderRows.AddRange(Lines)
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        ' No SQL Server here: a connection of no server's type reads no rows.
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Dim Patches As New Harmony("BIS25Tests.DocumentFlow")
        Try
            Patches.Patch(AccessTools.Method(GetType(Form), "ShowDialog", Type.EmptyTypes), New HarmonyMethod(GetType(DocumentFlowTests), NameOf(PickOrder)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "SelectLoadDetailUsingSP"), New HarmonyMethod(GetType(DocumentFlowTests), NameOf(ReadOrder)))
            Dim customer = Part(Of ComboBox)(f, If(TypeOf f Is BIS25.SalesForm, "CustomerMultiColumnComboBox", "SupplierMultiColumnComboBox"))
            customer.ValueMember = "CustomerNo"
            customer.DataSource = New List(Of ZENTAVIO.Customer) From {New ZENTAVIO.Customer With {.CustomerNo = "C1", .CustomerName = "Umum"}}
            f.CreateControl()
            customer.SelectedIndex = 0
            f.GetType().GetMethod("BrowsePOToolStripMenuItem_Click", Flags).Invoke(f, {Nothing, EventArgs.Empty})
        Finally
            Patches.UnpatchAll("BIS25Tests.DocumentFlow")
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
        End Try
        Dim grid = Part(Of DataGridView)(f, "VDataGridView1")
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("ProductNoColumn").Value)).ToList
    End Function

    Private Shared Function Line(No As Integer, Product As String, Optional ReplaceFromNo As String = Nothing, Optional Parent As String = Nothing) As ZENTAVIO.SalesOrderDetail
        Return New ZENTAVIO.SalesOrderDetail With {.SalesOrderNo = "SO1", .SalesOrderDetailNo = "SO1-" & No, .RowNo = No, .ProductNo = Product, .Qty = 5, .TotalQty = 5,
            .ConvertionValue = 1, .UnitName = "PCS", .Price = 10, .Discount = "", .WarehouseNo = "W1", .ReplaceFromNo = ReplaceFromNo, .ParentSalesOrderDetailNo = Parent}
    End Function

    <Fact>
    Public Sub DeliveryOrderLoadsEachOrderLineFollowedByTheLinesThatReplaceIt()
        Using f = NewDeliveryOrderForm()
            Assert.Equal({"A", "A", "B"}, Browse(f, {Line(1, "A"), Line(2, "B"), Line(3, "A", ReplaceFromNo:="1")}))
        End Using
    End Sub

    <Fact>
    Public Sub InvoiceHoldsWhatTheOrderHolds()
        Using f As New BIS25.SalesForm
            Assert.Equal({"A"}, Browse(f, {Line(1, "A")}))
        End Using
        Using f As New BIS25.SalesForm
            Assert.Equal({"A", "B"}, Browse(f, {Line(1, "A"), Line(2, "B", Parent:="SO1-1")}))
        End Using
    End Sub
End Class
