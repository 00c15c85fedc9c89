Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>The Reminder tab's rows (Query.CreateReminder): each type the login role holds asks for its due rows, up to today
''' plus the reminder days of Settings. No SQL Server here: a listener on this machine takes the connection, and the query is
''' read from the log the data context writes before it sends it.</summary>
Public Class ReminderTests
    Private Shared ReadOnly Log As New IO.StringWriter

    ''' <summary>ZentavioDataContext's constructor: the context logs its queries.</summary>
    Private Shared Sub Logged(__instance As System.Data.Linq.DataContext)
        __instance.Log = Log
    End Sub

    <Theory>
    <InlineData(Query.EnumReminderTypes.Reconcile, "[dbo].[AccountHistories]")>
    <InlineData(Query.EnumReminderTypes.WOStatus, "[dbo].[WorkOrders]")>
    <InlineData(Query.EnumReminderTypes.Ticket, "[dbo].[Tickets]")>
    <InlineData(Query.EnumReminderTypes.ServiceWorkOrder, "[dbo].[ServiceWorkOrderReminders]")>
    <InlineData(Query.EnumReminderTypes.MemberExpired, "[dbo].[SalesDetails]")>
    Public Sub EachReminderTypeAsksForItsRowsDueByTheReminderDays(Type As Query.EnumReminderTypes, Table As String)
        Dim Server As New SqlServerListener(Nothing)
        Dim SQL As New Query With {.ConnectionString = Server.ConnectionString}
        SQL.LoginRoleReminder = New List(Of ZENTAVIO.RoleReminder) From {New ZENTAVIO.RoleReminder With {.ReminderTypeNo = Type}}
        Dim Days = MySettings.ReminderDay
        MySettings.ReminderDay = 3
        Log.GetStringBuilder.Clear()
        Dim Patches As New Harmony("BIS25Tests.Reminder")
        Try
            Patches.Patch(AccessTools.Constructor(GetType(ZENTAVIO.BisDataContext), {GetType(Data.IDbConnection)}), postfix:=New HarmonyMethod(GetType(ReminderTests), NameOf(Logged)))
            SQL.CreateReminder()
        Catch ex As Exception
            ' The listener answers no query as the context reads it.
        Finally
            Patches.UnpatchAll("BIS25Tests.Reminder")
            MySettings.ReminderDay = Days
        End Try
        Server.Queries()
        Dim Sent = Log.ToString
        Assert.Contains(Table, Sent)
        Assert.Contains("[" & Date.Today.AddDays(3).ToString & "]", Sent)
    End Sub
End Class
