''' <summary>
''' Lets the user pick material releases, products and work orders from three popup checked lists,
''' plus an optional date range and a free-text product ID, then passes these filters to a
''' ReportForm built on a DevExpress XtraReport layout file. GetReportFilename finds the layout
''' path: it prefers a custom .repx named by FileName and otherwise falls back to a standard layout
''' chosen by ReportType. Each Browse button replaces the checks in its list with what was picked in
''' BrowseForm2, and the check-all boxes toggle every row. Preview, Print and Save all go through
''' PrintOrPreview, which leaves a preview form in FormResult for the caller to show. EditReport
''' opens the same layout in the designer and records the saved file name, and closing the form
''' schedules the overloaded Dispose so the popups and their lists are released too.
''' </summary>
Public Class MultiFilterMaterialReleaseDetailReportForm
    ''' <summary>
    ''' Picks the fallback layout in GetReportFilename and the record that EditReport updates.
    ''' </summary>
    Private _Report As ZENTAVIO.AlriVio.Query.ReportTypes
    ''' <summary>
    ''' Custom layout name set by the caller; an empty string means only the standard layouts are
    ''' tried.
    ''' </summary>
    Private _FileName As String = ""
    ''' <summary>
    ''' Set only by a preview run; it stays Nothing after print, save or a missing layout, so a
    ''' caller should test it before showing it.
    ''' </summary>
    Private frmResult As Form = Nothing

    Public ReadOnly Property FormResult As Form
        Get
            Return frmResult
        End Get
    End Property

    Public Property ReportType As ZENTAVIO.AlriVio.Query.ReportTypes
        Get
            Return _Report
        End Get
        Set(ByVal value As ZENTAVIO.AlriVio.Query.ReportTypes)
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
    ''' Called once from Load; gives every action button the shared theme color.
    ''' </summary>
    Private Sub SetButtonBackColor()
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SelectButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor

        SelectButton2.BackColor = MainForm.ThemeColor
        BrowseButton2.BackColor = MainForm.ThemeColor

        SelectButton3.BackColor = MainForm.ThemeColor
        BrowseButton3.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Disposal is posted with BeginInvoke so it runs after the closing sequence finishes, not
    ''' while the form is still mid-close. AddressOf Dispose binds to the parameterless overload
    ''' below, so the popups and list controls are released as well.
    ''' </summary>
    Private Sub FilterReportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub
    ''' <summary>
    ''' Builds the path by plain concatenation, so "MaterialReleaseDetailReport.repx" becomes
    ''' ReportFolder\MaterialReleaseDetailReport.repx.
    ''' </summary>
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        Return ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & DefaultFileName
    End Function
    ''' <summary>
    ''' When FileName is set it takes the place of the argument, and ".repx" is appended only if it
    ''' is absent. "MyLayout" gives CustomReportFolder\MyLayout.repx, while "MyLayout.REPX" is kept
    ''' as is because the text comparison ignores case and matches anywhere in the name.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim FileName As String = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & DefaultFileName
        If _FileName.Trim <> "" Then
            If InStr(Me.FileName, ".repx", CompareMethod.Text) > 0 Then
                FileName = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & _FileName
            Else
                FileName = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & _FileName & ".repx"
            End If
        End If
        Return FileName
    End Function
    ''' <summary>
    ''' The fallback layout is chosen by the field _Report.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ZENTAVIO.AlriVio.Query.ReportTypes) As String
        Dim FileName As String = ""
        ' Starts from the custom layout when one is named; with no name the path stays empty, the
        ' existence check below fails and the fallback runs.
        If _FileName IsNot Nothing AndAlso _FileName.Trim <> "" Then
            FileName = CustomReportFileName(_FileName)
        End If
        ' Falls back to a standard layout when the custom file is absent. A report type outside
        ' these three cases leaves the custom path or empty string unchanged, so callers find no
        ' file and show the not-found warning.
        If My.Computer.FileSystem.FileExists(FileName) = False Then
            Select Case _Report
                Case ZENTAVIO.AlriVio.Query.ReportTypes.MaterialReleaseProduct
                    FileName = ReportFileName("MaterialReleaseDetailReport.repx")
                Case ZENTAVIO.AlriVio.Query.ReportTypes.MaterialReleaseProductSN
                    FileName = ReportFileName("MaterialReleaseDetailSNReport.repx")
                Case ZENTAVIO.AlriVio.Query.ReportTypes.MaterialReleaseProductKombinasi
                    FileName = ReportFileName("MaterialReleaseDetailKombinasiReport.repx")
            End Select
        End If
        Return FileName
    End Function


    ''' <summary>
    ''' The three flags pick the output: preview keeps the report form in FormResult, while print
    ''' and save run at once and then dispose it. Every path that reaches the end closes this form.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, ByVal IsSave As Boolean)
        SetStatusLoading()
        Dim FileName As String = ""
        FileName = GetReportFilename(_Report)

        ' The viewer and report are created before the existence check so the filters can be
        ' filled in; the early exit below disposes both.
        Dim Report As New ReportForm
        Dim XtraReport1 As New DevExpress.XtraReports.UI.XtraReport()
        Report.DocumentViewer1.DocumentSource = XtraReport1
        Report.ReportType = _Report
        If My.Computer.FileSystem.FileExists(FileName) Then
            XtraReport1.LoadLayout(FileName)
            Report.ReportPath = FileName
        End If

        ' With the box unchecked the dates are sent as Nothing, so the report gets no date range.
        If DateCheckBox.Checked = True Then
            Report.FromDate = FromDateTimePicker.Value
            Report.ToDate = ToDateTimePicker.Value
        Else
            Report.FromDate = Nothing
            Report.ToDate = Nothing
        End If

        ' An empty selection is replaced with a new empty list, so the report form always receives
        ' a collection and never Nothing.
        If ChkCombo.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then
            Report.SelectObject = ChkCombo.VCheckedListBox1.CheckedItems
        Else
            Report.SelectObject = New List(Of Object)
        End If
        If ChkCombo2.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso ChkCombo2.VCheckedListBox1.CheckedItems.Count > 0 Then
            Report.SelectedObject2 = ChkCombo2.VCheckedListBox1.CheckedItems
        Else
            Report.SelectedObject2 = New List(Of Object)
        End If

        If ChkCombo3.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso ChkCombo3.VCheckedListBox1.CheckedItems.Count > 0 Then
            Report.SelectedObject3 = ChkCombo3.VCheckedListBox1.CheckedItems
        Else
            Report.SelectedObject3 = New List(Of Object)
        End If

        ' The product ID text is passed as typed, including an empty string.
        Report.whereparameter = ProductIDTextBox.Text
        ' This check comes after the filters are filled, so a missing layout still clears the
        ' loading status and frees both objects before leaving.
        If My.Computer.FileSystem.FileExists(FileName) = False Then
            SetStatusReady()
            MessageBox.ShowReportNotFindWarning()
            Report.Dispose()
            XtraReport1.Dispose()
            Exit Sub
        End If
        ' Path and source are set again here because the earlier path assignment happened only
        ' inside the existence test.
        Report.ReportPath = FileName
        Report.IsInvoice = False
        Report.DocumentViewer1.DocumentSource = XtraReport1
        Report.SetDataSource()
        SetStatusReady()
        If IsPreview Then
            frmResult = Report
        End If
        ' OK marks a preview; print and save replace it with Yes, so the caller can tell the two
        ' apart.
        DialogResult = Windows.Forms.DialogResult.OK
        If IsPrint Then
            Report.PrintReport()
            DialogResult = Windows.Forms.DialogResult.Yes
        ElseIf IsSave Then
            Report.ExportReport()
            DialogResult = Windows.Forms.DialogResult.Yes
        End If
        ' A preview report is left alive because FormResult hands it to the caller, who then owns
        ' its disposal.
        If Not IsPreview Then
            Report.Dispose()
            XtraReport1.Dispose()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the pickers usable only while the date filter is on, matching the test in
    ''' PrintOrPreview.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub
    ''' <summary>
    ''' Opens the resolved layout in a modal designer. After the designer closes, the name of the
    ''' file it last had open is stored against the current report type.
    ''' </summary>
    Public Sub EditReport()
        Dim FileName As String = ""
        Dim XtraReport1 As New DevExpress.XtraReports.UI.XtraReport()
        FileName = GetReportFilename(_Report)
        If My.Computer.FileSystem.FileExists(FileName) = False Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If
        XtraReport1.LoadLayout(FileName)
        Dim frm As New ReportDesignerForm
        frm.ReportDesigner1.OpenReport(FileName)
        frm.ShowDialog()
        If frm.ReportDesigner1.ActiveDesignPanel IsNot Nothing Then
            If frm.ReportDesigner1.ActiveDesignPanel.FileName IsNot Nothing AndAlso frm.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                ' Only the bare file name is stored, so a later run finds it through
                ' CustomReportFileName in the custom report folder.
                Dim tmpfilename As String = System.IO.Path.GetFileName(frm.ReportDesigner1.ActiveDesignPanel.FileName)
                SQL.UpdateReportFileName(_Report, tmpfilename)

            End If

        End If

        frm.Dispose()

        ' Runs even when nothing was saved in the designer.
        BISGlobalFunction.RefreshReport()
    End Sub


    ''' <summary>
    ''' Each list control is wrapped by the popup declared after it; the popups are created in Load.
    ''' </summary>
    Private WithEvents ChkCombo As CheckedListBoxUserControl = New CheckedListBoxUserControl
    Private WithEvents popup As PopupControl.Popup


    Private WithEvents ChkCombo2 As CheckedListBoxUserControl = New CheckedListBoxUserControl
    Private WithEvents popup2 As PopupControl.Popup

    Private WithEvents ChkCombo3 As CheckedListBoxUserControl = New CheckedListBoxUserControl
    Private WithEvents popup3 As PopupControl.Popup
    ''' <summary>
    ''' Popups are tested for Nothing because they exist only after Load has run. The list controls
    ''' are created with the form, so they are disposed unconditionally, and base disposal comes
    ''' last.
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
    ''' Items are addressed by index 0 to Count-1, so this relies on the data source order matching
    ''' the list box order. A source that is not an IList is left alone.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckAllCheckBox.CheckedChanged
        If ChkCombo.VCheckedListBox1.DataSource Is Nothing = False Then
            If TypeOf (ChkCombo.VCheckedListBox1.DataSource) Is IList Then
                Dim tmplist As IList = ChkCombo.VCheckedListBox1.DataSource
                Dim i As Integer
                For i = 0 To tmplist.Count - 1

                    If CheckAllCheckBox.Checked = True Then
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                    Else
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        PrintOrPreview(False, True, False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False, False)
    End Sub

    Private Sub SaveReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub

    ''' <summary>
    ''' Status messages are skipped while IsInitializing is set. The member columns are assigned
    ''' before DataSource so each list binds with the right display text and values; ValueMember is
    ''' what SetItemCheckedByValue in the Browse handlers matches against.
    ''' </summary>
    Private Sub FilterReportForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()

        SetFormIcon(Me)
        SetButtonBackColor()
        BrowseButton.Visible = True
        BrowseButton2.Visible = True
        BrowseButton3.Visible = True


        ChkCombo.VCheckedListBox1.DisplayMember = ZENTAVIO.AlriVio.DbColumns.MaterialReleaseTitle
        ChkCombo.VCheckedListBox1.ValueMember = ZENTAVIO.AlriVio.DbColumns.MaterialReleaseNo
        ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ZENTAVIO.MaterialRelease)(Nothing)
        ChkCombo2.VCheckedListBox1.DisplayMember = ZENTAVIO.AlriVio.DbColumns.ProductName
        ChkCombo2.VCheckedListBox1.ValueMember = ZENTAVIO.AlriVio.DbColumns.ProductNo
        ChkCombo2.VCheckedListBox1.DataSource = SQL.SelectTable(Of ZENTAVIO.Product)(Nothing)

        ChkCombo3.VCheckedListBox1.DisplayMember = ZENTAVIO.AlriVio.DbColumns.WorkOrderTitle
        ChkCombo3.VCheckedListBox1.ValueMember = ZENTAVIO.AlriVio.DbColumns.WorkOrderNo
        ChkCombo3.VCheckedListBox1.DataSource = SQL.SelectTable(Of ZENTAVIO.WorkOrder)(Nothing)

        ' The popups wrap the already bound list controls, and the Select buttons show these
        ' instances.
        popup = New PopupControl.Popup(ChkCombo)
        popup2 = New PopupControl.Popup(ChkCombo2)
        popup3 = New PopupControl.Popup(ChkCombo3)
        If Not IsInitializing Then SetStatusReady()

    End Sub

    ''' <summary>
    ''' Replaces the selection rather than adding to it: every row is unchecked first, then each
    ''' picked item is checked. For example, picking releases 5 and 9 leaves only those two rows
    ''' checked.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim Browse As New BrowseForm2
        With Browse
            .BrowseType = BrowseForm2.BrowseTypes.MaterialRelease
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim tmpAllObjects As IList(Of ZENTAVIO.MaterialRelease) = ChkCombo.VCheckedListBox1.DataSource
                Dim tmplist As IList = Browse.CheckedObjects
                Dim i As Integer
                For i = 0 To tmpAllObjects.Count - 1
                    ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                Next

                ' BrowseForm2 may return entities, DataRowView or DataRow items; the last two are
                ' converted so they can be compared by release number.
                For Each o As Object In tmplist
                    Dim chosenRelease As ZENTAVIO.MaterialRelease = Nothing
                    If TypeOf (o) Is ZENTAVIO.MaterialRelease Then
                        chosenRelease = o
                    ElseIf TypeOf (o) Is DataRowView Then
                        chosenRelease = SQL.ConvertToObject(Of ZENTAVIO.MaterialRelease)(CType(o, DataRowView).Row)
                    ElseIf TypeOf (o) Is DataRow Then
                        chosenRelease = SQL.ConvertToObject(Of ZENTAVIO.MaterialRelease)(CType(o, DataRow))
                    End If
                    ' A pick whose number is not in the bound list is ignored, and a duplicate
                    ' just checks the same row again.
                    Dim q = From p In tmpAllObjects Where p.MaterialReleaseNo = chosenRelease.MaterialReleaseNo Select p
                    If q.Count > 0 Then ChkCombo.VCheckedListBox1.SetItemCheckedByValue(q.ToList(0).MaterialReleaseNo, CheckState.Checked)
                Next
            End If
        End With
    End Sub
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged

    End Sub

    Private Sub ToDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles ToDateTimePicker.ValueChanged

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub ActorLabel_Click(sender As Object, e As EventArgs) Handles ActorLabel.Click, Actor2.Click, Actor3.Click, Label6.Click

    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub ProductIDTextBox_TextChanged(sender As Object, e As EventArgs) Handles ProductIDTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Same replace-then-check flow as BrowseButton_Click, applied to the product list and matched
    ''' by product number.
    ''' </summary>
    Private Sub BrowseButton2_Click(sender As Object, e As EventArgs) Handles BrowseButton2.Click
        Dim Browse As New BrowseForm2
        With Browse
            .BrowseType = BrowseForm2.BrowseTypes.Products
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim tmpAllObjects As IList(Of ZENTAVIO.Product) = ChkCombo2.VCheckedListBox1.DataSource
                Dim tmplist As IList = Browse.CheckedObjects
                Dim i As Integer
                For i = 0 To tmpAllObjects.Count - 1
                    ChkCombo2.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                Next

                For Each o As Object In tmplist
                    Dim chosenProduct As ZENTAVIO.Product = Nothing
                    If TypeOf (o) Is ZENTAVIO.Product Then
                        chosenProduct = o
                    ElseIf TypeOf (o) Is DataRowView Then
                        chosenProduct = SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(o, DataRowView).Row)
                    ElseIf TypeOf (o) Is DataRow Then
                        chosenProduct = SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(o, DataRow))
                    End If
                    Dim q = From p In tmpAllObjects Where p.ProductNo = chosenProduct.ProductNo Select p
                    If q.Count > 0 Then ChkCombo2.VCheckedListBox1.SetItemCheckedByValue(q.ToList(0).ProductNo, CheckState.Checked)
                Next

            End If
        End With
    End Sub

    ''' <summary>
    ''' Same flow for work orders, matched by work order number.
    ''' </summary>
    Private Sub BrowseButton3_Click(sender As Object, e As EventArgs) Handles BrowseButton3.Click
        Dim Browse As New BrowseForm2
        With Browse
            .BrowseType = BrowseForm2.BrowseTypes.WorkOrder
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim tmpAllObjects As IList(Of ZENTAVIO.WorkOrder) = ChkCombo3.VCheckedListBox1.DataSource
                Dim tmplist As IList = Browse.CheckedObjects
                Dim i As Integer
                For i = 0 To tmpAllObjects.Count - 1
                    ChkCombo3.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                Next

                For Each o As Object In tmplist
                    Dim chosenWorkOrder As ZENTAVIO.WorkOrder = Nothing
                    If TypeOf (o) Is ZENTAVIO.WorkOrder Then
                        chosenWorkOrder = o
                    ElseIf TypeOf (o) Is DataRowView Then
                        chosenWorkOrder = SQL.ConvertToObject(Of ZENTAVIO.WorkOrder)(CType(o, DataRowView).Row)
                    ElseIf TypeOf (o) Is DataRow Then
                        chosenWorkOrder = SQL.ConvertToObject(Of ZENTAVIO.WorkOrder)(CType(o, DataRow))
                    End If
                    Dim q = From p In tmpAllObjects Where p.WorkOrderNo = chosenWorkOrder.WorkOrderNo Select p
                    If q.Count > 0 Then ChkCombo3.VCheckedListBox1.SetItemCheckedByValue(q.ToList(0).WorkOrderNo, CheckState.Checked)
                Next

            End If
        End With
    End Sub

    Private Sub SelectButton2_Click(sender As Object, e As EventArgs) Handles SelectButton2.Click
        popup2.Show(SelectButton2)
    End Sub

    Private Sub SelectButton3_Click(sender As Object, e As EventArgs) Handles SelectButton3.Click
        popup3.Show(SelectButton3)
    End Sub

    Private Sub SelectButton4_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Check-all for the product list, addressing rows by index as CheckAllCheckBox does.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If ChkCombo2.VCheckedListBox1.DataSource Is Nothing = False Then
            If TypeOf (ChkCombo2.VCheckedListBox1.DataSource) Is IList Then
                Dim tmplist As IList = ChkCombo2.VCheckedListBox1.DataSource
                Dim i As Integer
                For i = 0 To tmplist.Count - 1

                    If CheckBox1.Checked = True Then
                        ChkCombo2.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                    Else
                        ChkCombo2.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Check-all for the work order list, with the same index-based loop.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If ChkCombo3.VCheckedListBox1.DataSource Is Nothing = False Then
            If TypeOf (ChkCombo3.VCheckedListBox1.DataSource) Is IList Then
                Dim tmplist As IList = ChkCombo3.VCheckedListBox1.DataSource
                Dim i As Integer
                For i = 0 To tmplist.Count - 1

                    If CheckBox2.Checked = True Then
                        ChkCombo3.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                    Else
                        ChkCombo3.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    End If
                Next
            End If
        End If
    End Sub
End Class
