Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>BIS25's procedures held, as parsed, to the rules of the Query methods beside them.</summary>
Public Class ProceduresTests
    Private Class Collector
        Inherits TSqlFragmentVisitor
        Public ReadOnly Fragments As New List(Of TSqlFragment)
        Public Overloads Overrides Sub Visit(fragment As TSqlFragment)
            Fragments.Add(fragment)
        End Sub
    End Class

    ''' <summary>
    ''' A list delete refuses what its single delete refuses: each table the single delete's checks (from the method's
    ''' start to Until) count or sum is read by the procedure before its first DELETE, and the procedure can return there.
    ''' </summary>
    <Theory>
    <InlineData("Query.230.vb", "Function DeleteSalesWithSP(ByVal EditedSales As Sales", "CheckDeleteAuthorization", "MultiDeleteSales")>
    <InlineData("Query.231.vb", "Function DeletePurchaseWithSP(EditedPI As Purchase", "Dim _DB", "MultiDeletePurchase")>
    <InlineData("Query.129.vb", "Function DeleteRole(", "CheckDeleteAuthorization", "DeleteRoleWithSP")>
    Public Sub ListDeleteChecksWhatTheSingleDeleteChecksBeforeItDeletes(file As String, method As String, [until] As String, procedure As String)
        Dim source = IO.File.ReadAllText(Path.Combine(Mappings.Root, "001_ZENTAVIO", "src", "AlriVio", file))
        Dim start = source.IndexOf(method)
        Dim checks = source.Substring(start, source.IndexOf([until], start) - start)
        Dim counted = Regex.Matches(checks, "SelectRecord\(""\w+"", DbTable\.(\w+)").Cast(Of Match).
            Select(Function(m) CStr(GetType(ZENTAVIO.AlriVio.DbTable).GetField(m.Groups(1).Value).GetValue(Nothing))).ToList
        Assert.NotEmpty(counted)

        Dim errors As New List(Of String)
        Dim script = QueryNames.Parse(IO.File.ReadAllText(Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "CreateSPScript.sql")), errors)
        Dim body = script.Batches.SelectMany(Function(b) b.Statements).OfType(Of CreateProcedureStatement).
            Single(Function(p) p.ProcedureReference.Name.BaseIdentifier.Value = procedure)
        Dim before As New Collector
        For Each statement In body.StatementList.Statements.TakeWhile(Function(s) Not TypeOf s Is DeleteStatement)
            statement.Accept(before)
        Next
        Dim read = before.Fragments.OfType(Of NamedTableReference).Select(Function(t) t.SchemaObject.BaseIdentifier.Value).ToList
        For Each table In counted
            Assert.True(read.Contains(table, StringComparer.OrdinalIgnoreCase), $"{procedure} deletes before it reads {table}")
        Next
        Assert.NotEmpty(before.Fragments.OfType(Of ReturnStatement))
    End Sub
End Class
