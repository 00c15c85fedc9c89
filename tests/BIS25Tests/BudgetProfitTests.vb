Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>The budgeted profit and loss (Query.CreateLabaRugiAnggaran) over budgets held by PostingTests' stand-ins for SQL
''' Server; a Harmony patch takes note of the figure of each group line it makes (Query.CreateGroup).</summary>
Public Class BudgetProfitTests
    Private Shared Figures As Dictionary(Of String, Decimal)

    ''' <summary>Query.CreateGroup: the group's figure noted under its name.</summary>
    Private Shared Sub Group(Name As String, Value As Decimal)
        Figures(Name) = Value
    End Sub

    ''' <summary>Account No, of Kind, budgeted at Amount for January 2026.</summary>
    Private Shared Function Budgeted(No As String, Kind As AlriVio.Query.EnumAccountType, Amount As Decimal) As Object()
        Return {New Account With {.AccountNo = No, .AccountName = No, .AccountTypeNo = CByte(Kind)},
                New BudgetDetail With {.BudgetDetailNo = No, .BudgetNo = "BG1", .AccountNo = No, .Year = 2026},
                New BudgetPeriod With {.BudgetNo = "BG1", .BudgetDetailNo = No, .PeriodeNo = 1, .Amount = Amount}}
    End Function

    ''' <summary>January's budget of 30 for salaries (an operating expense) and of 20 for bank charges (another expense): both
    ''' come off the profit, which is -50 before and after tax.</summary>
    <Fact>
    Public Sub BudgetedExpensesComeOffTheProfit()
        Figures = New Dictionary(Of String, Decimal)
        Dim Patches As New Harmony("BIS25Tests.BudgetProfit")
        Try
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "CreateGroup"), postfix:=New HarmonyMethod(GetType(BudgetProfitTests), NameOf(Group)))
            PostingTests.Post(New Object() {New Budget With {.BudgetNo = "BG1"}}.Concat(Budgeted("Salaries", AlriVio.Query.EnumAccountType.Beban, 30)).Concat(Budgeted("BankCharges", AlriVio.Query.EnumAccountType.BebanLainLain, 20)).ToArray,
                              Function(SQL)
                                  SQL.TheCompanyProfile = New CompanyProfile
                                  SQL.CreateLabaRugiAnggaran(#1/1/2026#, #1/31/2026#, False)
                                  Return True
                              End Function, "")
        Finally
            Patches.UnpatchAll("BIS25Tests.BudgetProfit")
        End Try
        Assert.Equal(-50D, Figures("L/R Bersih (Sebelum Pajak)"))
        Assert.Equal(-50D, Figures("L/R Bersih (Setelah Pajak)"))
    End Sub

    ''' <summary>The list that the profit reports' budget columns are matched from keeps its figures: January's budget of 30 for
    ''' salaries stands in it at -30, as do the operating expenses' total and the profit after tax.</summary>
    <Fact>
    Public Sub TheBudgetedListKeepsItsFigures()
        Dim Report As List(Of AlriVio.PrintAccount) = Nothing
        PostingTests.Post(New Object() {New Budget With {.BudgetNo = "BG1"}}.Concat(Budgeted("Salaries", AlriVio.Query.EnumAccountType.Beban, 30)).ToArray,
                          Function(SQL)
                              SQL.TheCompanyProfile = New CompanyProfile
                              Report = SQL.CreateLabaRugiAnggaran(#1/1/2026#, #1/31/2026#, False)
                              Return True
                          End Function, "")
        Dim Shown = {"Salaries", "Total Biaya Operasional", "L/R Bersih (Setelah Pajak)"}
        Assert.Equal({"Salaries -30", "Total Biaya Operasional -30", "L/R Bersih (Setelah Pajak) -30"},
                     Report.Where(Function(P) Shown.Contains(P.Akun.Trim)).Select(Function(P) P.Akun.Trim & " " & P.Value.ToString("0")).ToArray)
    End Sub
End Class
