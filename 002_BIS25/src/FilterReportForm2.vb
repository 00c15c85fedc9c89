' Collects filter input for one report type, finds the .repx layout to use, loads it into an
' XtraReport and hands it to a ReportForm for preview, print or export; it can also open that
' layout in the report designer. The menu handlers call PrintOrPreview with flags, which resolves
' files through GetReportFilename and GetSubReportFilename and then fills the ReportForm's fields.
' ReportType and FileName must be set before the form loads or acts, because Load configures the
' controls per report type and file resolution reads both fields. A previewed ReportForm is kept
' in FormResult; in every other path it is disposed.
Imports ZENTAVIO.AlriVio.Query

Public Class FilterReportForm2
    ''' <summary>
    ''' Drives every Select Case in the form; only TicketHistoryWithDetail and
    ''' LaporanSaldoTiketBelumSelesaiKarakteristik have branches here.
    ''' </summary>
    Private _Report As ReportTypes
    Private _FileName As String = ""
    ''' <summary>
    ''' Assigned only on a successful preview, so it stays Nothing after print, save, cancel or any
    ''' missing-file exit.
    ''' </summary>
    Private frmResult As System.Windows.Forms.Form = Nothing
    Public ReadOnly Property FormResult() As System.Windows.Forms.Form
        Get
            Return frmResult
        End Get
    End Property
    Public Property ReportType() As ReportTypes
        Get
            Return _Report
        End Get
        Set(ByVal value As ReportTypes)
            _Report = value
        End Set
    End Property
    ''' <summary>
    ''' Optional custom layout name, given with or without the .repx extension; a blank value means
    ''' the standard layout is used.
    ''' </summary>
    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property
    Private Sub SetButtonBackColor()
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        BrowseButton2.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Disposing on close means an instance of this dialog cannot be shown again.
    ''' </summary>
    Private Sub FilterReportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Joins the standard report folder and a file name with a backslash, e.g.
    ''' "TicketHistoryWithDetail.repx" gives "&lt;ReportFolder&gt;\TicketHistoryWithDetail.repx".
    ''' </summary>
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        Return ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & DefaultFileName
    End Function
    ''' <summary>
    ''' When _FileName is non-blank it replaces the argument, and ".repx" is appended unless it
    ''' already appears anywhere in the name (case-insensitive text compare): "MyLayout" gives
    ''' "&lt;CustomReportFolder&gt;\MyLayout.repx", while "Mine.REPX" is kept as is. The caller has
    ''' already excluded a Nothing _FileName.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim Result As String = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & DefaultFileName
        If _FileName.Trim <> "" Then
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                Result = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName
            Else
                Result = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName & ".repx"
            End If
        End If
        Return Result
    End Function
    ''' <summary>
    ''' A custom layout wins only if its file exists. With no custom name Result stays "",
    ''' FileExists is False, and the standard layout for the current _Report is used; report types
    ''' without a case return that "" or the missing custom path, which later triggers the not-found
    ''' warning.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ReportTypes) As String
        Dim Result As String = ""
        If _FileName IsNot Nothing AndAlso _FileName.Trim <> "" Then
            Result = CustomReportFileName(_FileName)
        End If
        If Not My.Computer.FileSystem.FileExists(Result) Then
            Select Case _Report
                Case ReportTypes.TicketHistoryWithDetail : Result = ReportFileName("TicketHistoryWithDetail.repx")
            End Select
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Sub-report numbers 1 and 2 map to two fixed layouts in the standard folder; any other number
    ''' or report type returns "".
    ''' </summary>
    Private Function GetSubReportFilename(ByVal ReportNo As ReportTypes, Optional ByVal SubReportNo As Integer = 1) As String
        Dim result As String = ""
        Select Case _Report
            Case ReportTypes.TicketHistoryWithDetail
                If SubReportNo = 1 Then
                    result = ReportFileName("LaporanServiceWorkOrderConfirmation.repx")
                ElseIf SubReportNo = 2 Then
                    result = ReportFileName("LaporanTechnicianFieldReportSubReportVer.repx")
                End If
        End Select
        Return result
    End Function
    ''' <summary>
    ''' DialogResult ends as OK for preview and as Yes for print or save; if both IsPrint and IsSave
    ''' are passed, only printing happens. Every exit path restores the ready status and disposes
    ''' what it created, except the previewed form.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, ByVal IsSave As Boolean)
        SetStatusLoading()
        Dim ReportFileName = ""
        ReportFileName = GetReportFilename(_Report)
        Dim frm As New ReportForm
        Dim rep As New DevExpress.XtraReports.UI.XtraReport
        frm.DocumentViewer1.DocumentSource = rep
        frm.ReportType = _Report
        If My.Computer.FileSystem.FileExists(ReportFileName) Then
            rep.LoadLayout(ReportFileName)
            frm.ReportPath = ReportFileName
        End If
        ' Dates are passed only while the checkbox is ticked; otherwise both are set to Nothing.
        If DateCheckBox.Checked Then
            frm.FromDate = FromDateTimePicker.Value
            frm.ToDate = ToDateTimePicker.Value
        Else
            frm.FromDate = Nothing
            frm.ToDate = Nothing
        End If
        ' An enabled ticket box that is blank aborts silently, without a warning.
        If FilterMultiTypeTextBox.Enabled Then
            If FilterMultiTypeTextBox.Text.Trim = "" Then
                SetStatusReady()
                frm.Dispose()
                rep.Dispose()
                Exit Sub
            End If
            ' The ticket rows matching the typed TicketID become the ReportForm's selection,
            ' wrapped as a List(Of Object).
            Dim o = SQL.SelectTable(Of ZENTAVIO.Ticket)(ZENTAVIO.AlriVio.DbColumns.TicketID, FilterMultiTypeTextBox.Text, "")
            frm.SelectObject = New List(Of Object)(o)
        End If
        ' The layout check comes after the ticket query, so a missing layout is reported only once
        ' a ticket has been entered.
        If My.Computer.FileSystem.FileExists(ReportFileName) = False Then
            SetStatusReady()
            frm.Dispose()
            rep.Dispose()
            ShowReportNotFindWarning()
        Else
            Select Case _Report
                Case ReportTypes.TicketHistoryWithDetail
                    ' Both sub-report files are checked before either is loaded, so a missing
                    ' second file never leaves a partly built ReportForm.
                    Dim SubReportFileName1 As String = GetSubReportFilename(ReportTypes.TicketHistoryWithDetail, 1)
                    If Not My.Computer.FileSystem.FileExists(SubReportFileName1) Then
                        SetStatusReady()
                        frm.Dispose()
                        rep.Dispose()
                        ShowSubReportNotFindWarning()
                        Exit Sub
                    End If
                    Dim SubReportFileName2 As String = GetSubReportFilename(ReportTypes.TicketHistoryWithDetail, 2)
                    If Not My.Computer.FileSystem.FileExists(SubReportFileName2) Then
                        SetStatusReady()
                        frm.Dispose()
                        rep.Dispose()
                        ShowSubReportNotFindWarning()
                        Exit Sub
                    End If
                    Dim crep1 As New DevExpress.XtraReports.UI.XtraReport
                    crep1.LoadLayout(SubReportFileName1)
                    Dim crep2 As New DevExpress.XtraReports.UI.XtraReport
                    crep2.LoadLayout(SubReportFileName2)
                    frm.SubReport1 = crep1
                    frm.SubReport2 = crep2
            End Select
            ' SetDataSource runs last, after the path, the sub-reports and the document source are
            ' set on the ReportForm.
            frm.ReportPath = ReportFileName
            frm.IsInvoice = False
            frm.DocumentViewer1.DocumentSource = rep
            frm.SetDataSource()
            SetStatusReady()
            ' Only the preview path keeps frm undisposed, handing its ownership to whoever reads
            ' FormResult.
            If IsPreview Then frmResult = frm
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If IsPrint Then
                frm.PrintReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            ElseIf IsSave Then
                frm.ExportReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            End If
            If Not IsPreview Then
                frm.Dispose()
                rep.Dispose()
            End If
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The pickers follow the checkbox, matching the rule that dates are sent only when it is
    ''' ticked.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub
    ''' <summary>
    ''' Opens the resolved layout in a modal designer. Afterwards, if the active design panel has a
    ''' file name, only its file-name part is stored for this report type (e.g. "D:\x\Custom.repx"
    ''' stores "Custom.repx") before RefreshReport runs. A missing layout shows a warning instead
    ''' and changes nothing.
    ''' </summary>
    Public Sub EditReport()
        Dim ReportFileName = ""
        Dim rep As New DevExpress.XtraReports.UI.XtraReport
        ReportFileName = GetReportFilename(_Report)
        If Not My.Computer.FileSystem.FileExists(ReportFileName) Then
            ShowReportNotFindWarning()
        Else
            rep.LoadLayout(ReportFileName)
            Dim frm As New ReportDesignerForm
            frm.ReportDesigner1.OpenReport(ReportFileName)
            frm.ShowDialog()
            If Not (frm.ReportDesigner1.ActiveDesignPanel Is Nothing) Then
                If Not (frm.ReportDesigner1.ActiveDesignPanel.FileName Is Nothing) AndAlso frm.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                    Dim newFilename = System.IO.Path.GetFileName(frm.ReportDesigner1.ActiveDesignPanel.FileName)
                    SQL.UpdateReportFileName(_Report, newFilename)
                End If
            End If
            frm.Dispose()
            RefreshReport()
        End If
    End Sub
    Public Overloads Sub Dispose()
        MyBase.Dispose()
    End Sub
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        PrintOrPreview(False, True, False)
    End Sub
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False, False)
    End Sub

    ''' <summary>
    ''' Status calls are skipped while IsInitializing. For TicketHistoryWithDetail the date filter
    ''' is forced off and locked, so PrintOrPreview always passes Nothing dates, and the
    ''' service-work-order browse button is shown.
    ''' </summary>
    Private Sub FilterReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetButtonBackColor()
        Select Case _Report
            Case ReportTypes.TicketHistoryWithDetail
                DateCheckBox.Checked = False
                DateCheckBox.Enabled = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False
                BrowseButton2.Visible = True
                BrowseButton2.Text = "Ambil TIcket Dari SWO"
                ActorLabel.Text = "No Ticket"
                BrowseButton2.AutoSize = True
        End Select
        If Not IsInitializing Then SetStatusReady()
    End Sub
    ''' <summary>
    ''' Fills the ticket box with the chosen ticket's TicketID and keeps the Ticket object in Tag;
    ''' PrintOrPreview reads only the Text.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim frm As New BrowseForm
        Select Case _Report
            Case ReportTypes.TicketHistoryWithDetail
                frm.BrowseType = BrowseForm.BrowseTypes.AllTicket
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If Not (frm.SelectedObject Is Nothing) Then
                        Dim selectedObject As ZENTAVIO.Ticket = CType(frm.SelectedObject, ZENTAVIO.Ticket)
                        FilterMultiTypeTextBox.Text = selectedObject.TicketID
                        FilterMultiTypeTextBox.Tag = selectedObject
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' For this report type, To always mirrors From, giving a single-day range.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        Select Case _Report
            Case ReportTypes.LaporanSaldoTiketBelumSelesaiKarakteristik
                ToDateTimePicker.Value = FromDateTimePicker.Value
        End Select
    End Sub
    ''' <summary>
    ''' Changing To directly is undone at once by copying From back, which keeps the single-day
    ''' range; the nested event sees an equal value and ends there.
    ''' </summary>
    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToDateTimePicker.ValueChanged
        Select Case _Report
            Case ReportTypes.LaporanSaldoTiketBelumSelesaiKarakteristik
                ToDateTimePicker.Value = FromDateTimePicker.Value
        End Select
    End Sub
    ''' <summary>
    ''' Requires DataSource to be a DataSet whose first table supplies the columns. Each column gets
    ''' a 100-wide header label and a bound detail label in the same slot, so 3 columns sit at x =
    ''' 0, 100 and 200. The header x adds up WidthF while the detail x uses nWidth * i; the two
    ''' match as long as a label keeps the 100 width it is given.
    ''' </summary>
    Sub InitDetailsBasedOnXRLabel(ByRef rep As DevExpress.XtraReports.UI.XtraReport)
        rep.Landscape = True
        rep.HorizontalContentSplitting = DevExpress.XtraPrinting.HorizontalContentSplitting.Smart
        Dim ds As System.Data.DataSet = CType(rep.DataSource, System.Data.DataSet)
        Dim nCol As Integer = ds.Tables(0).Columns.Count
        Dim nWidth As Integer = 100
        Dim nColToDisplay As Integer

        ' Missing bands are added first so the HeightF assignments below never index a band that
        ' isn't there.
        If rep.Bands(DevExpress.XtraReports.UI.BandKind.PageHeader) Is Nothing Then
            rep.Bands.Add(New DevExpress.XtraReports.UI.PageHeaderBand)
        End If

        If rep.Bands(DevExpress.XtraReports.UI.BandKind.Detail) Is Nothing Then
            rep.Bands.Add(New DevExpress.XtraReports.UI.DetailBand)
        End If

        If rep.Bands(DevExpress.XtraReports.UI.BandKind.PageFooter) Is Nothing Then
            rep.Bands.Add(New DevExpress.XtraReports.UI.PageFooterBand)
        End If

        If rep.Bands(DevExpress.XtraReports.UI.BandKind.DetailReport) Is Nothing Then
        End If

        'Set the band heights.
        rep.Bands(DevExpress.XtraReports.UI.BandKind.PageHeader).HeightF = 20
        rep.Bands(DevExpress.XtraReports.UI.BandKind.Detail).HeightF = 20
        rep.Bands(DevExpress.XtraReports.UI.BandKind.PageFooter).HeightF = 20

        nColToDisplay = 0
        For i As Integer = 0 To nCol - 1
            Dim label1 As New DevExpress.XtraReports.UI.XRLabel
            label1.CanGrow = False
            label1.Location = New System.Drawing.Point(nColToDisplay, 0)
            label1.Size = New System.Drawing.Size(nWidth, 20)
            label1.Text = ds.Tables(0).Columns(i).Caption
            label1.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom

            ' Shift the next label to the right.
            nColToDisplay += CInt(label1.WidthF)

            rep.Bands(DevExpress.XtraReports.UI.BandKind.PageHeader).Controls.Add(label1)
        Next

        For i As Integer = 0 To nCol - 1
            Dim label1 As New DevExpress.XtraReports.UI.XRLabel
            label1.CanGrow = False
            label1.Location = New System.Drawing.Point(nWidth * i, 0)
            label1.Size = New System.Drawing.Size(nWidth, 20)

            ' Dynamically set the databinding.
            label1.DataBindings.Add("Text", Nothing, ds.Tables(0).Columns(i).Caption)
            ' Add the Odd/Even style.
            label1.OddStyleName = "OddStyle"
            label1.EvenStyleName = "EvenStyle"

            rep.Bands(DevExpress.XtraReports.UI.BandKind.Detail).Controls.Add(label1)

        Next
    End Sub
    ''' <summary>
    ''' Wraps the report's DataTable in a new DataSet and points DataMember at it before the layout
    ''' is built. The table must not already belong to another DataSet, since
    ''' DataTableCollection.Add rejects such a table.
    ''' </summary>
    Private Function DynamicReport(ByRef crep As DevExpress.XtraReports.UI.XtraReport) As DevExpress.XtraReports.UI.XtraReport
        Dim dt As System.Data.DataTable = CType(crep.DataSource, System.Data.DataTable)
        Dim ds As New System.Data.DataSet
        ds.Tables.Add(dt)
        crep.DataSource = ds
        crep.DataMember = CType(crep.DataSource, System.Data.DataSet).Tables(0).TableName
        InitDetailsBasedOnXRLabel(crep)
        Return crep
    End Function

    ''' <summary>
    ''' Finds the ticket through the chosen service work order's TicketNo and shows its TicketID.
    ''' The box is cleared when the order has no ticket number or no ticket matches, and Tag is left
    ''' unchanged.
    ''' </summary>
    Private Sub BrowseButton2_Click(sender As Object, e As EventArgs) Handles BrowseButton2.Click
        Dim frm As New BrowseForm
        Select Case _Report
            Case ReportTypes.TicketHistoryWithDetail
                frm.BrowseType = BrowseForm.BrowseTypes.AllServiceWorkOrder
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If Not (frm.SelectedObject Is Nothing) Then
                        Dim selectedObject As ZENTAVIO.ServiceWorkOrder = CType(frm.SelectedObject, ZENTAVIO.ServiceWorkOrder)
                        If selectedObject.TicketNo IsNot Nothing AndAlso selectedObject.TicketNo.Trim <> "" Then
                            Dim ticket = SQL.SelectObject(Of ZENTAVIO.Ticket)(ZENTAVIO.AlriVio.DbColumns.TicketNo, selectedObject.TicketNo, "")
                            If Not (ticket Is Nothing) Then
                                FilterMultiTypeTextBox.Text = ticket.TicketID
                            Else
                                FilterMultiTypeTextBox.Clear()
                            End If
                        Else
                            FilterMultiTypeTextBox.Clear()
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Save goes through the same path as print, calling ExportReport instead of PrintReport.
    ''' </summary>
    Private Sub SaveReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub
End Class
