' Lays out and delivers dynamic reports for the filter form, and keeps its date range and status
' controls consistent. DynamicReport wraps the report's DataTable in a DataSet, then
' InitDetailsBasedOnXRLabel builds one bordered header label and one bound detail label per
' column. Both rows share the same widths, so the columns line up. For some report numbers the
' date pickers are tied so that the range covers a single day.
Imports ZENTAVIO.AlriVio  
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports IxroRel.Library
Imports BIS.BIS

Partial Public Class FilterReportForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Date"
#Region "Report"

    ''' <summary>
    ''' For each listed report number, picking a From date copies it into To, giving a single-day
    ''' range.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        Select Case _Report.ReportNo
            Case 234, 168, 171, 170, 173, 166, 183, 163, 169, 172, 3, 63
                ToDateTimePicker.Value = FromDateTimePicker.Value
        End Select

    End Sub

    ''' <summary>
    ''' Only report 234 forces To back to From, so its To date cannot be changed on its own.
    ''' </summary>
    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToDateTimePicker.ValueChanged
        Select Case _Report.ReportNo
            Case 234
                ToDateTimePicker.Value = FromDateTimePicker.Value
        End Select
    End Sub

#End Region
#End Region


    ''' <summary>
    ''' Places columns left to right: each label starts where the previous one ended. When
    ''' isCustomPageWidth is set, a column whose caption equals DbColumns.Keterangan is 500 wide and
    ''' every other column is 150.
    ''' </summary>
    Sub InitDetailsBasedOnXRLabel(ByRef rep As XtraReport, isCustomPageWidth As Boolean)
        rep.Landscape = True
        rep.HorizontalContentSplitting = DevExpress.XtraPrinting.HorizontalContentSplitting.Smart
        Dim ds As DataSet = CType(rep.DataSource, DataSet)
        Dim dataColCount As Integer = ds.Tables(0).Columns.Count
        Dim ColMinimumWIDTH As Integer = 150
        If isCustomPageWidth Then
            rep.PaperKind = System.Drawing.Printing.PaperKind.Custom
            ' Fits the page to the columns: the margins, plus 150 for each column but one, plus
            ' 500. For example, margins of 100 and 100 with 5 columns give 200 + 600 + 500 = 1300.
            Dim pageW As Integer = rep.Margins.Left + rep.Margins.Right + ((ColMinimumWIDTH) * (dataColCount - 1)) + 500
            rep.PageWidth = pageW
        End If
        If rep.Bands(BandKind.ReportHeader) Is Nothing Then
            rep.Bands.Add(New ReportHeaderBand())
        End If
        If rep.Bands(BandKind.Detail) Is Nothing Then
            rep.Bands.Add(New DetailBand())
        End If
        If rep.Bands(BandKind.PageFooter) Is Nothing Then
            rep.Bands.Add(New PageFooterBand())
        End If
        If rep.Bands(BandKind.PageHeader) Is Nothing Then
        End If
        rep.Bands(BandKind.ReportHeader).HeightF = 20
        rep.Bands(BandKind.Detail).HeightF = 20
        rep.Bands(BandKind.PageFooter).HeightF = 20

        Dim xPos As Integer = 0

        For col As Integer = 0 To dataColCount - 1
            Dim label As New XRLabel()
            label.CanGrow = False
            label.Location = New Point(xPos, 0)
            label.Text = ds.Tables(0).Columns(col).Caption
            Dim colWidth As Integer = ColMinimumWIDTH
            If isCustomPageWidth Then
                If label.Text = DbColumns.Keterangan Then
                    colWidth = 500
                End If
            End If
            label.Size = New Size(colWidth, 20)
            label.Borders = DevExpress.XtraPrinting.BorderSide.All
            ' Advancing xPos by the width just set keeps the columns edge to edge.
            xPos += CInt(label.WidthF)
            rep.Bands(BandKind.ReportHeader).Controls.Add(label)
        Next

        ' The detail row restarts at zero and repeats the header's width rule, so each value sits
        ' under its caption.
        xPos = 0
        For col As Integer = 0 To dataColCount - 1
            Dim textBox As New XRLabel()
            textBox.CanGrow = False
            textBox.Location = New Point(xPos, 0)
            Dim colWidth As Integer = ColMinimumWIDTH

            If isCustomPageWidth Then
                If ds.Tables(0).Columns(col).Caption = DbColumns.Keterangan Then
                    colWidth = 500
                End If
            End If

            textBox.Size = New Size(colWidth, 20)

            ' Binds to the column by its Caption. This only resolves when the caption matches the
            ' column name, which ADO.NET does by default.
            textBox.DataBindings.Add("Text", Nothing, ds.Tables(0).Columns(col).Caption)
            textBox.OddStyleName = "OddStyle"
            textBox.EvenStyleName = "EvenStyle"
            xPos += CInt(textBox.WidthF)

            rep.Bands(BandKind.Detail).Controls.Add(textBox)
        Next

    End Sub
    ''' <summary>
    ''' Expects crep.DataSource to be a DataTable. It is replaced with a one-table DataSet, whose
    ''' table name becomes DataMember, before the layout is built.
    ''' </summary>
    Private Function DynamicReport(ByRef crep As XtraReport, isCustomPageWidth As Boolean) As XtraReport

        Dim table As DataTable
        table = DirectCast(crep.DataSource, DataTable)

        Dim ds As New DataSet
        ' The table must not already belong to another DataSet, or Add throws.
        ds.Tables.Add(table)
        crep.DataSource = ds
        crep.DataMember = CType(crep.DataSource, DataSet).Tables(0).TableName

        Call InitDetailsBasedOnXRLabel(crep, isCustomPageWidth)
        Return crep
    End Function
    Private Sub SaveReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub

    ''' <summary>
    ''' Both status combo boxes are usable only while CheckBox1 is checked.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.CheckedChanged
        dariStatusMultiColumnComboBox.Enabled = CheckBox1.Checked
        KeStatusMultiColumnComboBox.Enabled = CheckBox1.Checked
    End Sub


End Class
