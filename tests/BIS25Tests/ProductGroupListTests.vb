Imports System.Reflection
Imports System.Text.RegularExpressions
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>The product group list shows the groups ProductDetailForm saves (ProductTypeNo 6).</summary>
Public Class ProductGroupListTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared Stored As List(Of Product)

    ''' <summary>SQLFramework.Fill, which SelectProduct's query runs through: the stored products of the ProductTypeNo it asks for.</summary>
    Private Shared Function ProductsOfType(cmdText As String, ByRef __result As DataTable) As Boolean
        Dim Asked = Regex.Match(cmdText, "ProductTypeNo=(\d+)").Groups(1).Value
        __result = New DataTable
        __result.Columns.Add("ProductNo")
        For Each P In Stored.Where(Function(S) CStr(S.ProductTypeNo) = Asked)
            __result.Rows.Add(P.ProductNo)
        Next
        Return False
    End Function

    <Fact>
    Public Sub ProductGroupListShowsTheSavedGroups()
        ProductEditTests.ProgramSQL()
        Stored = New List(Of Product) From {New Product With {.ProductNo = "G1", .ProductTypeNo = 6}, New Product With {.ProductNo = "P1", .ProductTypeNo = 1}}
        Dim Patches As New Harmony("BIS25Tests.ProductGroupList")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(ProductGroupListTests), NameOf(ProductsOfType)))
            Using Page As New BIS25.ProductDetailTabPage
                Dim Grid = CType(GetType(BIS25.ProductDetailTabPage).GetProperty("GridControl1", Flags).GetValue(Page), DevExpress.XtraGrid.GridControl)
                Dim Shown = Grid.Handle ' RefreshData fills a grid that has its window
                Page.RefreshData()
                Assert.Equal({"G1"}, CType(Grid.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(R) CStr(R("ProductNo"))))
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ProductGroupList")
        End Try
    End Sub
End Class
