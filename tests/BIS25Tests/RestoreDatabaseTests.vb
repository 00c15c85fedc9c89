Imports System.Data.SqlClient
Imports HarmonyLib
Imports Xunit
Imports IxroRel.Cryptography

''' <summary>Restore as a new database (RestoreDBForm) as the program runs it, the form made as the program makes it; the backup
''' is taken as unpacked, and no server answers here.</summary>
Public Class RestoreDatabaseTests
    Private Shared Opened As List(Of String)

    ''' <summary>SqlConnection.Open: the connection string it would log in with.</summary>
    Private Shared Function Opening(__instance As SqlConnection) As Boolean
        Opened.Add(__instance.ConnectionString)
        Return False
    End Function

    ''' <summary>RestoreDBForm.UnzipArchive: the backup file the archive holds.</summary>
    Private Shared Function Unpacked(ByRef __result As String) As Boolean
        __result = "Backup.bak"
        Return False
    End Function

    ''' <summary>The stored user name and password are encrypted (as the start reads them from the settings); restoring as a new
    ''' database logs in to the server's master with them in plain, as creating a database does.</summary>
    <Fact>
    Public Sub RestoringAsANewDatabaseLogsInWithTheStoredUserInPlain()
        Dim GlobalModule = GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule")
        Dim SQL = CType(GlobalModule.GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Template = GlobalModule.GetField("DefaultConnectionString")
        Dim Kept = {Template.GetValue(Nothing), SQL.ConnectionString, SQL.EncryptedUserName, SQL.EncryptedPassword, TripleDES.Key, TripleDES.IV}
        Dim Encrypted = SQL.UseEncryption
        Dim Patches As New Harmony("BIS25Tests.Restore")
        Opened = New List(Of String)
        Try
            ' The key PrepareConnection decrypts under.
            TripleDES.Key = "YOUR_ENCRYPTION_KEY"
            TripleDES.IV = ""
            Dim User = TripleDES.Encrypt("restorer"), Password = TripleDES.Encrypt("secret")
            SQL.UseEncryption = True
            SQL.EncryptedUserName = User
            SQL.EncryptedPassword = Password
            Template.SetValue(Nothing, "Data Source=@datasource; Initial Catalog=@dbname ;uid=" & User & ";pwd=" & Password & ";")
            Patches.Patch(AccessTools.Method(GetType(SqlConnection), "Open", Type.EmptyTypes), New HarmonyMethod(GetType(RestoreDatabaseTests), NameOf(Opening)))
            Patches.Patch(AccessTools.Method(GetType(BIS25.RestoreDBForm), "UnzipArchive"), New HarmonyMethod(GetType(RestoreDatabaseTests), NameOf(Unpacked)))
            Using f As New BIS25.RestoreDBForm
                Part(Of RadioButton)(f, "LocalRadioButton").Checked = False
                Part(Of RadioButton)(f, "CreateNewRadioButton").Checked = True
                Part(Of Control)(f, "BackupPathVTextbox").Text = "Backup.zip"
                Part(Of Control)(f, "ServerNameVTextbox").Text = "db01"
                Part(Of Control)(f, "PortVTextbox").Text = "1433"
                Part(Of Control)(f, "LocationVTextbox").Text = "Sales.mdf"
                ' No server answers, so the restore stops with its message.
                POSSalesFormTests.Messages(f, "OKButton_Click", Nothing, EventArgs.Empty)
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.Restore")
            Template.SetValue(Nothing, Kept(0))
            SQL.ConnectionString = Kept(1)
            SQL.EncryptedUserName = Kept(2)
            SQL.EncryptedPassword = Kept(3)
            SQL.UseEncryption = Encrypted
            TripleDES.Key = Kept(4)
            TripleDES.IV = Kept(5)
        End Try
        Assert.Equal({"Data Source=db01,1433; Initial Catalog=master ;uid=restorer;pwd=secret;"}, Opened)
    End Sub
End Class
