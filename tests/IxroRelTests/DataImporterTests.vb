Imports System.IO
Imports IxroRel.Data
Imports Xunit

''' <summary>
''' The importer reads Excel and DBF files through Windows OLE DB providers (ACE, VFPOLEDB), which
''' no Linux machine has, and Mono's OleDb connection even throws from its finalizer; here only the
''' format that Import does not read can run.
''' </summary>
Public Class DataImporterTests

    <Fact>
    Public Sub GivesNothingForAFormatItDoesNotRead()
        Dim file = Path.Combine(Path.GetTempPath(), "ixro-" & Guid.NewGuid().ToString("N") & ".csv")
        IO.File.WriteAllText(file, "Name,Qty" & vbCrLf & "Bolt,7")
        Dim importer As New DataImporter With {.FileName = file, .ImportType = DataImporter.Format.CSV}
        Assert.Null(importer.Import())
    End Sub
End Class
