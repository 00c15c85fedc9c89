Imports System.Data.Linq
Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>The formula function ItemParentCategoryIn walking a category's children (ItemParentCategoryValue): the children are
''' asked for by their parent's number. No SQL Server here: a Harmony patch keeps the query that DataContext.ExecuteQuery would
''' send, and its values, and reads no rows.</summary>
Public Class CategoryWalkTests
    Private Shared Sent As New List(Of String)

    ''' <summary>DataContext.ExecuteMethodCall: the query and its values are kept; no rows.</summary>
    Private Shared Function Kept(methodInfo As MethodInfo, parameters As Object(), ByRef __result As IExecuteResult) As Boolean
        Sent.Add(CStr(parameters(0)) & " | " & String.Join(",", CType(parameters(1), Object())))
        __result = New PostingTests.Result(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(methodInfo.GetGenericArguments()(0))))
        Return False
    End Function

    <Fact>
    Public Sub ACategorysChildrenAreAskedForByItsNumber()
        Dim SQL As New ZENTAVIO.AlriVio.Query() With {.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML}
        Dim Patches As New Harmony("BIS25Tests.CategoryWalk")
        Sent.Clear()
        Try
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(CategoryWalkTests), NameOf(Kept)))
            Dim Parent As New ZENTAVIO.Category With {.CategoryNo = 5, .TotalChild = 2}
            Assert.Equal(0, New ZENTAVIO.AlriVio.ItemParentCategoryValue(SQL).CheckItemInParent(7, New List(Of ZENTAVIO.Category) From {Parent}))
        Finally
            Patches.UnpatchAll("BIS25Tests.CategoryWalk")
        End Try
        Assert.Equal({"Select * From Categories  Where ParentCategoryNo={0} | 5"}, Sent)
    End Sub
End Class
