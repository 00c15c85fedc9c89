Imports HarmonyLib
Imports Xunit

''' <summary>Point-history report job: the report's query (Query.CreateLaporanHistoryPoint on QueryList.xml) keeps to the
''' customers and dates its filter form picks. The SQL it hands to Fill is caught by a Harmony patch, as no SQL Server runs here.</summary>
Public Class PointHistoryReportTests
    Private Shared Sent As String

    Private Shared Function Caught(cmdText As String, ByRef __result As DataTable) As Boolean
        Sent = cmdText
        __result = New DataTable
        Return False
    End Function

    <Fact>
    Public Sub ThePointHistoryReportReadsOnlyThePickedCustomersInThePickedDates()
        Dim SQL As New ZENTAVIO.AlriVio.Query(AppDomain.CurrentDomain.BaseDirectory)
        Dim Patches As New Harmony("BIS25Tests.PointHistoryReport")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill", {GetType(CommandType), GetType(String), GetType(Common.DbParameter()), GetType(Boolean)}),
                          New HarmonyMethod(GetType(PointHistoryReportTests), NameOf(Caught)))
            SQL.CreateLaporanHistoryPoint(#1/1/2026#, #1/31/2026#, New List(Of ZENTAVIO.Customer) From {New ZENTAVIO.Customer With {.CustomerNo = "C1"}})
        Finally
            Patches.UnpatchAll("BIS25Tests.PointHistoryReport")
        End Try
        Assert.Contains("WHERE Customers.CustomerNo IN ('C1') and HistoryPointDate>='", Sent)
        Assert.Contains("AND HistoryPointDate<='", Sent)
    End Sub
End Class
