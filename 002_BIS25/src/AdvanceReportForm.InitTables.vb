' Builds a report layout from grid columns at run time and keeps the form's caption in step with
' its mode. InitTables turns each column into a grey header cell and a matching data-bound detail
' cell, then puts the two one-row tables into the report header and detail bands. StatusForm is
' the value passed with StatusFormChanged, and its handler sets the caption. A toolbar button
' passes the form's chart to a shared save routine.
Imports BISFramework.BISFunctionForm
Imports GarvaRia
Imports System.Drawing
Imports DevExpress.XtraCharts
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports BISFramework.BISStandar
Imports DevExpress.XtraGrid.Views.Grid
Partial Public Class AdvanceReportForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region " Deklarasi Variabel "

    Public Enum StatusForm
        Add
        Edit
        View
        None
        Delete
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As AdvanceReportForm.StatusForm)

#End Region

#Region " Deklarasi DataTable "

#End Region

#Region " Form Declaration "

    ''' <summary>
    ''' Returns the summed column width through GrpWidth. An empty column list makes the integer
    ''' division below throw before any table is built.
    ''' </summary>
    Public Sub InitTables(ByVal crep As XtraReport, ByVal columns As List(Of GridColumn), ByRef GrpWidth As Integer)
        Dim iCount As Integer = columns.Count
        Dim a As Integer, totWidth As Integer = crep.PageWidth - (crep.Margins.Left + crep.Margins.Right)
        Dim cWidth As Integer = totWidth \ iCount
        Dim idx As Integer, row As XRTableRow, Ceiling As Single = 0, Floor As Single = 0
        Dim xtable As XRTable = New XRTable, tRow As XRTableRow = New XRTableRow()
        Dim xtable2 As XRTable = New XRTable, tRow2 As XRTableRow = New XRTableRow()
        a = 0
        For idx = 0 To iCount - 1
            ' Header Baris dan cell
            Dim headerCell As XRTableCell = New XRTableCell
            headerCell.CanGrow = True
            headerCell.Text = columns(idx).FieldName.ToString
            Dim cellWidth As Integer = columns(idx).Width
            headerCell.Width = cellWidth
            headerCell.BackColor = Color.Gray
            tRow.Cells.Add(headerCell)
            ' Widths add up in order, so columns of 80 and 120 give 200 for both table widths and
            ' GrpWidth.
            a = a + cellWidth
            ' Read again on every pass, so the value kept is the header row's height after its
            ' last cell, which later sizes the header band.
            Ceiling = tRow.HeightF
            'Detil baris dan cell
            Dim cell As XRTableCell = New XRTableCell
            cell.Width = cellWidth
            cell.CanGrow = True
            Dim formatString As String = ""
            If Not columns(idx).DisplayFormat.FormatString Is Nothing AndAlso Not columns(idx).DisplayFormat.FormatString.Trim = "" Then
                ' A display format such as n2 becomes {0:n2}. With no format, the empty string
                ' binds the raw value.
                formatString = "{0:" & columns(idx).DisplayFormat.FormatString & "}"
            End If
            ' No data source is given here, so the cell binds by field name to the report's own
            ' data.
            cell.DataBindings.Add("Text", Nothing, columns(idx).FieldName, formatString)
            tRow2.Cells.Add(cell)
            Floor = tRow2.HeightF
        Next
        xtable.Rows.Add(tRow)
        xtable.Width = a
        xtable.AnchorVertical = VerticalAnchorStyles.None
        xtable.LocationF = New PointF(10, 0)
        GrpWidth = a
        xtable2.Rows.Add(tRow2)
        xtable2.Width = a
        xtable2.AnchorVertical = VerticalAnchorStyles.None
        xtable2.LocationF = New PointF(10, 0)
        ' Existing bands are cleared rather than replaced, so calling this again swaps the old
        ' tables instead of stacking new ones.
        If crep.Bands.Item(BandKind.ReportHeader) Is Nothing Then
            crep.Bands.Add(New ReportHeaderBand)
        Else
            crep.Bands.Item(BandKind.ReportHeader).Controls.Clear()
        End If
        If crep.Bands.Item(BandKind.Detail) Is Nothing Then
            crep.Bands.Add(New DetailBand)
        Else
            crep.Bands.Item(BandKind.Detail).Controls.Clear()
        End If
        crep.Bands.Item(BandKind.ReportHeader).Controls.Add(xtable)
        crep.Bands.Item(BandKind.ReportHeader).HeightF = Ceiling
        crep.Bands.Item(BandKind.ReportHeader).Borders = BorderSide.All

        crep.Bands.Item(BandKind.Detail).Controls.Add(xtable2)
        crep.Bands.Item(BandKind.Detail).HeightF = Floor
        ' The detail band gets no top border, so each row closes under the line above it.
        crep.Bands.Item(BandKind.Detail).Borders = BorderSide.Left Or BorderSide.Right Or BorderSide.Bottom
    End Sub

#End Region

#Region " Event Handles "

    Private Sub AdvanceReportForm_StatusFormChanged(ByVal sender As System.Object, ByVal e As BIS25.AdvanceReportForm.StatusForm) Handles Me.StatusFormChanged
        ' None and Delete leave the caption as it was.
        If e = StatusForm.Add Then
            Me.Text = "Advance Report [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Advance Report [View]"
        ElseIf e = StatusForm.Edit Then
            Me.Text = "Advance Report[Ubah]"
        End If
    End Sub

#End Region

#Region " Menu & Toolbar "

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ExportChartToolStripButton.Click
        BISGlobalFunction.SaveChart(Me.ChartControl1)
    End Sub

#End Region

End Class
