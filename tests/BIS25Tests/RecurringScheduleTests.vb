Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>Editing a recurring entry on RecurringForm: the form loads the stored entry and its schedule (LoadObject) and saves
''' it again (Save), which writes the whole schedule anew. No SQL Server here: PostingTests' stand-ins answer the reads, and
''' Query.SaveRecurring hands the rebuilt schedule to the test.</summary>
Public Class RecurringScheduleTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared Saved As List(Of RecurringDetail)

    ''' <summary>Query.SaveRecurring: the schedule it is handed is kept.</summary>
    Private Shared Function SaveRecurring(RecurringDetails As List(Of RecurringDetail), ByRef __result As Boolean) As Boolean
        Saved = RecurringDetails
        __result = True
        Return False
    End Function

    ''' <summary>Query.DeleteRecurringWithSP, which an edit runs before its save: taken as done.</summary>
    Private Shared Function Deleted(ByRef __result As Boolean) As Boolean
        __result = True
        Return False
    End Function

    ''' <summary>An entry of two installments, the first already executed: saved again unchanged, the first stays executed and
    ''' the second does not, so the first is not posted a second time.</summary>
    <Fact>
    Public Sub EditingAnEntryKeepsWhichInstallmentsWereExecuted()
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New User With {.UserName = "admin"}
        ' No SQL Server here: the clock is this machine's.
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Saved = Nothing
        Dim Entry As New Recurring With {.RecurringNo = "R1", .RecurringID = "RC-1", .RecurringName = "Sewa", .CreatedBy = "admin", .UpdateBy = "admin"}
        Dim Stored As Object() = {Entry,
                                  New RecurringDetail With {.RecurringDetailNo = "R1-0001", .RecurringNo = "R1", .DueDate = #1/1/2026#, .Amount = 100, .IsProceed = True},
                                  New RecurringDetail With {.RecurringDetailNo = "R1-0002", .RecurringNo = "R1", .DueDate = #2/1/2026#, .Amount = 100}}
        Dim Patches As New Harmony("BIS25Tests.RecurringSchedule")
        Try
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "SaveRecurring"), New HarmonyMethod(GetType(RecurringScheduleTests), NameOf(SaveRecurring)))
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "DeleteRecurringWithSP"), New HarmonyMethod(GetType(RecurringScheduleTests), NameOf(Deleted)))
            PostingTests.Post(Stored, Function(Unused)
                                          Using f As New BIS25.RecurringForm With {.Status = BIS25.RecurringForm.StatusForm.Edit, .EditedObject = New Recurring With {.RecurringNo = "R1"}}
                                              f.CreateControl()
                                              GetType(BIS25.RecurringForm).GetMethod("LoadObject", Flags).Invoke(f, {Entry})
                                              GetType(BIS25.RecurringForm).GetMethod("Save", Flags).Invoke(f, {False})
                                          End Using
                                          Return True
                                      End Function, "")
        Finally
            Patches.UnpatchAll("BIS25Tests.RecurringSchedule")
            SQL.LoginUser = User
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
        End Try
        Assert.NotNull(Saved)
        Assert.Equal({True, False}, Saved.Select(Function(D) D.IsProceed).ToArray)
    End Sub
End Class
