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

    ''' <summary>In Default mode (the default server and login) the payroll total is read from the database picked, not
    ''' from the one the program has open.</summary>
    <Fact>
    Public Sub DefaultModeReadsThePayrollOfThePickedDatabase()
        Dim SQL = CType(GlobalModule.GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Current = GlobalModule.GetField("CurrentDatabase")
        Dim Database = Current.GetValue(Nothing)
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
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            Current.SetValue(Nothing, Database)
        End Try
        Assert.Contains("Initial Catalog=Payroll ;", Opened)
    End Sub
End Class
