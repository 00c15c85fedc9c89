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
End Class
