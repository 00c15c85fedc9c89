Imports System.Data.Linq
Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>The message watcher of the logged-in session (MainForm.WatcherBackgroundWorker), which shows unread messages: the main
''' window starts it once it is shown after login, and closing the window asks it to cancel. The main window is made as the
''' program makes it; what Shown opens from SQL Server (desktop, reminders, news) is left out, and the watcher's passes run on
''' Harmony patches that stand in for SQL Server: its connection opens and closes, and its queries read no rows.</summary>
Public Class MessageWatcherTests
    Private Shared ReadOnly OpenedWith As New List(Of String)
    Private Shared ReadOnly OpenQueries As New HashSet(Of Object)
    Private Shared ReadOnly PassClosed As New Threading.ManualResetEventSlim

    ''' <summary>BISGlobalFunction.ShowDesktop, DataReminder and DataIklan: left out.</summary>
    Private Shared Function LeftOut() As Boolean
        Return False
    End Function

    ''' <summary>SQLFramework.Open: the Query's connection is taken as opened with its connection string.</summary>
    Private Shared Function Open(__instance As IxroRel.AdoNetOOP.SQLFramework) As Boolean
        SyncLock OpenQueries
            OpenedWith.Add(__instance.ConnectionString)
            OpenQueries.Add(__instance)
        End SyncLock
        Return False
    End Function

    ''' <summary>SQLFramework.Close: the Query's connection is taken as closed.</summary>
    Private Shared Function Close(__instance As Object) As Boolean
        SyncLock OpenQueries
            If OpenQueries.Remove(__instance) Then PassClosed.Set()
        End SyncLock
        Return False
    End Function

    ''' <summary>DataContext.ExecuteMethodCall, which the watcher's SelectTable queries reach: no rows.</summary>
    Private Shared Function NoRows(methodInfo As MethodInfo, ByRef __result As IExecuteResult) As Boolean
        __result = New PostingTests.Result(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(methodInfo.GetGenericArguments()(0))))
        Return False
    End Function

    ''' <summary>A pass opens its connection and closes it; the passes pause between them, and end when the worker is asked to
    ''' cancel, as closing the main window asks. The settings keep the user name and password encrypted, so a pass logs in with
    ''' the session's connection string, which the session's Query put in plain when it opened.</summary>
    <Fact>
    Public Sub ShownMainWindowWatchesMessagesUntilCancelled()
        Dim Patches As New Harmony("BIS25Tests.MessageWatcher")
        Dim Flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim GlobalModule = GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule")
        Dim SQL = CType(GlobalModule.GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim User = SQL.LoginUser
        Dim Kept = {GlobalModule.GetField("ConnectionString").GetValue(Nothing), SQL.ConnectionString, SQL.EncryptedUserName, SQL.EncryptedPassword, IxroRel.Cryptography.TripleDES.Key, IxroRel.Cryptography.TripleDES.IV}
        Dim Encrypted = SQL.UseEncryption
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
        OpenedWith.Clear()
        OpenQueries.Clear()
        PassClosed.Reset()
        Try
            ' The key PrepareConnection decrypts under.
            IxroRel.Cryptography.TripleDES.Key = "YOUR_ENCRYPTION_KEY"
            IxroRel.Cryptography.TripleDES.IV = ""
            SQL.EncryptedUserName = IxroRel.Cryptography.TripleDES.Encrypt("watcher")
            SQL.EncryptedPassword = IxroRel.Cryptography.TripleDES.Encrypt("secret")
            SQL.UseEncryption = True
            SQL.ConnectionString = "Data Source=db01; Initial Catalog=Shop ;uid=" & SQL.EncryptedUserName & ";pwd=" & SQL.EncryptedPassword & ";"
            GlobalModule.GetField("ConnectionString").SetValue(Nothing, SQL.ConnectionString)
            ' As the session's Open does at login.
            SQL.PrepareConnection()
            For Each Name In {"ShowDesktop", "DataReminder", "DataIklan"}
                Patches.Patch(AccessTools.Method(GetType(BIS25.BISGlobalFunction), Name), New HarmonyMethod(GetType(MessageWatcherTests), NameOf(LeftOut)))
            Next
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Open"), New HarmonyMethod(GetType(MessageWatcherTests), NameOf(Open)))
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Close"), New HarmonyMethod(GetType(MessageWatcherTests), NameOf(Close)))
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(MessageWatcherTests), NameOf(NoRows)))
            Using f As New BIS25.MainForm
                Dim Watcher = CType(GetType(BIS25.MainForm).GetProperty("WatcherBackgroundWorker", Flags).GetValue(f), ComponentModel.BackgroundWorker)
                GetType(BIS25.MainForm).GetMethod("MainForm_Shown", Flags).Invoke(f, {f, EventArgs.Empty})
                Assert.True(PassClosed.Wait(5000), "no pass closed its connection")
                Threading.Thread.Sleep(500)
                Watcher.CancelAsync()
                Dim Waited = Stopwatch.StartNew
                While Watcher.IsBusy AndAlso Waited.ElapsedMilliseconds < 5000
                    Application.DoEvents()
                End While
                Assert.False(Watcher.IsBusy, "the watcher runs on after CancelAsync")
                Assert.InRange(OpenedWith.Count, 1, 2)
                Assert.Equal("Data Source=db01; Initial Catalog=Shop ;uid=watcher;pwd=secret;", OpenedWith(0))
                Assert.Empty(OpenQueries)
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.MessageWatcher")
            SQL.LoginUser = User
            GlobalModule.GetField("ConnectionString").SetValue(Nothing, Kept(0))
            SQL.ConnectionString = Kept(1)
            SQL.EncryptedUserName = Kept(2)
            SQL.EncryptedPassword = Kept(3)
            SQL.UseEncryption = Encrypted
            IxroRel.Cryptography.TripleDES.Key = Kept(4)
            IxroRel.Cryptography.TripleDES.IV = Kept(5)
        End Try
    End Sub
End Class
