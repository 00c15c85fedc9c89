Imports System.IO
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>SPA check-in job: the check-in tab's list (SelectCheckInDaily in QueryList.xml, as the program loads it), parsed.</summary>
Public Class CheckInListTests
    Private Shared Function All(Of T As TSqlFragment)(fragment As TSqlFragment) As List(Of T)
        Dim c As New ScriptsTests.Collector
        fragment.Accept(c)
        Return c.Fragments.OfType(Of T).ToList
    End Function

    ''' <summary>
    ''' Each branch (sales, POS sales) lists a sale by its timed service lines (ProductControlTypeNo Time), the lines
    ''' CheckInForm checks in, and not by the sale's stored TotalDuration, which only the check-in writes.
    ''' </summary>
    <Fact>
    Public Sub TheCheckInListFindsTheSalesByTheirTimedServiceLines()
        Dim id = Convert.ToInt32([Enum].Parse(Type.GetType("ZENTAVIO.AlriVio.Query+EnumSelectInheritType, ZENTAVIO", True), "SelectCheckInDaily"))
        Dim text = New ZENTAVIO.AlriVio.Query(Path.Combine(Mappings.Root, "002_BIS25", "src")).QueryListDataset.Tables(0).Rows.Find(id).Item(2).ToString
        Dim errors As New List(Of String)
        Dim tree = QueryNames.Parse(text, errors, "SelectCheckInDaily")
        Assert.True(errors.Count = 0, String.Join("; ", errors))
        Dim union = CType(CType(tree.Batches.Single.Statements.Single, SelectStatement).QueryExpression, BinaryQueryExpression)
        Dim timed = CInt(ZENTAVIO.AlriVio.Query.EnumProductControlType.Time).ToString
        For Each branch In {union.FirstQueryExpression, union.SecondQueryExpression}.Cast(Of QuerySpecification)
            Dim sale = All(Of NamedTableReference)(branch.FromClause).First.SchemaObject.BaseIdentifier.Value
            Dim filtered = All(Of ColumnReferenceExpression)(branch.WhereClause).Select(Function(c) String.Join(".", c.MultiPartIdentifier.Identifiers.Select(Function(i) i.Value)))
            Assert.DoesNotContain(sale & ".TotalDuration", filtered)
            Assert.Contains(All(Of BooleanComparisonExpression)(branch.FromClause), Function(c) TypeOf c.FirstExpression Is ColumnReferenceExpression AndAlso
                CType(c.FirstExpression, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last.Value = "ProductControlTypeNo" AndAlso
                TypeOf c.SecondExpression Is IntegerLiteral AndAlso CType(c.SecondExpression, IntegerLiteral).Value = timed)
        Next
    End Sub

    ''' <summary>
    ''' The check-in and check-out lists (SelectCheckInDaily, SelectCheckOutDaily) join a sale's SalesNo (Char(10)) and a POS
    ''' sale's (BigInt) in one UNION ALL: the POS branch gives its number as characters, so SQL Server does not take the sales
    ''' numbers to bigint, which 'SL000000001' is not.
    ''' </summary>
    <Fact>
    Public Sub BothBranchesGiveTheSalesNumberAsCharacters()
        Dim Characters = {SqlDataTypeOption.Char, SqlDataTypeOption.VarChar, SqlDataTypeOption.NChar, SqlDataTypeOption.NVarChar}
        For Each name In {"SelectCheckInDaily", "SelectCheckOutDaily"}
            Dim id = Convert.ToInt32([Enum].Parse(Type.GetType("ZENTAVIO.AlriVio.Query+EnumSelectInheritType, ZENTAVIO", True), name))
            Dim text = New ZENTAVIO.AlriVio.Query(Path.Combine(Mappings.Root, "002_BIS25", "src")).QueryListDataset.Tables(0).Rows.Find(id).Item(2).ToString
            Dim errors As New List(Of String)
            Dim union = CType(CType(QueryNames.Parse(text, errors, name).Batches.Single.Statements.Single, SelectStatement).QueryExpression, BinaryQueryExpression)
            Dim pos = CType(CType(union.SecondQueryExpression, QuerySpecification).SelectElements(1), SelectScalarExpression)
            Dim cast = Assert.IsType(Of CastCall)(pos.Expression)
            Assert.Equal("SalesNo", pos.ColumnName.Value)
            Assert.Contains(CType(cast.DataType, SqlDataTypeReference).SqlDataTypeOption, Characters)
        Next
    End Sub
End Class
