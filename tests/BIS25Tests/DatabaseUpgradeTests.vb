Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports HarmonyLib
Imports IxroRel.Cryptography
Imports Xunit

''' <summary>Upgrading a database from DatabaseForm's button, run on Harmony patches that stand in for SQL Server: the connection
''' opens (its connection string kept) and changes database as asked, the backup is taken as made, each command sent is kept
''' with the database it was sent to, and the server's databases are tables in memory that the adapters read, DELETE empties
''' and the bulk copy writes to (an identity column numbering the rows anew unless the copy keeps identity values).</summary>
Public Class DatabaseUpgradeTests
    Private Shared Current As String
    Private Shared Sent As List(Of String)
    Private Shared Opened As List(Of String)
    Private Shared Databases As Dictionary(Of String, DataSet)

    ''' <summary>SQLFramework.Backup and GetCurrentSessionID: taken as done.</summary>
    Private Shared Function Done() As Boolean
        Return False
    End Function

    ''' <summary>SQLFramework.GetServerDateTime: the machine's clock.</summary>
    Private Shared Function Clock(ByRef __result As Date) As Boolean
        __result = Date.Now
        Return False
    End Function

    ''' <summary>SqlConnection.Open: the connection string it would log in with.</summary>
    Private Shared Function Opening(__instance As SqlConnection) As Boolean
        Opened.Add(__instance.ConnectionString)
        Return False
    End Function

    ''' <summary>SqlConnection.ChangeDatabase: the database commands go to from now on.</summary>
    Private Shared Function Change(database As String) As Boolean
        Current = database
        Return False
    End Function

    ''' <summary>SqlCommand.ExecuteNonQuery: kept as the database it went to and its first line of SQL; DELETE FROM [t] empties t.</summary>
    Private Shared Function Execute(__instance As SqlCommand, ByRef __result As Integer) As Boolean
        Dim Lines = __instance.CommandText.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(L) Not L.TrimStart.StartsWith("--")).ToList
        Sent.Add(Current & ": " & If(Lines.Count = 0, "", Lines(0).Trim))
        Dim Delete = Regex.Match(__instance.CommandText, "^DELETE FROM \[(\w+)\]$")
        If Delete.Success Then Databases(Current).Tables(Delete.Groups(1).Value).Clear()
        __result = -1
        Return False
    End Function

    ''' <summary>DbDataAdapter.Fill(DataTable): the old database's data file (D:\Data\Shop.mdf), the current database's tables or
    ''' the rows of one.</summary>
    Private Shared Function Fill(__instance As SqlDataAdapter, dataTable As DataTable, ByRef __result As Integer) As Boolean
        Dim Query = __instance.SelectCommand.CommandText
        If Query.Contains("sys.master_files") Then
            dataTable.Columns.Add("DatabaseName")
            dataTable.Columns.Add("physical_name")
            dataTable.Columns.Add("type")
            dataTable.Rows.Add("Shop", "D:\Data\Shop.mdf", "0")
        ElseIf Query = "select * from sys.tables" Then
            dataTable.Columns.Add("name")
            For Each T As DataTable In Databases(Current).Tables
                dataTable.Rows.Add(T.TableName)
            Next
        Else
            dataTable.Merge(Databases(Current).Tables(Query.Split("["c, "]"c)(1)))
        End If
        __result = dataTable.Rows.Count
        Return False
    End Function

    ''' <summary>DbDataAdapter.Fill(DataSet, String): the rows of one table of the current database.</summary>
    Private Shared Function FillSet(__instance As SqlDataAdapter, dataSet As DataSet) As Boolean
        dataSet.Tables.Add(Databases(Current).Tables(__instance.SelectCommand.CommandText.Split("["c, "]"c)(1)).Copy)
        Return False
    End Function

    ''' <summary>SqlBulkCopy.WriteToServer(DataTable): the mapped columns of each row added to the current database's table.</summary>
    Private Shared Function Write(__instance As SqlBulkCopy, table As DataTable, ____copyOptions As SqlBulkCopyOptions) As Boolean
        Dim Target = Databases(Current).Tables(__instance.DestinationTableName)
        For Each Row As DataRow In table.Rows
            Dim Copy = Target.NewRow
            For Each Mapping As SqlBulkCopyColumnMapping In __instance.ColumnMappings
                If Not Target.Columns(Mapping.DestinationColumn).AutoIncrement OrElse ____copyOptions.HasFlag(SqlBulkCopyOptions.KeepIdentity) Then Copy(Mapping.DestinationColumn) = Row(Mapping.SourceColumn)
            Next
            Target.Rows.Add(Copy)
        Next
        Return False
    End Function

    ''' <summary>A database of tables given as "Name: column,column; value,value; ..."; a column marked # is an identity.</summary>
    Private Shared Function Database(ParamArray Tables As String()) As DataSet
        Dim Result As New DataSet
        For Each Definition In Tables
            Dim Parts = Definition.Split(":"c, ";"c)
            Dim T = Result.Tables.Add(Parts(0))
            For Each Name In Parts(1).Trim.Split(","c)
                Dim Column = T.Columns.Add(Name.TrimStart("#"c), If(Name.StartsWith("#"), GetType(Long), GetType(String)))
                Column.AutoIncrement = Name.StartsWith("#")
                Column.AutoIncrementSeed = 1
            Next
            For Each Row In Parts.Skip(2)
                T.Rows.Add(Row.Trim.Split(","c))
            Next
        Next
        Return Result
    End Function

    Private Shared Function Rows(Db As DataSet) As String
        Return String.Join(" | ", From T In Db.Tables.Cast(Of DataTable)() Select T.TableName & ": " & String.Join("; ", From R In T.Rows.Cast(Of DataRow)() Select String.Join(",", R.ItemArray)))
    End Function

    ''' <summary>Upgrade (Database Management) on the server databases Databases holds, logged in as the settings keep the user
    ''' (encrypted), the database dialog answered as the user would (server db01, database Shop, OK): the texts of the dialogs shown.</summary>
    Private Shared Function Upgrade() As List(Of String)
        Dim GlobalModule = GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule")
        Dim SQL = CType(GlobalModule.GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Fields = {"ConnectionString", "DefaultConnectionString", "CPULicense", "SubDomainName"}.Select(Function(N) GlobalModule.GetField(N)).ToList
        Dim Kept = Fields.Select(Function(F) F.GetValue(Nothing)).ToList
        Dim Settings = {ZENTAVIO.AlriVio.MySettings.UserName, ZENTAVIO.AlriVio.MySettings.Password, SQL.ConnectionString, SQL.EncryptedUserName, SQL.EncryptedPassword, TripleDES.Key, TripleDES.IV}
        Dim Encrypted = SQL.UseEncryption
        Dim Patches As New Harmony("BIS25Tests.DatabaseUpgrade")
        Current = "Shop"
        Sent = New List(Of String)
        Opened = New List(Of String)
        Dim Shown As New List(Of String)
        Try
            ' The key PrepareConnection decrypts under; the licence is a server one, and no update folder answers.
            TripleDES.Key = "YOUR_ENCRYPTION_KEY"
            TripleDES.IV = ""
            Dim User = TripleDES.Encrypt("upgrader"), Password = TripleDES.Encrypt("secret")
            ZENTAVIO.AlriVio.MySettings.UserName = User
            ZENTAVIO.AlriVio.MySettings.Password = Password
            SQL.UseEncryption = True
            SQL.EncryptedUserName = User
            SQL.EncryptedPassword = Password
            Fields(1).SetValue(Nothing, "Data Source=@datasource; Initial Catalog=@dbname ;uid=" & User & ";pwd=" & Password & ";")
            Fields(2).SetValue(Nothing, New LicenseManager.CustomerLicense With {.DbType = LicenseManager.CustomerLicense.DbTypes.SQL2008})
            Fields(3).SetValue(Nothing, "file:///nonexistent/@@@/")
            Patches.Patch(AccessTools.Method(GetType(SqlConnection), "Open", Type.EmptyTypes), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Opening)))
            Patches.Patch(AccessTools.Method(GetType(SqlConnection), "ChangeDatabase"), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Change)))
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Backup", {GetType(String), GetType(String), GetType(Boolean)}), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Done)))
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "GetCurrentSessionID"), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Done)))
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "GetServerDateTime"), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Clock)))
            Patches.Patch(AccessTools.Method(GetType(SqlCommand), "ExecuteNonQuery"), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Execute)))
            Patches.Patch(AccessTools.Method(GetType(Common.DbDataAdapter), "Fill", {GetType(DataTable)}), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Fill)))
            Patches.Patch(AccessTools.Method(GetType(Common.DbDataAdapter), "Fill", {GetType(DataSet), GetType(String)}), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(FillSet)))
            Patches.Patch(AccessTools.Method(GetType(Common.DbDataAdapter), "FillSchema", {GetType(DataTable), GetType(SchemaType)}), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Done)))
            Patches.Patch(AccessTools.Method(GetType(SqlBulkCopy), "WriteToServer", {GetType(DataTable)}), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Write)))
            ' The database dialog is answered as the user would (server db01, database Shop, OK); every other dialog is closed,
            ' its text kept, and so is the database dialog once its OK has run and the progress window once its worker is done.
            Using f As New BIS25.DatabaseForm, Driver As New Timer With {.Interval = 200}
                Dim Chosen = 0
                AddHandler Driver.Tick, Sub()
                                            For Each Dialog In Application.OpenForms.Cast(Of Form)().Where(Function(D) D.Modal).ToList()
                                                Dim Busy = TypeOf Dialog Is BIS25.UpgradeProgressForm AndAlso Part(Of BackgroundWorker)(Dialog, "BackgroundWorker1").IsBusy
                                                If TypeOf Dialog Is BIS25.OpenDBForm AndAlso Chosen = 0 Then
                                                    Chosen = 1
                                                    Part(Of RadioButton)(Dialog, "NetworkRadioButton").Checked = True
                                                    Part(Of RadioButton)(Dialog, "OpenRadioButton").Checked = True
                                                    Part(Of Control)(Dialog, "ServerNameVTextbox").Text = "db01"
                                                    Part(Of Control)(Dialog, "PortVTextbox").Text = "1433"
                                                    Part(Of Control)(Dialog, "DatabaseComboBox").Text = "Shop"
                                                    Dim OK = Part(Of Button)(Dialog, "OKButton")
                                                    Dialog.BeginInvoke(New Action(Sub()
                                                                                      OK.PerformClick()
                                                                                      Chosen = 2
                                                                                  End Sub))
                                                ElseIf Not Busy AndAlso Not (TypeOf Dialog Is BIS25.OpenDBForm AndAlso Chosen = 1) Then
                                                    Dim Text = Dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                                    Shown.Add(If(Text Is Nothing, Dialog.Text, CStr(Text.GetValue(Dialog))))
                                                    Dialog.Close()
                                                End If
                                            Next
                                        End Sub
                Driver.Start()
                f.Show()
                f.GetType().GetMethod("AssetToolStripDropDownButton_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {Nothing, EventArgs.Empty})
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.DatabaseUpgrade")
            For i = 0 To Fields.Count - 1
                Fields(i).SetValue(Nothing, Kept(i))
            Next
            ZENTAVIO.AlriVio.MySettings.UserName = Settings(0)
            ZENTAVIO.AlriVio.MySettings.Password = Settings(1)
            SQL.ConnectionString = Settings(2)
            SQL.EncryptedUserName = Settings(3)
            SQL.EncryptedPassword = Settings(4)
            SQL.UseEncryption = Encrypted
            TripleDES.Key = Settings(5)
            TripleDES.IV = Settings(6)
        End Try
        Return Shown
    End Function

    ''' <summary>Upgrade (Database Management) on a server database, logged in as the settings keep the user (encrypted): the
    ''' temporary database is made, the table and procedure scripts run on it a batch at a time (no empty command), the default
    ''' rows go into it after them, and it takes the old rows: the user's own (a second user, a role and its rights, a changed
    ''' setting) in place of the default rows, the POS sales with their numbers, gap and all.</summary>
    <Fact>
    Public Sub UpgradeFromDatabaseFormKeepsTheOldRowsWithTheirNumbersAndMakesTheProcedures()
        Databases = New Dictionary(Of String, DataSet) From {
            {"Shop", Database("Users: UserName,Password,RoleNo; admin,changed,1; kasir,secret,2", "Roles: RoleNo,RoleName; 1,Administrator; 2,Kasir",
                              "RoleModules: RoleNo,ModuleNo,IsViewAllowed; 1,1,True; 2,34,True", "Settings: SettingNo,SettingName,SettingValue; 1,COGSMethod,1",
                              "POSSales: #SalesNo,CreatedBy; 1,kasir; 3,kasir", "POSSalesDetails: SalesDetailNo,SalesNo; 1,1; 2,3")},
            {"tmpShop", Database("Users: UserName,Password,RoleNo; admin,NUgFJCesEQE=,1", "Roles: RoleNo,RoleName; 1,Administrator",
                                 "RoleModules: RoleNo,ModuleNo,IsViewAllowed; 1,1,True", "Settings: SettingNo,SettingName,SettingValue; 1,COGSMethod,3",
                                 "POSSales: #SalesNo,CreatedBy", "POSSalesDetails: SalesDetailNo,SalesNo")}}
        Dim Old = Rows(Databases("Shop"))
        Dim Shown = Upgrade()
        Assert.Contains("Upgrade database ke versi 1.0.0 selesai", Shown)
        Assert.Equal("Data Source=db01,1433; Initial Catalog=Shop ;uid=upgrader;pwd=secret;", Opened.Last)
        Assert.StartsWith("Shop: DECLARE @FilePath nvarchar(4000) = N'D:\Data\tmpShop';", Sent.First)
        Dim Defaults = Sent.IndexOf("tmpShop: IF NOT EXISTS (SELECT 1 FROM [dbo].[Roles] WHERE [RoleNo] = 1)")
        Assert.True(Defaults > 100, String.Join(vbLf, Sent.Take(3)))
        Dim Scripts = Sent.GetRange(1, Defaults - 1)
        Assert.All(Scripts, Sub(S) Assert.Matches("^tmpShop: \S", S))
        Assert.Contains(Scripts, Function(S) S.StartsWith("tmpShop: CREATE TABLE"))
        Dim Procedures = CStr(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.My.Resources.Resources").GetProperty("CreateSPScript", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing))
        Assert.Equal(Regex.Matches(Procedures, "^CREATE PROCEDURE", RegexOptions.Multiline).Count, Scripts.Where(Function(S) S.StartsWith("tmpShop: CREATE PROCEDURE")).Count)
        Assert.Equal(Old, Rows(Databases("tmpShop")))
    End Sub

    ''' <summary>A column the new tables add NOT NULL, of a type that gets no filler of its own (a bigint), missing from the old
    ''' rows: they are copied with its zero and the upgrade ends.</summary>
    <Fact>
    Public Sub UpgradeFillsANewNotNullBigintColumnWithZero()
        Databases = New Dictionary(Of String, DataSet) From {{"Shop", Database("Items: ItemNo,Name; 1,Pen")}, {"tmpShop", Database("Items: ItemNo,Name")}}
        Databases("tmpShop").Tables("Items").Columns.Add("Stock", GetType(Long)).AllowDBNull = False
        Dim Shown = Upgrade()
        Assert.Contains("Upgrade database ke versi 1.0.0 selesai", Shown)
        Assert.Equal("Items: 1,Pen,0", Rows(Databases("tmpShop")))
    End Sub
End Class
