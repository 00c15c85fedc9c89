' Builds SQL condition text and computes sales values: it appends the login role's account
' restriction to a clause, joins conditions with AND or WHERE, rounds decimals, evaluates product
' discount formulas and gathers a salesman's descendants. The methods don't call one another; they
' read shared members such as LoginRole, AccountIn, AccountTypeIn and _CalcEngine.
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Formatters

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Variable"
#End Region
    Public Function ReplaceAccountIn(Optional ByVal Where As String = "") As String
        Dim SqlSentence = Where
        If LoginRole.FilterAccountMethodNo <> EnumFilterAccountMethods.NoFilter Then
            ' AND is added only when the incoming clause is non-blank, so an empty Where returns
            ' just the account condition.
            If Where.Trim <> "" Then
                SqlSentence += " AND "
            End If
            ' Both lists are ORed inside parentheses so they stay one term after the AND. An empty
            ' list becomes an equality test against ''; with both empty the result is "
            ' (Account.AccountNo = '' AND Account.AccountTypeNo = '')".
            If LoginRole.FilterAccountMethodNo = EnumFilterAccountMethods.FilterByBoth Then
                If AccountIn <> "" Then
                    SqlSentence += " (" + AccountIn
                Else
                    SqlSentence += " (" + DbTable.Account + "." + DbColumns.AccountNo + " = ''"
                End If

                If AccountTypeIn <> "" Then
                    SqlSentence += " OR " + AccountTypeIn + ")"
                Else
                    ' When AccountIn exists, the type test is dropped and the group is closed.
                    SqlSentence += If(AccountIn <> "", ")", " AND " + DbTable.Account + "." + DbColumns.AccountTypeNo + " = '')")
                End If
            ElseIf LoginRole.FilterAccountMethodNo = EnumFilterAccountMethods.FilterByDetails Then
                If AccountIn <> "" Then
                    SqlSentence += AccountIn
                Else
                    SqlSentence += DbTable.Account + "." + DbColumns.AccountNo + " = ''"
                End If
            ElseIf LoginRole.FilterAccountMethodNo = EnumFilterAccountMethods.FilterByType Then
                If AccountTypeIn <> "" Then
                    SqlSentence += AccountTypeIn
                Else
                    SqlSentence += DbTable.Account + "." + DbColumns.AccountTypeNo + " = ''"
                End If
            End If
        End If
        Return SqlSentence
    End Function
    Public Function RoundDecimal(ByVal Value As Decimal, Optional ByVal DecimalPlace As Integer = 4) As Decimal
        ' Midpoints round away from zero, so 2.50005 at four places gives 2.5001 where banker's
        ' rounding would give 2.5000.
        Return Math.Round(Value, DecimalPlace, MidpointRounding.AwayFromZero)
    End Function
    Public Function PutAndOrWhere(ByVal FirstQuery As String, ByVal Query As String) As String
        If FirstQuery = "" Then
            Return " WHERE " + Query
        ElseIf FirstQuery <> "" Then
            ' The search for WHERE ignores case. If FirstQuery has no WHERE, it is discarded and
            ' only the new WHERE clause is returned.
            If InStr(FirstQuery, "WHERE", CompareMethod.Text) > 0 Then
                Return FirstQuery + " AND " + Query
            Else
                Return " WHERE " + Query
            End If
        Else
            Return " WHERE " + Query
        End If
    End Function
    Public Function CalcProductFormula(ByVal cust As Customer, ByVal pro As Product, ByVal TotalQty As Decimal, ByVal SalesPrice As Decimal) As String
        Dim Formula = ""
        ' The default formula setting takes precedence over the product's own formula. Without
        ' either, the product's fixed discount is returned unevaluated.
        If pro.UseDefaultDiscountFormula Then
            Formula = GetSetting(EnumSettings.DefaultDiscountFormula)
        ElseIf pro.UseFormula Then
            Formula = pro.DiscountFormula
        Else
            Return pro.DefaultSalesDiscount
        End If
        If Formula = "" Then Return ""
        Formula = ReplaceFormula(Formula, FormulaFunctionName.CustomerNo, cust.CustomerID)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.CustomerTypeNo, CDbl(cust.CustomerTypeNo))
        ' A product without a category is substituted as -1.
        Formula = ReplaceFormula(Formula, FormulaFunctionName.ItemCategoryNo, CDbl(If(pro.CategoryNo.HasValue, pro.CategoryNo.Value, -1)))
        Formula = ReplaceFormula(Formula, FormulaFunctionName.ItemNo, pro.ProductID)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.ItemQty, TotalQty.ToString)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.DefaultPrice, CDbl(SalesPrice))
        ' The placeholders are filled in first, so the engine sees only literal values.
        Dim DiscountPct = _CalcEngine.Evaluate(Formula)
        Return DiscountPct.ToString
    End Function

    Public Sub getparentchildsalesman(ByVal currentsalesman As Salesman, ByRef listofchild As List(Of Salesman))
        Dim listcurrentchild As New List(Of Salesman)
        ' Children are queried only when TotalChild is positive. Each level's children are added
        ' before recursing into them. The starting salesman is never added to listofchild.
        If currentsalesman.TotalChild > 0 Then
            listcurrentchild = SelectTable(Of Salesman)(DbColumns.SalesmanParentNo, currentsalesman.SalesmanNo, "")
            If listcurrentchild IsNot Nothing Then
                listofchild.AddRange(listcurrentchild)
                For Each child In listcurrentchild
                    getparentchildsalesman(child, listofchild)
                Next
            End If
        End If
    End Sub
End Class
End Namespace
