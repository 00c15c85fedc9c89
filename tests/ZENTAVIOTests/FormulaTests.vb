Imports Xunit
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

''' <summary>
''' The formulas that Query's callers evaluate: placeholders replaced by ReplaceFormula, then the
''' text handed to a CalcEngine, with ItemParentCategoryIn registered as Query does.
''' </summary>
Public Class FormulaTests
    Private ReadOnly SQL As New Query()

    <Fact>
    Public Sub CommissionFormulaIsEvaluatedAfterItsPlaceholdersAreReplaced()
        Dim Formula = SQL.ReplaceFormula("MyitemTotal()/1.1*0.05", FormulaFunctionName.ItemTotal, 1100000)
        Assert.Equal(50000D, CDec(SQL.CalcEngine.Evaluate(Formula)))
    End Sub

    <Theory>
    <InlineData(2, 15000)>
    <InlineData(1, 6)>
    Public Sub DiscountFormulaFollowsOperatorPrecedenceAndParentheses(CustomerTypeNo As Integer, Expected As Decimal)
        Dim Formula = "IF(CustomerTypeNo() = 2, DefaultPrice() * 10 / 100, 2 + 3 * 4 ^ 2 / 8 - (1 + 1))"
        Formula = SQL.ReplaceFormula(Formula, FormulaFunctionName.CustomerTypeNo, CDbl(CustomerTypeNo))
        Formula = SQL.ReplaceFormula(Formula, FormulaFunctionName.DefaultPrice, 150000)
        Assert.Equal(Expected, CDec(SQL.CalcEngine.Evaluate(Formula)))
    End Sub

    <Fact>
    Public Sub QuotedItemNumberComparesAsText()
        ' Query.CalculateSalesmanCommission puts the product ID in double quotes.
        Dim Formula = SQL.ReplaceFormula("IF(ItemNo() = ""BRG-01"", MyitemTotal() * 0.1, 0)", FormulaFunctionName.ItemNo, """BRG-01""")
        Formula = SQL.ReplaceFormula(Formula, FormulaFunctionName.ItemTotal, 2500)
        Assert.Equal(250D, CDec(SQL.CalcEngine.Evaluate(Formula)))
    End Sub

    <Fact>
    Public Sub ItemParentCategoryInGivesNothingForAProductWithoutCategory()
        Dim iai As New ItemParentCategoryValue(SQL) With {.ProductCategoryNo = -1}
        Dim Engine As New CalcEngine.CalcEngine()
        Engine.RegisterFunction(FormulaFunctionName.ItemParentCategoryIn.Replace("()", ""), 0, 10, AddressOf iai.ItemParentCategoryIn)
        Assert.Equal(0D, CDec(Engine.Evaluate("ItemParentCategoryIn(3, 4) * 100")))
    End Sub

    <Fact>
    Public Sub CategoryCountsWhenItIsOneOfTheChosenParents()
        Dim iai As New ItemParentCategoryValue(SQL)
        Dim Chosen As New List(Of Category) From {New Category With {.CategoryNo = 5, .TotalChild = 0},
                                                  New Category With {.CategoryNo = 9, .TotalChild = 0}}
        Assert.Equal(CByte(1), iai.CheckItemInParent(9, Chosen))
        Assert.Equal(CByte(0), iai.CheckItemInParent(7, Chosen))
    End Sub

    <Theory>
    <InlineData("Tax() * 2")>
    <InlineData("(MyGrandTotal() + 1")>
    <InlineData("IF(1)")>
    Public Sub FormulaThatIsLeftUnreplacedOrBrokenIsRejected(Formula As String)
        Formula = SQL.ReplaceFormula(Formula, FormulaFunctionName.GrandTotal, 100)
        Assert.Throws(Of FormatException)(Function() SQL.CalcEngine.Evaluate(Formula))
    End Sub
End Class
