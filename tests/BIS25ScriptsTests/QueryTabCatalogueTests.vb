Imports System.IO
Imports System.Xml.Linq
Imports HarmonyLib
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

    Private Shared Sent As List(Of String)

    ''' <summary>SQLFramework.Fill: the query the tab sends, answered with no rows (no SQL Server runs here).</summary>
    Private Shared Function Filled(cmdText As String, ByRef __result As DataTable) As Boolean
        Sent.Add(cmdText)
        __result = New DataTable
        Return False
    End Function

    ''' <summary>The query tab runs reads alone: a SELECT reaches the database, and a SELECT typed with another statement
    ''' that names no INSERT, UPDATE or DELETE does not.</summary>
    <Fact>
    Public Sub TheQueryTabSendsOnlySelectStatements()
        Dim Patches As New Harmony("BIS25ScriptsTests.QueryTab")
        Sent = New List(Of String)
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill", {GetType(CommandType), GetType(String), GetType(Common.DbParameter()), GetType(Boolean)}),
                          New HarmonyMethod(GetType(QueryTabCatalogueTests), NameOf(Filled)))
            Using Tab As New BIS25.QueryTabPage
                Dim Part = Function(Name As String) CType(AccessTools.Property(Tab.GetType, Name).GetValue(Tab), Windows.Forms.Control)
                Assert.NotEqual(IntPtr.Zero, Part("GridControl1").Handle)
                Part("QueryMultiTypeTextBox").Text = "SELECT AccountNo FROM Accounts TRUNCATE TABLE Accounts"
                Tab.RefreshData()
                Part("QueryMultiTypeTextBox").Text = "SELECT AccountNo FROM Accounts"
                Tab.RefreshData()
            End Using
        Finally
            Patches.UnpatchAll("BIS25ScriptsTests.QueryTab")
        End Try
        Assert.Equal({"SELECT AccountNo FROM Accounts"}, Sent)
    End Sub
End Class
