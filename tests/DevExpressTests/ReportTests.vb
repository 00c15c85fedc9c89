' The stand-in's part-3 rules that the suite's reports rest on: a report's rows come out through
' its detail band's bindings and filter, a saved report layout loads back, a pivot grid's saved
' fields restore onto a grid, and a rich-edit document gives back the HTML it was given.
Imports System.IO
Imports DevExpress.Utils
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit
Imports Xunit

Public Class ReportTests
    Private Shared Function Sales() As DataTable
        Dim t As New DataTable("Sales")
        t.Columns.Add("Name", GetType(String))
        t.Columns.Add("Total", GetType(Decimal))
        t.Rows.Add("Ana, Ltd", 1234.5D)
        t.Rows.Add("Budi", 10D)
        t.Rows.Add("Citra", 99.75D)
        Return t
    End Function

    ''' <summary>A report built as the advance report builds one from a grid: a header row of
    ''' captions and a detail row of cells bound by field name with the grid's format.</summary>
    Private Shared Function GridReport() As XtraReport
        Dim rep As New XtraReport With {.DataSource = Sales(), .FilterString = "Total > 50"}
        Dim header As New XRTableRow, detail As New XRTableRow
        For Each f In {"Name", "Total"}
            header.Cells.Add(New XRTableCell With {.Text = f})
            Dim cell As New XRTableCell
            cell.DataBindings.Add("Text", Nothing, f, If(f = "Total", "{0:N2}", ""))
            detail.Cells.Add(cell)
        Next
        Dim headTable As New XRTable, rowTable As New XRTable
        headTable.Rows.Add(header) : rowTable.Rows.Add(detail)
        rep.Bands.Add(New ReportHeaderBand)
        rep.Bands.Add(New DetailBand)
        rep.Bands(BandKind.ReportHeader).Controls.Add(headTable)
        rep.Bands(BandKind.Detail).Controls.Add(rowTable)
        rep.Bands(BandKind.Detail).Borders = BorderSide.Left Or BorderSide.Right
        Return rep
    End Function

    <Fact>
    Public Sub ReportExportsTheFilteredRowsThroughItsBindings()
        Dim path = IO.Path.GetTempFileName()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
            GridReport().ExportToCsv(path)
            Assert.Equal({"Name,Total", """Ana, Ltd"",""1,234.50""", "Citra,99.75"}, File.ReadAllLines(path))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ReportWithoutBindingsPrintsEveryColumnUnderItsHeaderText()
        Dim rep As New XtraReport With {.DataSource = Sales()}
        rep.Bands.Add(New PageHeaderBand)
        rep.Bands(BandKind.PageHeader).Controls.Add(New XRLabel With {.Text = "Sales report"})
        Dim lines = rep.ToText().TrimEnd().Split({Environment.NewLine}, StringSplitOptions.None)
        Assert.Equal({"Sales report", "Ana, Ltd" & vbTab & "1234.5", "Budi" & vbTab & "10", "Citra" & vbTab & "99.75"}, lines)
    End Sub

    <Fact>
    Public Sub SavedLayoutLoadsBackWithItsBandsBindingsAndFilter()
        Dim path = IO.Path.GetTempFileName()
        Try
            Dim original = GridReport()
            original.Landscape = True
            original.SaveLayoutToXml(path)
            Dim loaded As New XtraReport With {.DataSource = Sales()}
            loaded.LoadLayoutFromXml(path)
            Assert.True(loaded.Landscape)
            Assert.Equal(BorderSide.Left Or BorderSide.Right, loaded.Bands(BandKind.Detail).Borders)
            Assert.Equal(original.ToCsv(), loaded.ToCsv())
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub LayoutNotWrittenByTheStandInLeavesTheReportAsItWas()
        Dim rep = GridReport()
        Dim before = rep.ToCsv()
        rep.LoadLayout(New MemoryStream(Text.Encoding.UTF8.GetBytes("<XtraReportsLayoutSerializer />")))
        Assert.Equal(before, rep.ToCsv())
    End Sub

    <Fact>
    Public Sub PivotLayoutRestoresSavedFieldsAndKeepsFieldsAddedSince()
        Using saved As New PivotGridControl With {.DataSource = Sales()}
            saved.RetrieveFields(PivotArea.FilterArea, False)
            saved.Fields("Total").Area = PivotArea.DataArea
            saved.Fields("Total").Visible = True
            saved.Fields("Total").Caption = "Jumlah"
            saved.Fields.Add(New PivotGridField("Bonus", PivotArea.DataArea) With {.Name = "field_Bonus", .UnboundType = DevExpress.Data.UnboundColumnType.Decimal, .UnboundExpression = "[Total] * 2"})
            Using ms As New MemoryStream
                saved.SaveLayoutToStream(ms)
                Dim table = Sales()
                table.Columns.Add("Branch", GetType(String))
                Using restored As New PivotGridControl With {.DataSource = table}
                    restored.OptionsLayout.Columns.AddNewColumns = True
                    restored.OptionsLayout.Columns.RemoveOldColumns = False
                    restored.RetrieveFields(PivotArea.FilterArea, False)
                    ms.Position = 0
                    restored.RestoreLayoutFromStream(ms, OptionsLayoutBase.FullLayout)
                    Assert.Equal("Jumlah", restored.Fields("Total").Caption)
                    Assert.Equal(GetType(Decimal), restored.Fields("Total").DataType)
                    Assert.Equal({"Total", "Bonus"}, restored.GetFieldsByArea(PivotArea.DataArea).Select(Function(f) f.FieldName))
                    Assert.Equal("[Total] * 2", restored.Fields("Bonus").UnboundExpression)
                    Assert.NotNull(restored.Fields("Branch"))
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RichEditGivesBackItsHtmlUntilTheTextChanges()
        Using box As New RichEditControl
            Dim html = "<html><body><p>Halo <b>semua</b></p><p>a &amp; b</p></body></html>"
            box.HtmlText = html
            Assert.Equal("Halo semua" & vbLf & "a & b", box.Text.Replace(vbCrLf, vbLf))
            Assert.Equal(html, box.HtmlText)
            box.Document.InsertText(box.Document.Range.End, "!")
            Assert.Equal("<html><body><p>Halo semua</p><p>a &amp; b!</p></body></html>", box.HtmlText)
        End Using
    End Sub
End Class
