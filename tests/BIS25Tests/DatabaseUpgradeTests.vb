Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>Upgrading a database from DatabaseForm (UpgradeProgressForm's worker), run on Harmony patches that stand in for SQL
''' Server: the connection opens and changes database as asked, the backup is taken as made, the old database's file lists
''' and tables are read, and each command sent is kept with the database it was sent to.</summary>
Public Class DatabaseUpgradeTests
    Private Shared Current As String
    Private Shared Sent As List(Of String)

    ''' <summary>SqlConnection.Open and SQLFramework.Backup: taken as done.</summary>
    Private Shared Function Done() As Boolean
        Return False
    End Function

    ''' <summary>SqlConnection.ChangeDatabase: the database commands go to from now on.</summary>
    Private Shared Function Change(database As String) As Boolean
        Current = database
        Return False
    End Function

    ''' <summary>SqlCommand.ExecuteNonQuery: kept as the database it went to and its first line of SQL.</summary>
    Private Shared Function Execute(__instance As SqlCommand, ByRef __result As Integer) As Boolean
        Dim Lines = __instance.CommandText.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(L) Not L.TrimStart.StartsWith("--")).ToList
        Sent.Add(Current & ": " & If(Lines.Count = 0, "", Lines(0).Trim))
        __result = -1
        Return False
    End Function

    ''' <summary>DbDataAdapter.Fill(DataTable): the old database's data file (D:\Data\Shop.mdf); no tables.</summary>
    Private Shared Function Fill(__instance As SqlDataAdapter, dataTable As DataTable, ByRef __result As Integer) As Boolean
        If __instance.SelectCommand.CommandText.Contains("sys.master_files") Then
            dataTable.Columns.Add("DatabaseName")
            dataTable.Columns.Add("physical_name")
            dataTable.Columns.Add("type")
            dataTable.Rows.Add("Shop", "D:\Data\Shop.mdf", "0")
        End If
        __result = dataTable.Rows.Count
        Return False
    End Function

    ''' <summary>The temporary database is made, the table script runs on it a batch at a time (no empty command), and the default
    ''' rows go into it after the tables; then the old database is dropped and the new one takes its name.</summary>
    <Fact>
    Public Sub UpgradeBuildsTheTablesAndDefaultRowsInTheNewDatabase()
        Dim GlobalModule = GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule")
        Dim Connection = GlobalModule.GetField("ConnectionString").GetValue(Nothing)
        Dim SQL = CType(GlobalModule.GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Patches As New Harmony("BIS25Tests.DatabaseUpgrade")
        Current = "Shop"
        Sent = New List(Of String)
        GlobalModule.GetField("ConnectionString").SetValue(Nothing, "Data Source=localhost;Initial Catalog=Shop;Integrated Security=true")
        ' The program's Query, of no server's type, takes the machine's clock.
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Try
            Patches.Patch(AccessTools.Method(GetType(SqlConnection), "Open", Type.EmptyTypes), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Done)))
            Patches.Patch(AccessTools.Method(GetType(SqlConnection), "ChangeDatabase"), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Change)))
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Backup", {GetType(String), GetType(String), GetType(Boolean)}), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Done)))
            Patches.Patch(AccessTools.Method(GetType(SqlCommand), "ExecuteNonQuery"), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Execute)))
            Patches.Patch(AccessTools.Method(GetType(Common.DbDataAdapter), "Fill", {GetType(DataTable)}), New HarmonyMethod(GetType(DatabaseUpgradeTests), NameOf(Fill)))
            Using f As New BIS25.UpgradeProgressForm
                Assert.Empty(POSSalesFormTests.Messages(f, "BackgroundWorker1_DoWork", f, New DoWorkEventArgs(Nothing)))
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.DatabaseUpgrade")
            GlobalModule.GetField("ConnectionString").SetValue(Nothing, Connection)
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
        End Try
        Assert.StartsWith("Shop: DECLARE @FilePath nvarchar(4000) = N'D:\Data\tmpShop';", Sent.First)
        Dim Defaults = Sent.IndexOf("tmpShop: IF NOT EXISTS (SELECT 1 FROM [dbo].[Roles] WHERE [RoleNo] = 1)")
        Assert.True(Defaults > 100, String.Join(vbLf, Sent.Take(3)))
        Dim Tables = Sent.GetRange(1, Defaults - 1)
        Assert.All(Tables, Sub(S) Assert.Matches("^tmpShop: \S", S))
        Assert.Contains(Tables, Function(S) S.StartsWith("tmpShop: CREATE TABLE"))
    End Sub
End Class
