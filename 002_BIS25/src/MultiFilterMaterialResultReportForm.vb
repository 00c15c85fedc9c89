' Collects report filters (material results, work orders and an optional date range), loads a
' DevExpress report layout file and hands both to a ReportForm that prints, previews or exports
' the report; it can also open the layout in a designer. The Load handler fills two checked lists
' from SQL.SelectTable and wraps each in a popup. The Select buttons show those popups, the
' CheckAll boxes tick every row, and the Browse buttons replace the ticks with a browse dialog's
' choice. The menu handlers all go through PrintOrPreview, which resolves the layout path with
' GetReportFilename, copies the filters, sets DialogResult and closes the form. Closing posts
' Dispose, and FormResult hands a previewed ReportForm back to the caller.
Imports DevExpress.XtraReports.UI

Public Class MultiFilterMaterialResultReportForm
    ''' <summary>
    ''' GetReportFilename reads this field, and its only default-layout case is
    ''' MaterialResultReport.
    ''' </summary>
    Private _Report As ZENTAVIO.AlriVio.Query.ReportTypes
    Private _FileName As String = ""
    ''' <summary>
    ''' Set only on the preview path, where the ReportForm is left undisposed so the caller can show
    ''' it through FormResult; otherwise it stays Nothing.
    ''' </summary>
    Private frmResult As Form = Nothing
    Public ReadOnly Property FormResult As System.Windows.Forms.Form
        Get
            Return frmResult
        End Get
    End Property
    Public Property ReportType As ZENTAVIO.AlriVio.Query.ReportTypes
        Get
            Return _Report
        End Get
        Set(value As ZENTAVIO.AlriVio.Query.ReportTypes)
            _Report = value
        End Set
    End Property
    Public Property FileName As String
        Get
            Return _FileName
        End Get
        Set(value As String)
            _FileName = value
        End Set
    End Property
    ''' <summary>
    ''' Called from Load so the buttons take MainForm's theme colour before the form is shown.
    ''' </summary>
    Private Sub SetButtonBackColor()
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SelectButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        SelectButton3.BackColor = MainForm.ThemeColor
        BrowseButton3.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Dispose is posted with BeginInvoke so it runs after the closing event has finished rather
    ''' than in the middle of it; the overloaded Dispose below then frees the popups and
    ''' checked-list controls.
    ''' </summary>
    Private Sub FilterReportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub
    ''' <summary>
    ''' Joins ReportFolder, a backslash and the name, e.g. "MaterialResultReport.repx" becomes
    ''' ReportFolder\MaterialResultReport.repx.
    ''' </summary>
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        Return ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & DefaultFileName
    End Function
    ''' <summary>
    ''' The argument is used only while FileName is blank. Otherwise FileName is placed in
    ''' CustomReportFolder and ".repx" is appended unless the text already contains it anywhere,
    ''' compared case-insensitively: "Layout" gives Layout.repx, while "Layout.REPX" is kept as it
    ''' is.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim CustomFileName As String = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & DefaultFileName
        If _FileName.Trim <> "" Then
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                CustomFileName = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName
            Else
                CustomFileName = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName & ".repx"
            End If
        End If
        Return CustomFileName
    End Function
    ''' <summary>
    ''' A custom path is tried first when FileName is set. If that file is missing, the default
    ''' layout for _Report is used. When _Report is not MaterialResultReport, the result is either
    ''' empty or a missing custom path, and both callers treat that as report-not-found.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ZENTAVIO.AlriVio.Query.ReportTypes) As String
        Dim FileName As String = ""
        If Not _FileName Is Nothing AndAlso _FileName.Trim <> "" Then
            FileName = CustomReportFileName(_FileName)
        End If
        ' FileExists is False for the empty string, so a blank FileName always falls through to
        ' the default layout.
        If Not My.Computer.FileSystem.FileExists(FileName) Then
            Select Case _Report
                Case ZENTAVIO.AlriVio.Query.ReportTypes.MaterialResultReport
                    FileName = ReportFileName("MaterialResultReport.repx")
            End Select
        End If
        Return FileName
    End Function
    Private Sub SaveReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub
    ''' <summary>
    ''' Called as (False, True, False) to preview, (True, False, False) to print and (False, False,
    ''' True) to save. The layout is loaded before the filters are copied, and the missing-file
    ''' check comes after them.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, ByVal Issave As Boolean)
        Call SetStatusLoading()
        Dim FileName As String = ""
        FileName = GetReportFilename(_Report)
        Dim fm As New ReportForm
        Dim Report As New DevExpress.XtraReports.UI.XtraReport
        ' The document source is set again once the layout is loaded, so the viewer holds the
        ' report in its final state.
        fm.DocumentViewer1.DocumentSource = Report
        fm.ReportType = _Report
        If My.Computer.FileSystem.FileExists(FileName) Then
            Report.LoadLayout(FileName)
            fm.ReportPath = FileName
        End If
        ' With the date box unticked, both dates are passed as Nothing, so the picker values are
        ' ignored.
        If DateCheckBox.Checked Then
            fm.FromDate = FromDateTimePicker.Value
            fm.ToDate = ToDateTimePicker.Value
        Else
            fm.FromDate = Nothing
            fm.ToDate = Nothing
        End If
        ' An empty tick selection is passed as a new empty List rather than as CheckedItems, so
        ' ReportForm never gets Nothing here.
        If Not ChkCombo.VCheckedListBox1.CheckedItems Is Nothing AndAlso ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then
            fm.SelectObject = ChkCombo.VCheckedListBox1.CheckedItems
        Else
            fm.SelectObject = New List(Of Object)
        End If
        If Not ChkCombo2.VCheckedListBox1.CheckedItems Is Nothing AndAlso ChkCombo2.VCheckedListBox1.CheckedItems.Count > 0 Then
            fm.SelectedObject2 = ChkCombo2.VCheckedListBox1.CheckedItems
        Else
            fm.SelectedObject2 = New List(Of Object)
        End If
        ' On a missing layout, the status is reset before the warning and both the form and the
        ' report are disposed, so nothing leaks and this form stays open.
        If Not My.Computer.FileSystem.FileExists(FileName) Then
            Call SetStatusReady()
            Call ShowReportNotFindWarning()
            fm.Dispose()
            Report.Dispose()
            Exit Sub
        End If
        fm.ReportPath = FileName
        fm.IsInvoice = False
        fm.DocumentViewer1.DocumentSource = Report
        fm.SetDataSource()
        Call SetStatusReady()
        ' On preview the caller takes ownership of fm through FormResult, so it must not be
        ' disposed below.
        If IsPreview Then
            frmResult = fm
        End If
        ' OK means preview; print and save override it with Yes, which lets the caller tell the
        ' outcomes apart.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        If IsPrint = True Then
            fm.PrintReport()
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        ElseIf Issave = True Then
            fm.ExportReport()
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
        ' Print and export have finished by this point, so the viewer and report can be released.
        If Not IsPreview Then
            fm.Dispose()
            Report.Dispose()
        End If
        ' Every path that reaches this line closes the form, which sets off the posted Dispose.
        Me.Close()
    End Sub
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub
    ''' <summary>
    ''' Public entry that opens the resolved layout in a modal designer. Afterwards, if the active
    ''' design panel has a file name, only the bare name is stored for _Report through
    ''' SQL.UpdateReportFileName, and then the global report list is refreshed.
    ''' </summary>
    Public Sub EditReport()
        Dim FileName As String = ""
        Dim Report As New DevExpress.XtraReports.UI.XtraReport
        FileName = GetReportFilename(_Report)
        If Not My.Computer.FileSystem.FileExists(FileName) Then
            Call ShowReportNotFindWarning()
            Exit Sub
        End If
        Report.LoadLayout(FileName)
        Dim fm As New ReportDesignerForm
        fm.ReportDesigner1.OpenReport(FileName)
        fm.ShowDialog()

        If Not fm.ReportDesigner1.ActiveDesignPanel Is Nothing Then
            If Not fm.ReportDesigner1.ActiveDesignPanel.FileName Is Nothing AndAlso fm.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                ' GetFileName drops the folder, e.g. a panel file "...\MyLayout.repx" is stored as
                ' "MyLayout.repx", which CustomReportFileName later places in CustomReportFolder.
                Dim NewFileName As String = System.IO.Path.GetFileName(fm.ReportDesigner1.ActiveDesignPanel.FileName)
                SQL.UpdateReportFileName(_Report, NewFileName)
            End If
        End If
        fm.Dispose()
        Call BISGlobalFunction.RefreshReport()
    End Sub
    ''' <summary>
    ''' ChkCombo holds material results and ChkCombo2 holds work orders; their popups are created in
    ''' Load, not here.
    ''' </summary>
    Dim WithEvents ChkCombo As New CheckedListBoxUserControl
    Dim WithEvents popup As PopupControl.Popup

    Dim WithEvents ChkCombo2 As New CheckedListBoxUserControl
    Dim WithEvents popup2 As PopupControl.Popup

    Dim WithEvents ChkCombo3 As New CheckedListBoxUserControl
    Dim WithEvents popup3 As PopupControl.Popup
    ''' <summary>
    ''' Replaces the base Dispose for this form's own resources. Each popup is checked for Nothing
    ''' because it is created only in Load.
    ''' </summary>
    Public Overloads Sub Dispose()
        If popup IsNot Nothing Then popup.Dispose()
        ChkCombo.Dispose()
        If popup2 IsNot Nothing Then popup2.Dispose()
        ChkCombo2.Dispose()
        If popup3 IsNot Nothing Then popup3.Dispose()
        ChkCombo3.Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub SelectButton_Click(sender As Object, e As EventArgs) Handles SelectButton.Click
        popup.Show(SelectButton)
    End Sub

    ''' <summary>
    ''' Ticks or unticks every row by index up to the data source count; a missing or non-IList data
    ''' source leaves the list untouched.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckAllCheckBox.CheckedChanged

        If (ChkCombo.VCheckedListBox1.DataSource Is Nothing) Then

        ElseIf Not TypeOf ChkCombo.VCheckedListBox1.DataSource Is IList Then

        Else
            Dim listedItems As IList = ChkCombo.VCheckedListBox1.DataSource
            For i As Integer = 0 To listedItems.Count - 1
                If CheckAllCheckBox.Checked Then
                    ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                Else
                    ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                End If

            Next
        End If
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        PrintOrPreview(False, True, False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False, False)
    End Sub

    ''' <summary>
    ''' Status calls are skipped while IsInitializing is True.
    ''' </summary>
    Private Sub FilterReportForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If IsInitializing = False Then
            Call SetStatusLoading()
        End If
        Call GlobalModule.SetFormIcon(Me)
        SetButtonBackColor()

        BrowseButton.Visible = True
        BrowseButton3.Visible = True
        ChkCombo.VCheckedListBox1.DisplayMember = ZENTAVIO.AlriVio.DbColumns.MaterialResultTitle
        ' ValueMember is the key that SetItemCheckedByValue matches in the Browse handlers.
        ChkCombo.VCheckedListBox1.ValueMember = ZENTAVIO.AlriVio.DbColumns.MaterialResultNo
        ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ZENTAVIO.MaterialResult)(Nothing)


        ChkCombo2.VCheckedListBox1.DisplayMember = ZENTAVIO.AlriVio.DbColumns.WorkOrderTitle
        ChkCombo2.VCheckedListBox1.ValueMember = ZENTAVIO.AlriVio.DbColumns.WorkOrderNo
        ChkCombo2.VCheckedListBox1.DataSource = SQL.SelectTable(Of ZENTAVIO.WorkOrder)(Nothing)


        ' The popups wrap the already filled lists, so the Select buttons must not run before
        ' Load.
        popup = New PopupControl.Popup(ChkCombo)
        popup2 = New PopupControl.Popup(ChkCombo2)
        If IsInitializing = False Then
            Call SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Clears every tick, then ticks each dialog choice that is also in the list. A choice may
    ''' arrive as a MaterialResult, a DataRowView or a DataRow; the rows are converted with
    ''' SQL.ConvertToObject. The data source must be an IList(Of MaterialResult) for the cast to
    ''' hold.
    ''' </summary>
    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        Dim frm As New BrowseForm2
        frm.BrowseType = BrowseForm2.BrowseTypes.MaterialResult

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim listedItems As IList(Of ZENTAVIO.MaterialResult) = ChkCombo.VCheckedListBox1.DataSource
            Dim checkedObjects As IList = frm.CheckedObjects
            For i As Integer = 0 To listedItems.Count - 1
                ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next
            For Each obj In checkedObjects

                Dim chosenResult As ZENTAVIO.MaterialResult = Nothing
                If TypeOf obj Is ZENTAVIO.MaterialResult Then
                    chosenResult = obj
                ElseIf TypeOf obj Is DataRowView Then
                    chosenResult = SQL.ConvertToObject(Of ZENTAVIO.MaterialResult)(DirectCast(obj, DataRowView).Row)
                ElseIf TypeOf obj Is DataRow Then
                    chosenResult = SQL.ConvertToObject(Of ZENTAVIO.MaterialResult)(DirectCast(obj, DataRow))

                End If

                ' Matched on MaterialResultNo. Choices absent from the list are skipped, and only
                ' the first match is ticked.
                Dim d = From p In listedItems Where p.MaterialResultNo = chosenResult.MaterialResultNo
                If d.Count > 0 Then
                    ChkCombo.VCheckedListBox1.SetItemCheckedByValue(d.ToList()(0).MaterialResultNo, CheckState.Checked)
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

    Private Sub ActorLabel_Click(sender As Object, e As EventArgs) Handles ActorLabel.Click, Actor3.Click

    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Follows the same clear-then-tick pattern as the material-result browse, with products
    ''' matched on ProductNo against ChkCombo2.
    ''' </summary>
    Private Sub BrowseButton2_Click(sender As Object, e As EventArgs)
        Dim frm As New BrowseForm2
        frm.BrowseType = BrowseForm2.BrowseTypes.Products

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim listedItems As IList(Of ZENTAVIO.Product) = ChkCombo2.VCheckedListBox1.DataSource
            Dim checkedObjects As IList = frm.CheckedObjects
            For i As Integer = 0 To listedItems.Count - 1
                ChkCombo2.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next
            For Each obj In checkedObjects

                Dim chosenProduct As ZENTAVIO.Product = Nothing
                If TypeOf obj Is ZENTAVIO.Product Then
                    chosenProduct = obj
                ElseIf TypeOf obj Is DataRowView Then
                    chosenProduct = SQL.ConvertToObject(Of ZENTAVIO.Product)(DirectCast(obj, DataRowView).Row)
                ElseIf TypeOf obj Is DataRow Then
                    chosenProduct = SQL.ConvertToObject(Of ZENTAVIO.Product)(DirectCast(obj, DataRow))

                End If

                Dim d = From p In listedItems Where p.ProductNo = chosenProduct.ProductNo
                If d.Count > 0 Then
                    ChkCombo2.VCheckedListBox1.SetItemCheckedByValue(d.ToList()(0).ProductNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same clear-then-tick pattern for work orders on ChkCombo2, matched on WorkOrderNo.
    ''' </summary>
    Private Sub BrowseButton3_Click(sender As Object, e As EventArgs) Handles BrowseButton3.Click
        Dim frm As New BrowseForm2
        frm.BrowseType = BrowseForm2.BrowseTypes.WorkOrder

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim listedItems As IList(Of ZENTAVIO.WorkOrder) = ChkCombo2.VCheckedListBox1.DataSource
            Dim checkedObjects As IList = frm.CheckedObjects
            For i As Integer = 0 To listedItems.Count - 1
                ChkCombo2.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next
            For Each obj In checkedObjects

                Dim chosenWorkOrder As ZENTAVIO.WorkOrder = Nothing
                If TypeOf obj Is ZENTAVIO.WorkOrder Then
                    chosenWorkOrder = obj
                ElseIf TypeOf obj Is DataRowView Then
                    chosenWorkOrder = SQL.ConvertToObject(Of ZENTAVIO.WorkOrder)(DirectCast(obj, DataRowView).Row)
                ElseIf TypeOf obj Is DataRow Then
                    chosenWorkOrder = SQL.ConvertToObject(Of ZENTAVIO.WorkOrder)(DirectCast(obj, DataRow))

                End If

                Dim d = From p In listedItems Where p.WorkOrderNo = chosenWorkOrder.WorkOrderNo
                If d.Count > 0 Then
                    ChkCombo2.VCheckedListBox1.SetItemCheckedByValue(d.ToList()(0).WorkOrderNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows the work-order popup (popup2) anchored to SelectButton3.
    ''' </summary>
    Private Sub SelectButton3_Click(sender As Object, e As EventArgs) Handles SelectButton3.Click
        popup2.Show(SelectButton3)
    End Sub

    Private Sub SelectButton4_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Does for the work-order list what CheckAllCheckBox does for material results, with the same
    ''' no-op on a missing or non-IList source.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If (ChkCombo2.VCheckedListBox1.DataSource Is Nothing) Then

        ElseIf Not TypeOf ChkCombo2.VCheckedListBox1.DataSource Is IList Then

        Else
            Dim listedItems As IList = ChkCombo2.VCheckedListBox1.DataSource
            For i As Integer = 0 To listedItems.Count - 1
                If CheckBox2.Checked Then
                    ChkCombo2.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                Else
                    ChkCombo2.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                End If

            Next
        End If
    End Sub
End Class
