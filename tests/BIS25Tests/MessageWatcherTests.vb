Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>The message watcher of the logged-in session (MainForm.WatcherBackgroundWorker), which shows unread messages: the main
''' window starts it once it is shown after login. The main window is made as the program makes it; what Shown opens from SQL
''' Server (desktop, reminders, news) and the watcher's polling of it are left out by Harmony patches.</summary>
Public Class MessageWatcherTests
    Private Shared ReadOnly Polled As New Threading.ManualResetEventSlim

    ''' <summary>BISGlobalFunction.ShowDesktop, DataReminder and DataIklan: left out.</summary>
    Private Shared Function LeftOut() As Boolean
        Return False
    End Function

    ''' <summary>MainForm.WatcherBackgroundWorker_DoWork: its polling has begun.</summary>
    Private Shared Function Poll() As Boolean
        Polled.Set()
        Return False
    End Function

    <Fact>
    Public Sub ShownMainWindowStartsTheMessageWatcher()
        Dim Patches As New Harmony("BIS25Tests.MessageWatcher")
        Dim Flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Polled.Reset()
        Try
            For Each Name In {"ShowDesktop", "DataReminder", "DataIklan"}
                Patches.Patch(AccessTools.Method(GetType(BIS25.BISGlobalFunction), Name), New HarmonyMethod(GetType(MessageWatcherTests), NameOf(LeftOut)))
            Next
            Patches.Patch(AccessTools.Method(GetType(BIS25.MainForm), "WatcherBackgroundWorker_DoWork"), New HarmonyMethod(GetType(MessageWatcherTests), NameOf(Poll)))
            Using f As New BIS25.MainForm
                GetType(BIS25.MainForm).GetMethod("MainForm_Shown", Flags).Invoke(f, {f, EventArgs.Empty})
                Assert.True(Polled.Wait(5000))
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.MessageWatcher")
        End Try
    End Sub
End Class
