Imports System.IO
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>A salesman visit on a new database: MasterDefault gives the visit's follow-up list (FollowUpBy, which
''' SalesmanAttendencesForm requires a choice from) its rows, numbered as the visit's TinyInt FollowUpByNo holds them.</summary>
Public Class SalesmanVisitSeedTests
    <Fact>
    Public Sub ANewDatabaseOffersTheFollowUpChoicesAVisitNeeds()
        Dim Errors As IList(Of ParseError) = Nothing
        Dim Script = New TSql100Parser(True).Parse(New StringReader(File.ReadAllText(Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "MasterDefault.sql"))), Errors)
        Assert.Empty(Errors)
        Dim Seed = CType(Script, TSqlScript).Batches.SelectMany(Function(B) B.Statements).OfType(Of InsertStatement).
            SingleOrDefault(Function(I) CType(I.InsertSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value = "FollowUpBy")
        Assert.True(Seed IsNot Nothing, "no FollowUpBy rows")
        Dim Rows = CType(CType(CType(Seed.InsertSpecification.InsertSource, SelectInsertSource).Select, QuerySpecification).FromClause.TableReferences(0), InlineDerivedTable).RowValues
        Assert.NotEmpty(Rows)
        Assert.All(Rows, Sub(R) Assert.InRange(CInt(CType(R.ColumnValues(0), IntegerLiteral).Value), 1, 255))
    End Sub
End Class
