Imports HarmonyLib
Imports Xunit

''' <summary>The APS journal (APSJournalForm) as the program opens it from its maintenance menu. No SQL Server here: the
''' program's reads go to PostingTests' stand-ins, and the payroll connection's Open notes what it was to open and fails.</summary>
Public Class APSJournalFormTests
    Private Shared ReadOnly GlobalModule As Type = GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule")
    Private Shared Opened As String

    ''' <summary>SQLFramework.Open: the connection string noted, and no server reached.</summary>
    Private Shared Function NoServer(__instance As IxroRel.AdoNetOOP.SQLFramework) As Boolean
        Opened = __instance.ConnectionString
        Throw New InvalidOperationException("Server tidak ditemukan")
    End Function

    ''' <summary>SQLFramework.Open: the payroll database opened (nothing to reach here).</summary>
    Private Shared Function Opens() As Boolean
        Return False
    End Function

    ''' <summary>SQLFramework.ExecuteReader: the payroll database's total, 100.</summary>
    Private Shared Function Payroll(ByRef __result As Common.DbDataReader) As Boolean
        Dim Total As New DataTable
        Total.Columns.Add("Total", GetType(Decimal))
        Total.Rows.Add(100D)
        __result = Total.CreateDataReader
        Return False
    End Function

    ''' <summary>A voucher whose save fails (its debit account needs an authorization, which is refused) leaves the dialog
    ''' open: it does not answer OK, on which the main form reports the journal made.</summary>
    <Fact>
    Public Sub RefusedSaveLeavesTheDialogOpen()
        Dim SQL = CType(GlobalModule.GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim User = SQL.LoginUser, Verification = SQL.LoginRoleAccountVerification, Kind = SQL.DatabaseType
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        SQL.LoginRoleAccountVerification = New List(Of ZENTAVIO.RoleAccountVerification) From {New ZENTAVIO.RoleAccountVerification With {.AccountNo = "A2", .Amount = 50}}
        Dim Refuse As ZENTAVIO.AlriVio.Query.AuthorizeNeededEventHandler = Sub(sender, e) e.Cancel = True
        AddHandler SQL.AuthorizeNeeded, Refuse
        Dim Answer As DialogResult
        Dim Patches As New Harmony("BIS25Tests.APSJournalForm")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Open"), New HarmonyMethod(GetType(APSJournalFormTests), NameOf(Opens)))
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "ExecuteReader"), New HarmonyMethod(GetType(APSJournalFormTests), NameOf(Payroll)))
            DocumentSavesTests.Run({}, Function(Unused)
                                           Using f As New BIS25.APSJournalForm
                                               f.Show()
                                               Part(Of ComboBox)(f, "DatabaseComboBox").Text = "Payroll"
                                               Choose(f, "CreditAccountMultiColumnComboBox", "AccountNo", New ZENTAVIO.Account With {.AccountNo = "A1"})
                                               Choose(f, "DebitAccountMultiColumnComboBox", "AccountNo", New ZENTAVIO.Account With {.AccountNo = "A2"})
                                               POSSalesFormTests.Messages(f, "OKButton_Click", Nothing, EventArgs.Empty)
                                               Answer = f.DialogResult
                                           End Using
                                           Return True
                                       End Function)
        Finally
            Patches.UnpatchAll("BIS25Tests.APSJournalForm")
            RemoveHandler SQL.AuthorizeNeeded, Refuse
            SQL.LoginRoleAccountVerification = Verification
            SQL.LoginUser = User
            SQL.DatabaseType = Kind
        End Try
        Assert.NotEqual(DialogResult.OK, Answer)
    End Sub

    ''' <summary>In Default mode (the default server and login) the payroll total is read from the database picked, not
    ''' from the one the program has open.</summary>
    <Fact>
    Public Sub DefaultModeReadsThePayrollOfThePickedDatabase()
        Dim SQL = CType(GlobalModule.GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Current = GlobalModule.GetField("CurrentDatabase")
        Dim Database = Current.GetValue(Nothing), Kind = SQL.DatabaseType
        Current.SetValue(Nothing, "Main")
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Dim Patches As New Harmony("BIS25Tests.APSJournalForm")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Open"), New HarmonyMethod(GetType(APSJournalFormTests), NameOf(NoServer)))
            PostingTests.Post({}, Function(Unused)
                                      Using f As New BIS25.APSJournalForm
                                          ' Its date pickers give their text once shown.
                                          f.Show()
                                          Part(Of Control)(f, "ServerNameVTextbox").Text = "S"
                                          Part(Of ComboBox)(f, "DatabaseComboBox").Text = "Payroll"
                                          Choose(f, "CreditAccountMultiColumnComboBox", "AccountNo", New ZENTAVIO.Account With {.AccountNo = "A1"})
                                          Choose(f, "DebitAccountMultiColumnComboBox", "AccountNo", New ZENTAVIO.Account With {.AccountNo = "A2"})
                                          Assert.Equal({"Server tidak ditemukan"}, POSSalesFormTests.Messages(f, "OKButton_Click", Nothing, EventArgs.Empty))
                                      End Using
                                      Return True
                                  End Function, "")
        Finally
            Patches.UnpatchAll("BIS25Tests.APSJournalForm")
            SQL.DatabaseType = Kind
            Current.SetValue(Nothing, Database)
        End Try
        Assert.Contains("Initial Catalog=Payroll ;", Opened)
    End Sub
End Class
