Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>The advance report's date range (AdvanceReportForm.RefreshData) on a query the report offers: the rows are limited
''' to the range on the query's date column. The form is made as the program makes it; its Load, which reads SQL Server, is left
''' out, and a Harmony patch keeps the condition the report asks Query.SelectInherit for.</summary>
Public Class AdvanceReportDateFilterTests
    Private Shared Asked As String

    ''' <summary>Query.SelectInherit(ID, WhereQuery, ReplaceNoLock): the condition, and no rows.</summary>
    Private Shared Function Inherit(WhereQuery As String, ByRef __result As DataTable) As Boolean
        Asked = WhereQuery
        __result = New DataTable
        Return False
    End Function

    <Theory>
    <InlineData(Query.EnumSelectInheritType.SalesInherit, "SalesDate")>
    <InlineData(Query.EnumSelectInheritType.WorkOrderInherit, "StartDate")>
    Public Sub ReportOfAQueryIsLimitedToTheDateRangeOnItsDateColumn(QueryID As Query.EnumSelectInheritType, Column As String)
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), Query)
        Dim Role = SQL.LoginRole
        SQL.LoginRole = New ZENTAVIO.Role With {.FilterSalesMethodNo = 1, .FilterCustomerMethodNo = 1, .FilterProductMethodNo = 1, .FilterSupplierMethodNo = 1, .FilterAccountMethodNo = 1}
        Asked = Nothing
        Dim Patches As New Harmony("BIS25Tests.AdvanceReportDateFilter")
        Try
            Patches.Patch(GetType(Query).GetMethods.Single(Function(M) M.Name = "SelectInherit" AndAlso Not M.IsGenericMethod AndAlso M.GetParameters.Length = 3 AndAlso M.GetParameters()(2).ParameterType Is GetType(Boolean)), New HarmonyMethod(GetType(AdvanceReportDateFilterTests), NameOf(Inherit)))
            Using f As New BIS25.AdvanceReportForm
                Part(Of Control)(f, "GridControl1").CreateControl()
                Dim Handle = Part(Of Control)(f, "GridControl1").Handle
                f.QueryID = QueryID
                f.FromDate = #1/1/2026#
                f.Todate = #1/31/2026#
                f.RefreshData()
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.AdvanceReportDateFilter")
            SQL.LoginRole = Role
        End Try
        Dim From = #1/1/2026#.ToString(MySettings.InternationalDateFormat), Until = #1/31/2026#.ToString(MySettings.InternationalDateFormat)
        Assert.Equal($" WHERE {Column} >= '{From}' AND {Column} <= '{Until}'", Asked)
    End Sub
End Class
