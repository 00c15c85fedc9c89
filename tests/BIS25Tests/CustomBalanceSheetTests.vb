Imports HarmonyLib
Imports Xunit

''' <summary>The custom balance sheet (CustomQuery.CreateNeracaSaldoV2). Its accounts come from SQL Server, which cannot run
''' here: Harmony stands in for CustomQuery.GetAccount, giving each account kind a balance of 10 times its number, and for
''' Query.CountLabaRugi (the equity side's profit rows, not looked at here).</summary>
Public Class CustomBalanceSheetTests
    ''' <summary>CustomQuery.GetAccount: the kind's balance added to Total.</summary>
    Private Shared Function Account(AccountType As ZENTAVIO.AlriVio.Query.EnumAccountType, ByRef Total As Decimal) As Boolean
        Total += 10 * CInt(AccountType)
        Return False
    End Function

    ''' <summary>Query.CountLabaRugi: no row, nothing added.</summary>
    Private Shared Function NoProfit(ls As List(Of ZENTAVIO.AlriVio.PrintAccount), ByRef __result As List(Of ZENTAVIO.AlriVio.PrintAccount)) As Boolean
        __result = ls
        Return False
    End Function

    Private Shared Sections As List(Of String)

    ''' <summary>CustomQuery.GetAccount: the period and account set it is asked for, noted, with no balance.</summary>
    Private Shared Function Section(AccountType As ZENTAVIO.AlriVio.Query.EnumAccountType, LabaRugi As Boolean, IsProduction As Boolean) As Boolean
        Sections.Add(CInt(AccountType) & ": " & LabaRugi & " " & IsProduction)
        Return False
    End Function

    ''' <summary>The production sheet reads each section's closing balance (not the period's movements) from the production
    ''' accounts, the fixed assets and their accumulated depreciation too.</summary>
    <Fact>
    Public Sub ProductionSheetReadsTheProductionAccountsBalances()
        Sections = New List(Of String)
        Dim Patches As New Harmony("BIS25Tests.CustomBalanceSheet")
        Try
            Patches.Patch(AccessTools.Method(GetType(BIS25.CustomQuery), "GetAccount"), New HarmonyMethod(GetType(CustomBalanceSheetTests), NameOf(Section)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "CountLabaRugi"), New HarmonyMethod(GetType(CustomBalanceSheetTests), NameOf(NoProfit)))
            Dim SQL As New BIS25.CustomQuery(IO.Path.GetDirectoryName(GetType(BIS25.CustomQuery).Assembly.Location)) With {.TheCompanyProfile = New ZENTAVIO.CompanyProfile}
            SQL.CreateNeracaSaldoV2(#1/1/2026#, #1/31/2026#, True, True)
        Finally
            Patches.UnpatchAll("BIS25Tests.CustomBalanceSheet")
        End Try
        Assert.All(Sections, Sub(s) Assert.EndsWith(": False True", s))
    End Sub

    ''' <summary>Total assets are the current, fixed and other assets' totals together.</summary>
    <Fact>
    Public Sub TotalAssetsHoldTheOtherAssets()
        Dim Patches As New Harmony("BIS25Tests.CustomBalanceSheet")
        Dim Sheet As List(Of ZENTAVIO.AlriVio.PrintAccount)
        Try
            Patches.Patch(AccessTools.Method(GetType(BIS25.CustomQuery), "GetAccount"), New HarmonyMethod(GetType(CustomBalanceSheetTests), NameOf(Account)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "CountLabaRugi"), New HarmonyMethod(GetType(CustomBalanceSheetTests), NameOf(NoProfit)))
            Dim SQL As New BIS25.CustomQuery(IO.Path.GetDirectoryName(GetType(BIS25.CustomQuery).Assembly.Location)) With {.TheCompanyProfile = New ZENTAVIO.CompanyProfile}
            Sheet = SQL.CreateNeracaSaldoV2(#1/1/2026#, #1/31/2026#, True, False)
        Finally
            Patches.UnpatchAll("BIS25Tests.CustomBalanceSheet")
        End Try
        Dim Value = Function(Name As String) Sheet.Single(Function(P) P.GroupName = Name).Value
        Assert.Equal(Value("Jumlah Aktiva Lancar") + Value("Jumlah Aktiva Tetap") + Value("Jumlah Aktiva Lainnya"), Value("Jumlah Aktiva"))
    End Sub

    ''' <summary>The equity total holds equity alone, the liabilities' total left out, on the custom sheet and on the head office
    ''' one (Query.CreateNeracaSaldo2, whose Query.GetAccount stands in the same way).</summary>
    <Fact>
    Public Sub EquityTotalLeavesTheLiabilitiesOut()
        Dim Patches As New Harmony("BIS25Tests.CustomBalanceSheet")
        Dim Sheets As New List(Of List(Of ZENTAVIO.AlriVio.PrintAccount))
        Try
            Patches.Patch(AccessTools.Method(GetType(BIS25.CustomQuery), "GetAccount"), New HarmonyMethod(GetType(CustomBalanceSheetTests), NameOf(Account)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "GetAccount"), New HarmonyMethod(GetType(CustomBalanceSheetTests), NameOf(Account)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "CountLabaRugi"), New HarmonyMethod(GetType(CustomBalanceSheetTests), NameOf(NoProfit)))
            Dim SQL As New BIS25.CustomQuery(IO.Path.GetDirectoryName(GetType(BIS25.CustomQuery).Assembly.Location)) With {.TheCompanyProfile = New ZENTAVIO.CompanyProfile}
            Sheets.Add(SQL.CreateNeracaSaldoV2(#1/1/2026#, #1/31/2026#, True, False))
            Sheets.Add(SQL.CreateNeracaSaldo2(#1/1/2026#, #1/31/2026#, True, False))
        Finally
            Patches.UnpatchAll("BIS25Tests.CustomBalanceSheet")
        End Try
        For Each Sheet In Sheets
            Dim Value = Function(Name As String) Sheet.Single(Function(P) P.GroupName = Name).Value
            Assert.Equal(Value("Jumlah Kewajiban dan Ekuitas") - Value("Jumlah Kewajiban"), Value("Jumlah Ekuitas"))
        Next
    End Sub
End Class
