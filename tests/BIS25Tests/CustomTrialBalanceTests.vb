Imports HarmonyLib
Imports Xunit

''' <summary>The custom trial balance (CustomReportForm's CustomQuery.CreateNeracaSaldoV2) gives each asset, liability and
''' equity kind its section. Its rows come from SQL Server, which cannot run here: Harmony patches stand in for the reads,
''' GetAccount taking note of the kind each section hands it, and the retained earnings (CountLabaRugi) adding nothing.</summary>
Public Class CustomTrialBalanceTests
    Private Shared Kinds As List(Of Integer)

    Private Shared Function Section(AccountType As ZENTAVIO.AlriVio.Query.EnumAccountType) As Boolean
        Kinds.Add(AccountType)
        Return False
    End Function

    Private Shared Function NoEarnings(ls As List(Of ZENTAVIO.AlriVio.PrintAccount), ByRef __result As List(Of ZENTAVIO.AlriVio.PrintAccount)) As Boolean
        __result = ls
        Return False
    End Function

    <Fact>
    Public Sub EachAssetLiabilityAndEquityKindHasItsSection()
        Kinds = New List(Of Integer)
        Dim Patches As New Harmony("BIS25Tests.CustomTrialBalance")
        Try
            Patches.Patch(AccessTools.Method(GetType(BIS25.CustomQuery), "GetAccount"), New HarmonyMethod(GetType(CustomTrialBalanceTests), NameOf(Section)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "CountLabaRugi"), New HarmonyMethod(GetType(CustomTrialBalanceTests), NameOf(NoEarnings)))
            Dim SQL As New BIS25.CustomQuery(AppDomain.CurrentDomain.BaseDirectory) With {.TheCompanyProfile = New ZENTAVIO.CompanyProfile}
            Assert.NotEmpty(SQL.CreateNeracaSaldoV2(#4/1/2026#, #4/30/2026#, True, False))
        Finally
            Patches.UnpatchAll("BIS25Tests.CustomTrialBalance")
        End Try
        ' KasBank (1) to Ekuitas (11): the asset, liability and equity kinds of the AccountTypes rows (MasterDefault.sql),
        ' Aktiva Lainnya (7) among them.
        Assert.Equal(Enumerable.Range(1, 11), Kinds.Distinct().OrderBy(Function(k) k))
    End Sub
End Class
