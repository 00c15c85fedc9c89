Imports System.IO
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>The costing method on a new database: MasterDefault's Settings rows, read with the T-SQL parser.</summary>
Public Class CostingMethodSeedTests
    ''' <summary>Setting 1 is seeded under the name login reads it by (GetSettingName) as average cost, the method login starts
    ''' from, so Settings opens on it and sales, receipts and returns keep posting their cost.</summary>
    <Fact>
    Public Sub ANewDatabaseIsSeededWithAverageCost()
        Dim script = QueryNames.Parse(File.ReadAllText(Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "MasterDefault.sql")), New List(Of String))
        Dim c As New ScriptsTests.Collector
        script.Accept(c)
        Dim Seeded = c.Fragments.OfType(Of InsertStatement).
            Where(Function(i) CType(i.InsertSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value = "Settings").
            SelectMany(Function(i) c.Fragments.OfType(Of InlineDerivedTable).Where(Function(t) t.StartOffset > i.StartOffset AndAlso t.StartOffset < i.StartOffset + i.FragmentLength)).
            SelectMany(Function(t) t.RowValues).
            Where(Function(r) CInt(CType(r.ColumnValues(0), IntegerLiteral).Value) = Query.EnumSettings.CogsMethod).
            Select(Function(r) CType(r.ColumnValues(1), StringLiteral).Value & "=" & CType(r.ColumnValues(2), StringLiteral).Value).ToList
        Assert.Equal({New Query().GetSettingName(Query.EnumSettings.CogsMethod) & "=" & CInt(Query.EnumCOGSMethod.AVG)}, Seeded)
    End Sub
End Class
