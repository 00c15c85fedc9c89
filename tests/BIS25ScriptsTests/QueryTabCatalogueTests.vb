Imports System.IO
Imports System.Xml.Linq
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>
''' The Report tab's query tab (QueryTabPage): ReportTabPage opens it for the catalogue row of ReportType Query and ReportNo
''' ListofAccount, so a new database (MasterDefault) seeds that row in a category it seeds, and the tab's list (ReportInherit
''' in QueryList.xml) gives the Reports rows that ReportType.
''' </summary>
Public Class QueryTabCatalogueTests
    <Fact>
    Public Sub ANewDatabaseListsTheAccountListTheReportTabOpensAsItsQueryTab()
        Dim c As New ScriptsTests.Collector
        QueryNames.Parse(File.ReadAllText(Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "MasterDefault.sql")), New List(Of String)).Accept(c)
        Dim RowsOf = Function(table As String) c.Fragments.OfType(Of InsertStatement).
            Where(Function(i) CType(i.InsertSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value = table).
            SelectMany(Function(i) c.Fragments.OfType(Of InlineDerivedTable).Where(Function(t) t.StartOffset > i.StartOffset AndAlso t.StartOffset < i.StartOffset + i.FragmentLength)).
            SelectMany(Function(t) t.RowValues).Select(Function(r) r.ColumnValues.Select(Function(v) CType(v, Literal).Value).ToArray).ToList
        Dim row = RowsOf("Reports").SingleOrDefault(Function(r) CInt(r(0)) = ZENTAVIO.AlriVio.Query.ReportTypes.ListofAccount)
        Assert.True(row IsNot Nothing, "no Reports row for the account list")
        Assert.Contains(row(2), RowsOf("ReportCategories").Select(Function(r) r(0)))

        Dim listed = XDocument.Load(Path.Combine(Mappings.Root, "002_BIS25", "src", "QueryList.xml")).Root.Elements("Query").Single(Function(x) x.Element("Name").Value = "ReportInherit")
        Dim q As New ScriptsTests.Collector
        QueryNames.Parse(listed.Element("QueryText").Value, New List(Of String)).Accept(q)
        Dim reportType = q.Fragments.OfType(Of SelectScalarExpression).Single(Function(s) s.ColumnName IsNot Nothing AndAlso s.ColumnName.Value = "ReportType")
        Assert.Equal(CInt(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Query), CInt(CType(reportType.Expression, IntegerLiteral).Value))
    End Sub
End Class
