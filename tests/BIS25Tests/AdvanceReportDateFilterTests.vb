Imports System.Text.RegularExpressions
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>The advance report's date range (AdvanceReportForm.RefreshData) on a query the report offers: the rows are limited
''' to the range on the query's date column. The form is made as the program makes it; its Load, which reads SQL Server, is left
''' out, and a Harmony patch keeps the condition the report asks Query.SelectInherit for (or, for the builders, the role filter
''' and the offered queries' marks, the statement it hands SQLFramework.Fill).</summary>
Public Class AdvanceReportDateFilterTests
    Private Shared Asked As String

    ''' <summary>Query.SelectInherit(ID, WhereQuery, ReplaceNoLock): the condition, and no rows.</summary>
    Private Shared Function Inherit(WhereQuery As String, ByRef __result As DataTable) As Boolean
        Asked = WhereQuery
        __result = New DataTable
        Return False
    End Function

    ''' <summary>The condition AdvanceReportForm.RefreshData asks Query.SelectInherit for, for QueryID over January 2026, for a
    ''' user who sees all data.</summary>
    Private Shared Function ConditionAsked(QueryID As Query.EnumSelectInheritType) As String
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), Query)
        Dim Role = SQL.LoginRole
        SQL.LoginRole = AllData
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
        Return Asked
    End Function

    <Theory>
    <InlineData(Query.EnumSelectInheritType.SalesInherit, "SalesDate")>
    <InlineData(Query.EnumSelectInheritType.WorkOrderInherit, "StartDate")>
    <InlineData(Query.EnumSelectInheritType.TicketHistoryView, "RefDate")>
    <InlineData(Query.EnumSelectInheritType.ChangeSNDetailInherit, "ChangeSNDate")>
    Public Sub ReportOfAQueryIsLimitedToTheDateRangeOnItsDateColumn(QueryID As Query.EnumSelectInheritType, Column As String)
        Dim Condition = ConditionAsked(QueryID)
        Dim From = #1/1/2026#.ToString(MySettings.InternationalDateFormat), Until = #1/31/2026#.ToString(MySettings.InternationalDateFormat)
        Assert.Matches($"(?i)^ WHERE\W+(Cast\W+)?{Column}\W*(AS Date\W+)?>= ?'{From}' AND\W+(Cast\W+)?{Column}\W*(AS Date\W+)?<= ?'{Until}'\W*$", Condition)
    End Sub

    Private Shared Sent As List(Of String)

    ''' <summary>SQLFramework.Fill, which SelectInherit and the report builders hand their statement to: noted, no rows.</summary>
    Private Shared Function Filled(cmdText As String, ByRef __result As DataTable) As Boolean
        Sent.Add(cmdText)
        __result = New DataTable
        Return False
    End Function

    ''' <summary>The statements RefreshData sends for QueryID over January 2026, for a user of Role.</summary>
    Private Shared Function Statements(QueryID As Integer, Role As ZENTAVIO.Role) As List(Of String)
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), Query)
        Dim Saved = SQL.LoginRole, User = SQL.LoginUser, Settings = SQL.AllSettings
        SQL.LoginRole = Role
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "kasir"}
        SQL.AllSettings = New List(Of ZENTAVIO.Setting) From {New ZENTAVIO.Setting With {.SettingNo = Query.EnumSettings.CogsMethod, .SettingValue = CStr(CInt(Query.EnumCOGSMethod.AVG))}}
        Sent = New List(Of String)
        Dim Patches As New Harmony("BIS25Tests.AdvanceReportStatements")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(AdvanceReportDateFilterTests), NameOf(Filled)))
            Using f As New BIS25.AdvanceReportForm
                Dim Handle = Part(Of Control)(f, "GridControl1").Handle
                f.QueryID = CType(QueryID, Query.EnumSelectInheritType)
                f.FromDate = #1/1/2026#
                f.Todate = #1/31/2026#
                f.RefreshData()
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.AdvanceReportStatements")
            SQL.LoginRole = Saved
            SQL.LoginUser = User
            SQL.AllSettings = Settings
        End Try
        Return Sent
    End Function

    ''' <summary>The unbalanced accounts (Query.SelectUnbalanceAccount) asked for from a start date with no end date are
    ''' asked for as with no dates, not limited to a period, rather than failing.</summary>
    <Fact>
    Public Sub UnbalancedAccountsWithoutAnEndDateAreNotLimitedToAPeriod()
        Sent = New List(Of String)
        Dim Patches As New Harmony("BIS25Tests.UnbalancedAccounts")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(AdvanceReportDateFilterTests), NameOf(Filled)))
            Dim SQL As New Query(AppDomain.CurrentDomain.BaseDirectory)
            SQL.SelectUnbalanceAccount(#1/1/2026#, Nothing)
            SQL.SelectUnbalanceAccount(Nothing, Nothing)
        Finally
            Patches.UnpatchAll("BIS25Tests.UnbalancedAccounts")
        End Try
        Assert.Equal(Sent(1), Sent(0))
    End Sub

    Private Shared ReadOnly AllData As New ZENTAVIO.Role With {.FilterSalesMethodNo = 1, .FilterCustomerMethodNo = 1, .FilterProductMethodNo = 1, .FilterSupplierMethodNo = 1, .FilterAccountMethodNo = 1}

    ''' <summary>A profit and loss query the report offers asks for a date range, and is built by its builder for it.</summary>
    <Theory>
    <InlineData(Query.EnumSelectInheritType.LabaRugiBrandQuery)>
    <InlineData(Query.EnumSelectInheritType.LabaRugiSN)>
    <InlineData(Query.EnumSelectInheritType.LabaRugiBranchQuery)>
    Public Sub ProfitLossQueryIsLimitedToTheDateRange(QueryID As Query.EnumSelectInheritType)
        Assert.True(BIS25.BISGlobalFunction.NeedDateFilter(QueryID))
        Assert.Contains(">='" & #1/1/2026#.ToString(MySettings.InternationalDateFormat) & "'", Statements(QueryID, AllData).Single)
    End Sub

    ''' <summary>Each query the advance report tab offers (AdvanceReportTabPage.RefreshData2) reaches SQL Server with its
    ''' @where and pivot marks filled.</summary>
    <Fact>
    Public Sub OfferedQueriesAreSentWithTheirMarksFilled()
        Dim Offered As DataTable
        Using Tab As New BIS25.AdvanceReportTabPage
            Dim Handle = Part(Of Control)(Tab, "GridControl1").Handle
            Tab.RefreshData2()
            Offered = CType(Part(Of DevExpress.XtraGrid.GridControl)(Tab, "GridControl1").DataSource, DataTable)
        End Using
        Dim Marks As New Regex("@(where|pivot)\w*", RegexOptions.IgnoreCase)
        Dim Unfilled As New List(Of String)
        For Each Row As DataRow In Offered.Rows
            If Not Marks.IsMatch(Row.Item(2).ToString) Then Continue For
            If Statements(CInt(Row.Item(0)), AllData).Any(Function(S) Marks.IsMatch(S)) Then Unfilled.Add(Row.Item(1).ToString)
        Next
        Assert.Empty(Unfilled)
    End Sub

    ''' <summary>For a user whose role limits products, customers, suppliers and sales, the role filter on an offered query
    ''' names only tables in reach (those the query's own FROM names, a derived table by its alias, or the filter's own
    ''' subquery reads), and keeps the restriction named (a sales return line's customer).</summary>
    <Theory>
    <InlineData(Query.EnumSelectInheritType.SalesReturnDetailInherit, "Customers")>
    <InlineData(Query.EnumSelectInheritType.SalesDetailInherit, "Customers")>
    <InlineData(Query.EnumSelectInheritType.ReceivedItemDetailInherit, "Suppliers")>
    <InlineData(Query.EnumSelectInheritType.ServiceWorkOrderInherit, "Products")>
    <InlineData(Query.EnumSelectInheritType.WorkOrderInherit, "Products")>
    <InlineData(Query.EnumSelectInheritType.CustomerPaymentInherit, "Customers")>
    <InlineData(Query.EnumSelectInheritType.ItemTransferInInherit, "")>
    <InlineData(Query.EnumSelectInheritType.WorkOrderView, "")>
    <InlineData(Query.EnumSelectInheritType.MaterialResultView, "")>
    <InlineData(Query.EnumSelectInheritType.ChangeSNDetailInherit, "")>
    <InlineData(Query.EnumSelectInheritType.TicketHistoryView, "")>
    Public Sub RoleFilterNamesOnlyTablesTheQueryReads(QueryID As Query.EnumSelectInheritType, Restricted As String)
        Dim Limited As New ZENTAVIO.Role With {.FilterSalesMethodNo = 2, .FilterCustomerMethodNo = 3, .FilterProductMethodNo = 2, .FilterSupplierMethodNo = 3, .FilterAccountMethodNo = 1}
        Dim Text = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), Query).GetXMLQuery(QueryID)
        Dim Condition = Statements(QueryID, Limited).Single.Substring(Text.Length)
        Dim Outer = Text
        Do While Regex.IsMatch(Outer, "\([^()]*\)")
            Outer = Regex.Replace(Outer, "\([^()]*\)", "")
        Loop
        Dim Read = Regex.Matches(Outer & Condition, "(?:FROM|JOIN)\s+(?:dbo\.)?(?:AS\s+)?(\w+)", RegexOptions.IgnoreCase).Cast(Of Match).Select(Function(M) M.Groups(1).Value.ToLower)
        For Each Named As Match In Regex.Matches(Condition, "(\w+)\.\s*\w+")
            Assert.Contains(Named.Groups(1).Value.ToLower, Read)
        Next
        If Restricted <> "" Then Assert.Contains(Restricted & ".", Condition)
    End Sub

    ''' <summary>For a user whose role limits products, the variance of production report keeps the role's product filter
    ''' in both its periods, the current one and the previous one.</summary>
    <Fact>
    Public Sub VarianceReportKeepsTheRoleProductFilterInBothPeriods()
        Dim Limited As New ZENTAVIO.Role With {.FilterSalesMethodNo = 1, .FilterCustomerMethodNo = 1, .FilterProductMethodNo = 2, .FilterSupplierMethodNo = 1, .FilterAccountMethodNo = 1}
        Dim Sent = Statements(Query.EnumSelectInheritType.VarianceofProduction, Limited).Single
        Assert.Equal(2, Regex.Matches(Sent, "Products\.ProductNo = ''").Count)
    End Sub

    ''' <summary>The listing of price schedules in effect over a range keeps a schedule that runs from before the range to after it.</summary>
    <Fact>
    Public Sub EffectiveListingKeepsAScheduleSpanningTheRange()
        Dim Condition = ConditionAsked(Query.EnumSelectInheritType.OnTimeEffectiveListing)
        ' The condition asked for, run on the stored schedules: one from December to February, one in March.
        Dim Schedules As New DataTable
        Schedules.Columns.Add("No", GetType(Integer))
        Schedules.Columns.Add("FromDate", GetType(Date))
        Schedules.Columns.Add("ToDate", GetType(Date))
        Schedules.Rows.Add(1, #12/1/2025#, #2/28/2026#)
        Schedules.Rows.Add(2, #3/1/2026#, #3/31/2026#)
        Dim Kept = Schedules.Select(Regex.Replace(Condition, "^\s*WHERE\s+", "", RegexOptions.IgnoreCase))
        Assert.Equal(1, CInt(Assert.Single(Kept)("No")))
    End Sub
End Class
