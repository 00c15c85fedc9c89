Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>Sync › User dan Role (SyncForm, entry 27) as the program runs it, the form made as the program makes it; its Load,
''' which reads SQL Server, is left out.</summary>
Public Class SyncTests
    Private Shared Written As List(Of String)

    ''' <summary>SQLFramework.AddDeleteQuery(TableName, ColumnName, Value) on the target.</summary>
    Private Shared Function Deleting(TableName As String, ByRef __result As Integer) As Boolean
        Written.Add("DELETE " & TableName)
        Return False
    End Function

    ''' <summary>SQLFramework.BulkInsertObject on the target.</summary>
    Private Shared Function Inserting(obj As Object(), ByRef __result As Integer) As Boolean
        If obj.Length > 0 Then Written.Add("INSERT " & IxroRel.Linq.LinQQueryBuilder.GetTableName(obj(0).GetType))
        Return False
    End Function

    ''' <summary>The target's connection, its transaction and its single-row writes.</summary>
    Private Shared Function Skip() As Boolean
        Return False
    End Function

    ''' <summary>Syncing a role the target already holds replaces its rows in every role table: each table its rows go into is
    ''' cleared of the role first (RoleSMS as the others), so no row is inserted twice.</summary>
    <Fact>
    Public Sub SyncingARoleAgainClearsEachTableItsRowsGoInto()
        Dim Framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim Patches As New Harmony("BIS25Tests.Sync")
        Written = New List(Of String)
        Try
            Reading(Patches, New List(Of Object) From {New Role With {.RoleNo = 2}})
            Patches.Patch(AccessTools.Method(Framework, "AddDeleteQuery", {GetType(String), GetType(String), GetType(Object)}), New HarmonyMethod(GetType(SyncTests), NameOf(Deleting)))
            Patches.Patch(AccessTools.Method(Framework, "BulkInsertObject"), New HarmonyMethod(GetType(SyncTests), NameOf(Inserting)))
            For Each Name In {"Open", "AddInsertTransactionObject", "AddDeleteTransactionObject", "Commit", "RollBack"}
                Patches.Patch(AccessTools.Method(Framework, Name), New HarmonyMethod(GetType(SyncTests), NameOf(Skip)))
            Next
            Patches.Patch(AccessTools.Method(Framework, "BeginTransaction", {GetType(IsolationLevel)}), New HarmonyMethod(GetType(SyncTests), NameOf(Skip)))
            Using f As New BIS25.SyncForm
                f.GetType().GetMethod("Sync", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(Integer), GetType(IList)}, Nothing).
                    Invoke(f, {27, New List(Of Object) From {New Role With {.RoleNo = 2}, New RoleSMs With {.RoleNo = 2}, New RoleReport With {.RoleNo = 2}, New RoleCustomOtherModule With {.RoleNo = 2}}})
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.Sync")
        End Try
        Dim Inserted = Written.Where(Function(W) W.StartsWith("INSERT ")).ToList
        Assert.Equal(3, Inserted.Count)
        For Each Insert In Inserted
            Assert.Contains("DELETE " & Insert.Substring(7), Written.Take(Written.IndexOf(Insert)))
        Next
    End Sub

    ''' <summary>SQLFramework.Translate, which reads the rows a multiple select gets: the listener gives none.</summary>
    Private Shared Function NoRows(ByRef __result As Data.Linq.IMultipleResults) As Boolean
        Return False
    End Function

    ''' <summary>The role tables are read from the source with the users and roles, RoleCustomOtherModule among them, so the rows a
    ''' sync clears from it are written again.</summary>
    <Fact>
    Public Sub UsersAndRolesAreReadWithEveryRoleTable()
        Dim Patches As New Harmony("BIS25Tests.SyncRead")
        Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Translate"), New HarmonyMethod(GetType(SyncTests), NameOf(NoRows)))
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), AlriVio.Query)
        Dim Connection = SQL.ConnectionString, Encrypted = SQL.UseEncryption
        Dim Server As New SqlServerListener(Nothing)
        SQL.UseEncryption = False
        SQL.ConnectionString = Server.ConnectionString
        SQL.Open()
        Try
            Using f As New BIS25.SyncForm
                f.GetType().GetMethod("GetSyncData", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {27})
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.SyncRead")
            SQL.ConnectionString = Connection
            SQL.UseEncryption = Encrypted
        End Try
        Assert.Contains(Server.Queries(), Function(Q) Q.Contains("SELECT * FROM " & IxroRel.Linq.LinQQueryBuilder.GetTableName(GetType(RoleCustomOtherModule)) & ";"))
    End Sub

    Private Shared Read As List(Of Object)

    ''' <summary>SqlCommand.ExecuteReader, on which a SelectTable of several tables runs its selects: a reader of no server.</summary>
    Private Shared Function NoServer(ByRef __result As SqlClient.SqlDataReader) As Boolean
        __result = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(SqlClient.SqlDataReader)), SqlClient.SqlDataReader)
        Return False
    End Function

    ''' <summary>SQLFramework.Translate, which reads the rows of each table a multiple select gets: the rows of Read.</summary>
    Private Shared Function ReadRows(ByRef __result As Data.Linq.IMultipleResults) As Boolean
        __result = New Results
        Return False
    End Function

    Private Class Results
        Implements Data.Linq.IMultipleResults
        Public ReadOnly Property ReturnValue As Object Implements Data.Linq.IFunctionResult.ReturnValue
        Public Function GetResult(Of TElement)() As IEnumerable(Of TElement) Implements Data.Linq.IMultipleResults.GetResult
            Return Read.OfType(Of TElement).ToList
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Has each SelectTable of several tables (SelectTable(Of T1, T2, ...)) read the rows of its tables from Rows, its
    ''' reader closed as no server's.</summary>
    Friend Shared Sub Reading(Patches As Harmony, Rows As List(Of Object))
        Read = Rows
        Patches.Patch(AccessTools.Method(GetType(SqlClient.SqlCommand), "ExecuteReader", Type.EmptyTypes), New HarmonyMethod(GetType(SyncTests), NameOf(NoServer)))
        Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Translate"), New HarmonyMethod(GetType(SyncTests), NameOf(ReadRows)))
        Patches.Patch(AccessTools.Method(GetType(SqlClient.SqlDataReader), "Close"), New HarmonyMethod(GetType(SyncTests), NameOf(Skip)))
    End Sub
End Class
