Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>Editing a product: the form opened from the list loads the stored product it was given.</summary>
Public Class ProductEditTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared Stored As List(Of Object)
    Private Shared Loaded As List(Of Product)

    ''' <summary>DataContext.ExecuteMethodCall, which each SelectTable(Of T) hands its query to: the stored rows of T.</summary>
    Private Shared Function StoredOfType(methodInfo As MethodInfo, ByRef __result As System.Data.Linq.IExecuteResult) As Boolean
        Dim T = methodInfo.GetGenericArguments()(0)
        Dim List = CType(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(T)), IList)
        For Each R In Stored.Where(Function(S) T.IsInstanceOfType(S))
            List.Add(R)
        Next
        __result = New Rows(List)
        Return False
    End Function

    Private Class Rows
        Implements System.Data.Linq.IExecuteResult
        Public ReadOnly Property ReturnValue As Object Implements System.Data.Linq.IExecuteResult.ReturnValue
        Public Sub New(Value As Object)
            ReturnValue = Value
        End Sub
        Public Function GetParameterValue(parameterIndex As Integer) As Object Implements System.Data.Linq.IExecuteResult.GetParameterValue
            Return Nothing
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>ProductForm.LoadData, which fills the fields (and reads the product's other tables): the product it is given.</summary>
    Private Shared Function LoadData(obj As Product) As Boolean
        Loaded.Add(obj)
        Return False
    End Function

    ''' <summary>The program's GlobalModule.SQL, with no modules in its role (the form's module checks read these lists).</summary>
    Friend Shared Function ProgramSQL() As AlriVio.Query
        Dim SQL = CType(GetType(BIS25.MainForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL", Flags).GetValue(Nothing), AlriVio.Query)
        SQL.AllModule = New List(Of ZENTAVIO.Module)
        SQL.LoginRoleModule = New List(Of RoleModule)
        SQL.AllOtherModule = New List(Of OtherModule)
        SQL.LoginRoleOtherModule = New List(Of RoleOtherModule)
        SQL.AllSettings = New List(Of Setting)
        SQL.LoginRole = New Role
        Return SQL
    End Function

    ''' <summary>ProductForm opened to edit Row as the list opens it, its reads answered by the stored rows.</summary>
    Friend Shared Function Opened(Row As Product) As BIS25.ProductForm
        Stored = New List(Of Object) From {New Product With {.ProductNo = "PRD-1", .ProductID = "P-1"}, Row, New POSOrderStatus With {.POSOrderStatusNo = 1}}
        Loaded = New List(Of Product)
        Dim Patches As New Harmony("BIS25Tests.ProductEdit")
        Try
            ' SQLFramework.SelectTable(Of eight tables), which ProductForm's Load reads: the stored rows.
            SyncTests.Reading(Patches, Stored)
            Patches.Patch(AccessTools.Method(GetType(System.Data.Linq.DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(ProductEditTests), NameOf(StoredOfType)))
            Patches.Patch(AccessTools.Method(GetType(BIS25.ProductForm), "LoadData"), New HarmonyMethod(GetType(ProductEditTests), NameOf(LoadData)))
            ' The list hands the editor the product of the row, as EditProductForm does.
            Dim f As New BIS25.ProductForm With {.Status = BIS25.ProductForm.StatusForm.Edit, .EditedObject = New Product With {.ProductNo = Row.ProductNo, .ProductID = Row.ProductID}}
            GetType(BIS25.ProductForm).GetMethod("ProductForm_Load", Flags).Invoke(f, {f, EventArgs.Empty})
            Return f
        Finally
            Patches.UnpatchAll("BIS25Tests.ProductEdit")
        End Try
    End Function

    <Fact>
    Public Sub EditingAProductLoadsTheStoredProductOfItsNumber()
        ProgramSQL()
        Dim Row As New Product With {.ProductNo = "PRD-2", .ProductID = "P-2", .ProductName = "Kopi"}
        Using f = Opened(Row)
            Assert.Equal({Row}, Loaded)
            Assert.Same(Row, f.EditedObject)
        End Using
    End Sub

    ''' <summary>The opening balance of a product is its opening quantity times its opening unit price.</summary>
    <Fact>
    Public Sub OpeningBalanceIsOpeningQtyTimesUnitPrice()
        ProgramSQL()
        Using f As New BIS25.ProductForm
            Dim Box = Function(Name As String) CType(GetType(BIS25.ProductForm).GetProperty(Name, Flags).GetValue(f), IxroRel.Control.MultiTypeTextBox)
            Box("QtyMultiTypeTextBox").Text = "0"
            Box("OpeningUnitPriceMultiTypeTextBox").Text = "2"
            Box("OpeningQtyMultiTypeTextBox").Text = "5"
            Assert.Equal(10D, Box("OpeningBalanceMultiTypeTextBox").TextToDecimal)
        End Using
    End Sub

    Private Shared Items As List(Of WarehouseItem)
    Private Shared Updated As List(Of Object)

    ''' <summary>SQLFramework.SelectRecord asked for the SUM of the product's warehouse item quantities.</summary>
    Private Shared Function SummedItems(ByRef __result As Double) As Boolean
        __result = Items.Sum(Function(I) I.Qty)
        Return False
    End Function

    ''' <summary>Query.CreateKartuStokAverageReport: a stock card that ends at 12 left at a cost of 2,500.</summary>
    Private Shared Function StockCard(ByRef __result As DataTable) As Boolean
        __result = New DataTable
        __result.Columns.Add(AlriVio.DbColumns.QtyLeft, GetType(Decimal))
        __result.Columns.Add(AlriVio.DbColumns.COGS, GetType(Decimal))
        __result.Rows.Add(12D, 2500D)
        Return False
    End Function

    Private Shared Function Written(NewObject As Object, ByRef __result As Integer) As Boolean
        Updated.Add(NewObject)
        __result = 1
        Return False
    End Function

    Private Shared Function Yes(ByRef __result As MsgBoxResult) As Boolean
        __result = MsgBoxResult.Yes
        Return False
    End Function

    ''' <summary>Balance repair (a right-click on the list's Balance button) of a product whose stock card ends at 12 while
    ''' its warehouse items hold 4 in W0001 and 6 in W0002: W0001 takes the missing 2, so the items sum to 12.</summary>
    <Fact>
    Public Sub BalanceRepairMakesTheWarehouseItemsSumToTheStockCard()
        ProgramSQL()
        Dim Product As New Product With {.ProductNo = "PRD-1", .Qty = 12, .TotalValue = 30000}
        Items = New List(Of WarehouseItem) From {New WarehouseItem With {.ProductNo = "PRD-1", .WarehouseNo = "W0001", .Qty = 4}, New WarehouseItem With {.ProductNo = "PRD-1", .WarehouseNo = "W0002", .Qty = 6}}
        PostingTests.Rows = New List(Of Object) From {Product, Items(0), Items(1)}
        Updated = New List(Of Object)
        Dim Framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim Patches As New Harmony("BIS25Tests.ProductBalance")
        Try
            Patches.Patch(AccessTools.Method(GetType(Microsoft.VisualBasic.Interaction), "MsgBox"), New HarmonyMethod(GetType(ProductEditTests), NameOf(Yes)))
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "CreateKartuStokAverageReport"), New HarmonyMethod(GetType(ProductEditTests), NameOf(StockCard)))
            Patches.Patch(AccessTools.Method(Framework, "Fill"), New HarmonyMethod(GetType(PostingTests), NameOf(PostingTests.Fill)))
            Patches.Patch(AccessTools.Method(Framework, "SelectRecord", {GetType(String), GetType(String), GetType(String), GetType(String), GetType(Object)}), New HarmonyMethod(GetType(ProductEditTests), NameOf(SummedItems)))
            Patches.Patch(AccessTools.Method(Framework, "Update", {GetType(Object)}), New HarmonyMethod(GetType(ProductEditTests), NameOf(Written)))
            Using Page As New BIS25.ProductTabPage
                CType(GetType(BIS25.ProductTabPage).GetProperty("GridControl1", Flags).GetValue(Page), DevExpress.XtraGrid.GridControl).DataSource = New List(Of Product) From {Product}
                CType(GetType(BIS25.ProductTabPage).GetProperty("GridView1", Flags).GetValue(Page), DevExpress.XtraGrid.Views.Grid.GridView).SelectRow(0)
                GetType(BIS25.ProductTabPage).GetMethod("BalanceToolStripButton_MouseUp", Flags).Invoke(Page, {Nothing, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)})
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ProductBalance")
        End Try
        Dim Item = Assert.IsType(Of WarehouseItem)(Assert.Single(Updated))
        Assert.Equal("W0001", Item.WarehouseNo)
        Assert.Equal(6D, Item.Qty)
    End Sub
End Class
