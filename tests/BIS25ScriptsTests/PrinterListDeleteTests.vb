Imports System.IO
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>Deleting printers from their list (Query.MultiDeletePrinter, which runs MultiDeletePrinterWithSP of CreateSPScript.sql,
''' parsed).</summary>
Public Class PrinterListDeleteTests
    ''' <summary>Before it deletes, the procedure reads the categories' PrinterNo, puts DeletePrinter's message in @ErrorText and
    ''' can return, so a list holding a printer that categories point at is refused whole, as DeletePrinter refuses it.</summary>
    <Fact>
    Public Sub APrinterThatCategoriesPointAtIsRefusedAsTheSingleDeleteRefusesIt()
        Dim errors As New List(Of String)
        Dim script = QueryNames.Parse(File.ReadAllText(Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "CreateSPScript.sql")), errors)
        Dim procedure = script.Batches.SelectMany(Function(b) b.Statements).OfType(Of CreateProcedureStatement).Single(Function(p) p.ProcedureReference.Name.BaseIdentifier.Value = "MultiDeletePrinterWithSP")
        Dim before As New ScriptsTests.Collector
        For Each statement In procedure.StatementList.Statements.OfType(Of BeginEndBlockStatement).Single.StatementList.Statements.TakeWhile(Function(s) Not TypeOf s Is DeleteStatement)
            statement.Accept(before)
        Next
        Assert.Contains("Categories", before.Fragments.OfType(Of NamedTableReference).Select(Function(t) t.SchemaObject.BaseIdentifier.Value))
        Assert.Contains(before.Fragments.OfType(Of ColumnReferenceExpression), Function(c) c.MultiPartIdentifier.Identifiers.Last.Value = "PrinterNo")
        Assert.Contains(" tidak bisa dihapus karena Terdapat di Category ", before.Fragments.OfType(Of StringLiteral).Select(Function(s) s.Value))
        Assert.Contains(before.Fragments.OfType(Of VariableReference), Function(v) v.Name = "@ErrorText")
        Assert.NotEmpty(before.Fragments.OfType(Of ReturnStatement))
    End Sub
End Class
