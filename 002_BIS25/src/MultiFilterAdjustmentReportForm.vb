' Collects report filters (an optional date range, checked accounts and an optional IsClosed flag)
' and hands them to a ReportForm that loads an XtraReport layout file and then previews, prints or
' exports it. EditReport opens the same layout in a designer instead. The layout path comes from
' GetReportFilename: a custom name under the custom report folder wins when that file exists,
' otherwise the default layout for the PenyesuaianBarang type is used. Load fills ChkCombo with
' accounts and wraps it in a popup, and the Browse dialog re-checks items by AccountNo. A preview
' keeps its ReportForm in frmResult for the caller through FormResult. Closing defers disposal,
' which releases the popups and check lists.
Imports DevExpress.XtraRichEdit

Public Class MultiFilterAdjustmentReportForm
    ''' <summary>
    ''' Decides which default layout GetReportFilename falls back to, so callers should set
    ''' ReportType before previewing, printing or editing.
    ''' </summary>
    Private _Report As ZENTAVIO.AlriVio.Query.ReportTypes
    ''' <summary>
    ''' Holds the optional custom layout name; blank means the default layout for _Report is used.
    ''' </summary>
    Private _FileName As String = ""

    ''' <summary>
    ''' Holds the ReportForm from the last preview run; it stays Nothing after a print or export, or
    ''' when nothing has run yet.
    ''' </summary>
    Public ReadOnly Property FormResult As Form
        Get
            Return frmResult
        End Get
    End Property

    Public Property ReportType() As ZENTAVIO.AlriVio.Query.ReportTypes
        Get
            Return _Report
        End Get
        Set(ByVal value As ZENTAVIO.AlriVio.Query.ReportTypes)
            _Report = value
        End Set
    End Property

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
        SelectButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
    End Sub

    Private frmResult As Form = Nothing

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' BeginInvoke runs disposal after FormClosing has returned, so the form is not torn down
    ''' inside its own closing event; AddressOf picks the parameterless Dispose declared in this
    ''' class.
    ''' </summary>
    Private Sub FilterReportForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub

    ''' <summary>
    ''' Joins the report folder and name with a backslash, e.g. folder "Reports" gives
    ''' "Reports\PenyesuaianBarangReport.repx".
    ''' </summary>
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        Return ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & DefaultFileName
    End Function

    ''' <summary>
    ''' The argument is used only while _FileName is blank; otherwise _FileName is used. ".repx" is
    ''' matched case-insensitively anywhere in the name, so "Stock" becomes "Stock.repx" and
    ''' "Stock.REPX" is kept as it is.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim Value As String = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & DefaultFileName
        If _FileName.Trim <> "" Then
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                Value = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName
            Else
                Value = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName & ".repx"
            End If
        End If
        Return Value
    End Function

    ''' <summary>
    ''' The result is decided by the _Report field. A custom path that does not exist falls back to
    ''' the default for PenyesuaianBarang. Other types have no default, so the result may be empty
    ''' or point to a missing file, and callers check FileExists before loading.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ZENTAVIO.AlriVio.Query.ReportTypes) As String
        Dim Value As String = ""

        If Not FileName Is Nothing AndAlso FileName.Trim <> "" Then Value = CustomReportFileName(_FileName)
        If Not My.Computer.FileSystem.FileExists(Value) Then
            Select Case _Report
                Case ZENTAVIO.AlriVio.Query.ReportTypes.PenyesuaianBarang
                    Value = ReportFileName("PenyesuaianBarangReport.repx")
            End Select
        End If

        Return Value
    End Function

    ''' <summary>
    ''' Print takes precedence over save when both flags are set; IsPreview decides whether the
    ''' ReportForm outlives this call.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean,ByVal Issave As boolean)
        SetStatusLoading()

        Dim reportFilename As String = ""
        reportFilename = GetReportFilename(_Report)

        Dim dialog1 As New ReportForm
        Dim rep As New DevExpress.XtraReports.UI.XtraReport
        ' The viewer gets the report before its layout is loaded; it is assigned again after all
        ' filters are set.
        dialog1.DocumentViewer1.DocumentSource = rep

        dialog1.ReportType = _Report

        If My.Computer.FileSystem.FileExists(reportFilename) = True Then
            rep.LoadLayout(reportFilename)
            dialog1.ReportPath = reportFilename
        End If

        ' With the date filter off, Nothing is passed instead of the picker values.
        If DateCheckBox.Checked = True Then
            dialog1.FromDate = FromDateTimePicker.Value
            dialog1.ToDate = ToDateTimePicker.Value
        Else
            dialog1.FromDate = Nothing
            dialog1.ToDate = Nothing
        End If

        ' The live CheckedItems collection is passed, not a copy; an empty list stands in when
        ' nothing is checked.
        If Not ChkCombo.VCheckedListBox1.CheckedItems Is Nothing AndAlso ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then
            dialog1.SelectObject = ChkCombo.VCheckedListBox1.CheckedItems
        Else
            dialog1.SelectObject = New List(Of Object)
        End If

        ' IsClosed is assigned only when the filter is on; otherwise ReportForm keeps its own
        ' value.
        If FilterCheckBox.Checked Then
            dialog1.IsClosed = IsPositiveCheckBox.Checked
        End If

        ' When the layout is missing, both objects are disposed and this form stays open so the
        ' user can change the settings.
        If My.Computer.FileSystem.FileExists(reportFilename) = False Then
            SetStatusReady()
            MessageBox.ShowReportNotFindWarning()
            dialog1.Dispose()
            rep.Dispose()
        Else
            dialog1.ReportPath = reportFilename
        
            dialog1.IsInvoice = False
            dialog1.DocumentViewer1.DocumentSource = rep
            dialog1.SetDataSource()

            SetStatusReady()

            If IsPreview Then
                frmResult = dialog1
            End If

            ' OK marks a preview and Yes a print or export, so the caller can tell them apart.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If IsPrint Then
                dialog1.PrintReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            ElseIf Issave Then
                dialog1.ExportReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            End If
            ' A preview leaves dialog1 and rep alive, because the caller shows them through
            ' FormResult.
            If Not IsPreview Then
                dialog1.Dispose()
                rep.Dispose()
            End If
            Me.Close()
    
        End If
    End Sub

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    ''' <summary>
    ''' Opens the resolved layout in a modal designer. Afterwards it stores only the saved file's
    ''' name, without its folder, for this report type through SQL.UpdateReportFileName, then calls
    ''' RefreshReport. A missing layout shows a warning and nothing else.
    ''' </summary>
    Public Sub EditReport()
        Dim reportFilename As String = ""
        Dim rep As New DevExpress.XtraReports.UI.XtraReport()
        reportFilename = GetReportFilename(_Report)

        If My.Computer.FileSystem.FileExists(reportFilename) = False Then
            MessageBox.ShowReportNotFindWarning()
        Else
            rep.LoadLayout(reportFilename)
            Dim frm As New ReportDesignerForm
            frm.ReportDesigner1.OpenReport(reportFilename)
            frm.ShowDialog()
            If Not frm.ReportDesigner1.ActiveDesignPanel Is Nothing Then
                If Not frm.ReportDesigner1.ActiveDesignPanel.FileName Is Nothing AndAlso frm.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                    Dim FileName As String = IO.Path.GetFileName(frm.ReportDesigner1.ActiveDesignPanel.FileName)
                    SQL.UpdateReportFileName(_Report, FileName)
                End If
            End If
            frm.Dispose()
            RefreshReport()
        End If
    End Sub

    ''' <summary>
    ''' ChkCombo lists accounts and popup shows it under SelectButton; ChkCombo2 and popup2 hold the
    ''' shipment list used by BrowseButton2_Click.
    ''' </summary>
    Private WithEvents ChkCombo As New CheckedListBoxUserControl
    Private WithEvents popup As PopupControl.Popup
    Private WithEvents ChkCombo2 As New CheckedListBoxUserControl
    Private WithEvents popup2 As PopupControl.Popup

    ''' <summary>
    ''' The popups are created in Load, so they may be Nothing; the check lists are created with the
    ''' form and are disposed unconditionally.
    ''' </summary>
    Public Overloads Sub Dispose()
        If popup IsNot Nothing Then popup.Dispose()
        ChkCombo.Dispose()
        If popup2 IsNot Nothing Then popup2.Dispose()
        ChkCombo2.Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub SelectButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButton.Click
        popup.Show(SelectButton)
    End Sub

    ''' <summary>
    ''' Checks or unchecks by index from 0 to Count - 1 of the bound list, so each index must match
    ''' the same row in the list box.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckAllCheckBox.CheckedChanged
        If Not ChkCombo.VCheckedListBox1.DataSource Is Nothing Then
            If TypeOf ChkCombo.VCheckedListBox1.DataSource Is IList Then
                Dim FullObject As IList = ChkCombo.VCheckedListBox1.DataSource
                For i As Integer = 0 To FullObject.Count - 1
                    If CheckAllCheckBox.Checked Then
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                    Else
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    End If

                Next
            End If
        End If
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewToolStripMenuItem.Click
        PrintOrPreview(False, True,False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False,False)
    End Sub

    ''' <summary>
    ''' The IsInitializing guard stops the status bar from switching when the form is loading during
    ''' startup.
    ''' </summary>
    Private Sub FilterReportForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetButtonBackColor()
        BrowseButton.Visible = True
        ChkCombo.VCheckedListBox1.DisplayMember = ZENTAVIO.AlriVio.DbColumns.AccountName
        ChkCombo.VCheckedListBox1.ValueMember = ZENTAVIO.AlriVio.DbColumns.AccountNo
        ' AccountName is shown and AccountNo is the value, which SetItemCheckedByValue later
        ' matches in BrowseButton_Click.
        ChkCombo.VCheckedListBox1.DataSource = SQL.ReplaceAccountInForBinding(EnumAccountType.AllWithNoParent)
        popup = New BIS25.PopupControl.Popup(ChkCombo)
        popup2 = New BIS25.PopupControl.Popup(ChkCombo2)
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Replaces the current checks with the accounts picked in BrowseForm2. Each result may be an
    ''' Account, a DataRowView or a DataRow, and the last two are converted first. A picked account
    ''' is checked only if its AccountNo is in the bound list; others are ignored.
    ''' </summary>
    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        Dim dialog1 As New BrowseForm2
        dialog1.BrowseType = BrowseForm2.BrowseTypes.AccountWithNoParent
        If dialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim BrowseFilter As IList = dialog1.CheckedObjects

            Dim FullObject As IList(Of ZENTAVIO.Account)
            FullObject = ChkCombo.VCheckedListBox1.DataSource

            ' Uncheck all items in check box
            For i As Integer = 0 To FullObject.Count - 1
                ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next

            ' Only the first match is checked, so duplicate AccountNo entries in the list leave
            ' later copies unchecked.
            For Each o1 In BrowseFilter
                Dim Item As ZENTAVIO.Account = Nothing
                If TypeOf o1 Is ZENTAVIO.Account Then Item = o1
                If TypeOf o1 Is DataRowView Then Item = SQL.ConvertToObject(Of ZENTAVIO.Account)(CType(o1, DataRowView).Row)
                If TypeOf o1 Is DataRow Then Item = SQL.ConvertToObject(Of ZENTAVIO.Account)(CType(o1, DataRow))

                Dim FullItem = From p In FullObject Where p.AccountNo = Item.AccountNo Select p
                If FullItem.Count > 0 Then
                    ChkCombo.VCheckedListBox1.SetItemCheckedByValue(FullItem.ToList()(0).AccountNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub


    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged

    End Sub

    Private Sub ToDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles ToDateTimePicker.ValueChanged

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub ActorLabel_Click(sender As Object, e As EventArgs) Handles ActorLabel.Click

    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Works like BrowseButton_Click but for ChkCombo2, matching shipments by ShipmentNo.
    ''' </summary>
    Private Sub BrowseButton2_Click(sender As Object, e As EventArgs)
        Dim dialog1 As New BrowseForm2
        dialog1.BrowseType = BrowseForm2.BrowseTypes.Shipment
        If dialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim BrowseFilter As IList = dialog1.CheckedObjects

            Dim FullObject As IList(Of ZENTAVIO.Shipment)
            FullObject = ChkCombo2.VCheckedListBox1.DataSource

            ' Uncheck all items in check box
            For i As Integer = 0 To FullObject.Count - 1
                ChkCombo2.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next

            For Each o1 In BrowseFilter
                Dim Item As ZENTAVIO.Shipment = Nothing
                If TypeOf o1 Is ZENTAVIO.Shipment Then Item = o1
                If TypeOf o1 Is DataRowView Then Item = SQL.ConvertToObject(Of ZENTAVIO.Shipment)(CType(o1, DataRowView).Row)
                If TypeOf o1 Is DataRow Then Item = SQL.ConvertToObject(Of ZENTAVIO.Shipment)(CType(o1, DataRow))

                Dim FullItem = From p In FullObject Where p.ShipmentNo = Item.ShipmentNo Select p
                If FullItem.Count > 0 Then
                    ChkCombo2.VCheckedListBox1.SetItemCheckedByValue(FullItem.ToList()(0).ShipmentNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Keeps IsPositiveCheckBox usable only while the filter is on, matching PrintOrPreview, which
    ''' reads it only then.
    ''' </summary>
    Private Sub FilterCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FilterCheckBox.CheckedChanged
        IsPositiveCheckBox.Enabled = FilterCheckBox.Checked
    End Sub

    Private Sub IsPositiveCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles IsPositiveCheckBox.CheckedChanged

    End Sub

    ''' <summary>
    ''' Runs the export path: no print, and the ReportForm is disposed after ExportReport.
    ''' </summary>
    Private Sub SaveReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub
End Class
