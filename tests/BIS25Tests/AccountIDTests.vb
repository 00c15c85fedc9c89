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

    Private Shared Saved As ZENTAVIO.Account

    ''' <summary>Query.SaveAccount: the account it is handed, not saved.</summary>
    Private Shared Function SaveAccount(NewAccount As ZENTAVIO.Account, ByRef __result As Boolean) As Boolean
        Saved = NewAccount
        __result = False
        Return False
    End Function

    ''' <summary>Query.DeleteAccount: nothing is deleted.</summary>
    Private Shared Function DeleteAccount(ByRef __result As Boolean) As Boolean
        __result = True
        Return False
    End Function

    ''' <summary>SQLFramework.Fill, which SelectObject reads: the stored top-level account A2.</summary>
    Private Shared Function StoredTopAccount(ByRef __result As DataTable) As Boolean
        __result = New DataTable
        __result.Columns.Add("AccountNo")
        __result.Columns.Add("AccountID")
        __result.Rows.Add("A2", "1-1200")
        Return False
    End Function

    ''' <summary>An account with no parent, opened in the form after one with a parent and saved, stays without parent.</summary>
    <Fact>
    Public Sub EditingATopLevelAccountSavesItWithoutParent()
        Saved = Nothing
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
        Dim Patches As New Harmony("BIS25Tests.AccountParent")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(AccountIDTests), NameOf(StoredTopAccount)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "SaveAccount", {GetType(ZENTAVIO.Account), GetType(XElement).MakeByRefType, GetType(Boolean)}), New HarmonyMethod(GetType(AccountIDTests), NameOf(SaveAccount)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "DeleteAccount", {GetType(ZENTAVIO.Account), GetType(XElement).MakeByRefType, GetType(Boolean)}), New HarmonyMethod(GetType(AccountIDTests), NameOf(DeleteAccount)))
            Dim Top As New ZENTAVIO.Account With {.AccountNo = "A2", .AccountID = "1-1200", .AccountName = "Bank", .AccountTypeNo = 1}
            Using f As New BIS25.AccountForm With {.Status = BIS25.AccountForm.StatusForm.Edit, .EditedObject = Top}
                Dim Types = CType(GetType(BIS25.AccountForm).GetProperty("AccountTypeIDMultiColumnComboBox", Flags).GetValue(f), ComboBox)
                Types.ValueMember = "AccountTypeNo"
                Types.DataSource = New List(Of ZENTAVIO.AccountType) From {New ZENTAVIO.AccountType With {.AccountTypeNo = 1}}
                ' The parent list as the form's Load binds it: every account, the edited one among them.
                BIS25.Binding.BindAccountToComboBox(CType(GetType(BIS25.AccountForm).GetProperty("SubAccountMultiColumnComboBox", Flags).GetValue(f), IxroRel.Control.MultiColumnComboBox),
                                                    New List(Of ZENTAVIO.Account) From {New ZENTAVIO.Account With {.AccountNo = "A1", .AccountID = "1-1100", .AccountName = "Kas"}, Top})
                ' A child of A1 was shown first; then the top-level account's ID was typed, as FindData loads it.
                f.EditedObject = New ZENTAVIO.Account With {.AccountNo = "A3", .AccountID = "1-1110", .AccountTypeNo = 1, .ParentAccountNo = "A1"}
                GetType(BIS25.AccountForm).GetMethod("LoadData", Flags).Invoke(f, {f.EditedObject})
                f.EditedObject = Top
                GetType(BIS25.AccountForm).GetMethod("LoadData", Flags).Invoke(f, {Top})
                POSSalesFormTests.Messages(f, "Save", False)
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.AccountParent")
            SQL.LoginUser = User
        End Try
        Assert.Equal("A2", Saved.AccountNo)
        Assert.Null(Saved.ParentAccountNo)
    End Sub
End Class
