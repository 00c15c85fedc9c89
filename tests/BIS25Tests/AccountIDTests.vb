Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>Typing an existing account's ID in a new account form opens that account for editing, for a role without
''' account filters too.</summary>
Public Class AccountIDTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared Loaded As List(Of ZENTAVIO.Account)

    ''' <summary>SQLFramework.Fill, which SelectObject reads: the stored account of the ID asked for.</summary>
    Private Shared Function StoredAccount(commandParameters As Common.DbParameter(), ByRef __result As DataTable) As Boolean
        __result = New DataTable
        __result.Columns.Add("AccountNo")
        __result.Columns.Add("AccountID")
        If CStr(commandParameters(0).Value) = "1-1100" Then __result.Rows.Add("A1", "1-1100")
        Return False
    End Function

    ''' <summary>AccountForm.LoadData, which fills the fields: the account it is given.</summary>
    Private Shared Function LoadData(obj As ZENTAVIO.Account) As Boolean
        Loaded.Add(obj)
        Return False
    End Function

    <Fact>
    Public Sub TypingAnExistingAccountIDWithoutAccountFiltersEditsThatAccount()
        Loaded = New List(Of ZENTAVIO.Account)
        Dim Patches As New Harmony("BIS25Tests.AccountID")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(AccountIDTests), NameOf(StoredAccount)))
            Patches.Patch(AccessTools.Method(GetType(BIS25.AccountForm), "LoadData"), New HarmonyMethod(GetType(AccountIDTests), NameOf(LoadData)))
            Using f As New BIS25.AccountForm With {.Status = BIS25.AccountForm.StatusForm.Add}
                CType(GetType(BIS25.AccountForm).GetProperty("AccountNoMultiTypeTextBox", Flags).GetValue(f), Control).Text = "1-1100"
                GetType(BIS25.AccountForm).GetMethod("FindData", Flags).Invoke(f, Nothing)
                Assert.Equal(BIS25.AccountForm.StatusForm.Edit, f.Status)
                Assert.Equal("A1", Assert.Single(Loaded).AccountNo)
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.AccountID")
        End Try
    End Sub
End Class
