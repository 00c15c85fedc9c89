' Drives a filter dialog for the delivery-order report: the user picks an optional date range and
' checked customers and shipments, then previews, prints or exports a DevExpress XtraReport loaded
' from a .repx layout. GetReportFilename picks the layout path, and PrintOrPreview passes it and
' the filters to a ReportForm, sets DialogResult and closes. The load handler binds the checked
' lists and creates the popups, so the select buttons depend on it having run. Closing queues this
' class's Dispose, which releases the popups and checked-list controls.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Helper

Public Class MultiFilterDOReportForm
    ''' <summary>
    ''' Chooses the default layout in GetReportFilename; only DOReport has a default file there.
    ''' </summary>
    Private _Report As ReportTypes
    ''' <summary>
    ''' Name of a custom layout in the custom report folder; blank means the default layout is used.
    ''' </summary>
    Private _FileName As String = ""
    ''' <summary>
    ''' Set only by a preview run, so FormResult returns the live ReportForm for the caller to show,
    ''' and Nothing after print, save or a missing layout.
    ''' </summary>
    Private frmResult As Form = Nothing

    Public ReadOnly Property FormResult() As Form
        Get
            Return frmResult
        End Get
    End Property
    Public Property ReportType() As ReportTypes
        Get
            Return _Report
        End Get
        Set(ByVal Value As ReportTypes)
            _Report = Value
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
        SelectButton3.BackColor = MainForm.ThemeColor
        BrowseButton3.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub FilterReportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose is queued with BeginInvoke so it runs after the closing event has finished, not
        ' in the middle of it; MethodInvoker takes no arguments, so it binds to this class's
        ' parameterless Dispose.
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        ' The default name is appended to the report folder with a backslash, e.g. folder Reports
        ' and DOReport.repx give Reports\DOReport.repx.
        Dim Result As String = MySettings.ReportFolder & "\" & DefaultFileName

        Return Result

    End Function

    ''' <summary>
    ''' The argument is used only while _FileName is blank; otherwise _FileName wins. A name
    ''' containing .repx in any case, such as My.REPX, is kept as is, and Custom becomes
    ''' Custom.repx.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim Result As String = MySettings.CustomReportFolder & "\" & DefaultFileName

        If _FileName.Trim <> "" Then
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                Result = MySettings.CustomReportFolder & "\" & FileName
            Else
                Result = MySettings.CustomReportFolder & "\" & FileName & ".repx"
            End If
        End If

        Return Result
    End Function

    ''' <summary>
    ''' The choice is driven by the _Report field. A non-blank custom name is tried first; if no
    ''' file exists there, DOReport falls back to its default layout, while any other report type
    ''' keeps the custom path or an empty string, which makes the callers' existence check fail.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ReportTypes) As String
        Dim Result As String = ""
        'bagian ini untuk modifikasi report jika diperlukan.
        If Not _FileName Is Nothing AndAlso _FileName.Trim <> "" Then
            Result = CustomReportFileName(_FileName)
        End If

        ' An empty Result also fails FileExists, so a blank custom name falls through to the
        ' default.
        If Not My.Computer.FileSystem.FileExists(Result) Then
            Select Case _Report
                Case ReportTypes.DOReport
                    Result = ReportFileName("DOReport.repx")
            End Select
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Exactly one flag is set by each menu handler. Print is checked before save, and only a
    ''' preview keeps the ReportForm alive after this method returns.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, ByVal Issave As Boolean)
        SetStatusLoading()

        Dim Report As ReportForm
        Dim ReportDoc As DevExpress.XtraReports.UI.XtraReport
        Dim ReportFile As String = ""

        ReportFile = GetReportFilename(_Report)

        Report = New ReportForm
        ReportDoc = New DevExpress.XtraReports.UI.XtraReport
        Report.DocumentViewer1.DocumentSource = ReportDoc
        Report.ReportType = _Report
        ' A Nothing date tells ReportForm that no date range was chosen; the picker values are
        ' passed only while the date box is checked.
        Dim NullDate As DateTime? = Nothing
        If My.Computer.FileSystem.FileExists(ReportFile) Then
            ReportDoc.LoadLayout(ReportFile)
            Report.ReportPath = ReportFile
        End If
        If DateCheckBox.Checked Then
            Report.FromDate = FromDateTimePicker.Value
            Report.ToDate = ToDateTimePicker.Value
        Else
            Report.FromDate = NullDate
            Report.ToDate = NullDate
        End If

        ' When nothing is checked, an empty list is passed instead of Nothing. Only the customer
        ' and shipment selections are handed on; the product list is not.
        If ChkCombo.VCheckedListBox1.CheckedItems Is Nothing = False AndAlso ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then
            Report.SelectObject = ChkCombo.VCheckedListBox1.CheckedItems
        Else
            Report.SelectObject = New List(Of Object)
        End If

        If ChkCombo3.VCheckedListBox1.CheckedItems Is Nothing = False AndAlso ChkCombo3.VCheckedListBox1.CheckedItems.Count > 0 Then
            Report.SelectedObject2 = ChkCombo3.VCheckedListBox1.CheckedItems
        Else
            Report.SelectedObject2 = New List(Of Object)
        End If

        'File does not exist
        If My.Computer.FileSystem.FileExists(ReportFile) = False Then
            SetStatusReady()
            ShowReportNotFindWarning()
            Report.Dispose()
            ReportDoc.Dispose()
        Else
            Report.ReportPath = ReportFile
            Report.IsInvoice = False
            Report.DocumentViewer1.DocumentSource = ReportDoc
            Report.SetDataSource()
            SetStatusReady()
            If IsPreview Then
                frmResult = Report
            End If

            ' OK marks a preview and Yes a print or export, so the caller can tell from the result
            ' whether to show FormResult.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If IsPrint Then
                Report.PrintReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            ElseIf Issave Then
                Report.ExportReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            End If
            ' A previewed report is owned by the caller through FormResult, so only the print and
            ' export paths dispose it here.
            If Not IsPreview Then
                Report.Dispose()
                ReportDoc.Dispose()
            End If

            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Enabling the pickers only tracks the checkbox; PrintOrPreview reads the checkbox itself to
    ''' decide whether the dates apply.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    ''' <summary>
    ''' Opens the layout chosen by GetReportFilename in the designer as a modal dialog. After the
    ''' designer closes, if the active panel has a file name, that bare name is stored for this
    ''' report type through SQL.UpdateReportFileName, and RefreshReport runs. A missing layout only
    ''' shows the warning.
    ''' </summary>
    Public Sub EditReport()
        Dim ReportDoc As DevExpress.XtraReports.UI.XtraReport
        Dim ReportFile As String = ""

        ReportDoc = New DevExpress.XtraReports.UI.XtraReport
        ReportFile = GetReportFilename(_Report)

        If Not My.Computer.FileSystem.FileExists(ReportFile) Then
            ShowReportNotFindWarning()
        Else
            ReportDoc.LoadLayout(ReportFile)
            Dim Designer As New ReportDesignerForm
            Designer.ReportDesigner1.OpenReport(ReportFile)
            Designer.ShowDialog()
            If Designer.ReportDesigner1.ActiveDesignPanel IsNot Nothing Then
                If Not Designer.ReportDesigner1.ActiveDesignPanel.FileName Is Nothing AndAlso Designer.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                    ' GetFileName strips the folder, e.g. Reports\DO2.repx is stored as DO2.repx,
                    ' which suits CustomReportFileName joining it to the custom folder later.
                    Dim ReportFileName As String = IO.Path.GetFileName(Designer.ReportDesigner1.ActiveDesignPanel.FileName)
                    SQL.UpdateReportFileName(_Report, ReportFileName)
                End If
            End If
            Designer.Dispose()

            'Refresh Report
            RefreshReport()
        End If
    End Sub
    ''' <summary>
    ''' The lists hold customers, products and shipments in that order. They are built with the
    ''' form, while their popups are only created in the load handler.
    ''' </summary>
    Private WithEvents ChkCombo As New CheckedListBoxUserControl
    Private WithEvents popup As PopupControl.Popup
    Private WithEvents ChkCombo2 As New CheckedListBoxUserControl
    Private WithEvents popup2 As PopupControl.Popup
    Private WithEvents ChkCombo3 As New CheckedListBoxUserControl
    Private WithEvents popup3 As PopupControl.Popup

    ''' <summary>
    ''' Overloads hides Component.Dispose() so the popups and lists are released before the form.
    ''' Each popup is checked for Nothing because it stays unset if the form never loaded.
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

    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        popup.Show(SelectButton)
    End Sub

    ''' <summary>
    ''' Walks the bound list by index and sets every row to the box's state; a data source that is
    ''' not an IList is left untouched.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllCheckBox.CheckedChanged
        If ChkCombo.VCheckedListBox1.DataSource IsNot Nothing Then
            If TypeOf ChkCombo.VCheckedListBox1.DataSource Is IList Then
                Dim _ls As IList = ChkCombo.VCheckedListBox1.DataSource
                For i As Integer = 0 To _ls.Count - 1
                    If CheckAllCheckBox.Checked Then
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                    Else
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    End If
                Next

            End If

        End If
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        PrintOrPreview(False, True, False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False, False)
    End Sub
    Private Sub SaveReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub
    ''' <summary>
    ''' The status bar is touched only when IsInitializing is False.
    ''' </summary>
    Private Sub FilterReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsInitializing = False Then SetStatusLoading()
        SetFormIcon(Me)
        SetButtonBackColor()
        BrowseButton.Visible = True
        BrowseButton3.Visible = True


        ' Display and value members are set before DataSource so the new binding uses the customer
        ' name and number at once.
        ChkCombo.VCheckedListBox1.DisplayMember = DbColumns.CustomerName
        ChkCombo.VCheckedListBox1.ValueMember = DbColumns.CustomerNo

        ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Customer)(Nothing)


        ChkCombo2.VCheckedListBox1.DisplayMember = DbColumns.ProductName
        ChkCombo2.VCheckedListBox1.ValueMember = DbColumns.ProductNo

        ChkCombo2.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)(Nothing)

        ChkCombo3.VCheckedListBox1.DisplayMember = DbColumns.ShipmentName
        ChkCombo3.VCheckedListBox1.ValueMember = DbColumns.ShipmentNo

        ChkCombo3.VCheckedListBox1.DataSource = SQL.SelectTable(Of Shipment)(Nothing)


        ' Each popup wraps its checked-list control; the select buttons show these instances.
        popup = New PopupControl.Popup(ChkCombo)
        popup2 = New PopupControl.Popup(ChkCombo2)
        popup3 = New PopupControl.Popup(ChkCombo3)

        If IsInitializing = False Then SetStatusReady()
    End Sub
    ''' <summary>
    ''' Replaces the customer selection with the rows picked in BrowseForm2: every item is unchecked
    ''' first, then each returned customer is matched to the bound list by CustomerNo and checked.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim _frm As New BrowseForm2
        _frm.BrowseType = BrowseForm2.BrowseTypes.Customer
        If _frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim checkedList As IList = _frm.CheckedObjects
            ' The cast relies on the load handler having bound a Customer list here.
            Dim _ds As IList(Of Customer) = ChkCombo.VCheckedListBox1.DataSource

            For i As Integer = 0 To _ds.Count - 1
                ChkCombo.VCheckedListBox1.SetItemChecked(i, False)
            Next

            ' Browse results may come back as Customer objects, DataRowViews or DataRows; the last
            ' two are converted with SQL.ConvertToObject before matching.
            For Each cust As Object In checkedList
                Dim tmp As Customer = Nothing
                If TypeOf cust Is Customer Then
                    tmp = cust
                ElseIf TypeOf cust Is DataRowView Then
                    tmp = SQL.ConvertToObject(Of Customer)(CType(cust, DataRowView).Row)
                ElseIf TypeOf cust Is DataRow Then
                    tmp = SQL.ConvertToObject(Of Customer)(CType(cust, DataRow))
                End If


                ' A picked customer that is not in the bound list yields no match and is skipped;
                ' otherwise the first match's number is used to check the item by value.
                Dim customer_ As IEnumerable(Of Customer) = From k As Customer In _ds
                                                            Where k.CustomerNo = tmp.CustomerNo
                                                            Select k

                If customer_.Count > 0 Then
                    ChkCombo.VCheckedListBox1.SetItemCheckedByValue(customer_.ToList(0).CustomerNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged

    End Sub

    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToDateTimePicker.ValueChanged

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub ActorLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActorLabel.Click, Actor3.Click

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Products follow the same flow as the customer browse: clear all checks, convert each
    ''' returned item to a Product, then check the first bound product with the same ProductNo.
    ''' </summary>
    Private Sub BrowseButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim _frm As New BrowseForm2
        _frm.BrowseType = BrowseForm2.BrowseTypes.Products
        If _frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim checkedList As IList = _frm.CheckedObjects
            Dim _ds As IList(Of Product) = ChkCombo2.VCheckedListBox1.DataSource

            For i As Integer = 0 To _ds.Count - 1
                ChkCombo2.VCheckedListBox1.SetItemChecked(i, False)
            Next

            For Each prod As Object In checkedList
                Dim tmp As Product = Nothing
                If TypeOf prod Is Product Then
                    tmp = prod
                ElseIf TypeOf prod Is DataRowView Then
                    tmp = SQL.ConvertToObject(Of Product)(CType(prod, DataRowView).Row)
                ElseIf TypeOf prod Is DataRow Then
                    tmp = SQL.ConvertToObject(Of Product)(CType(prod, DataRow))
                End If


                Dim Products_ As IEnumerable(Of Product) = From k As Product In _ds
                                                            Where k.ProductNo = tmp.ProductNo
                                                            Select k

                If Products_.Count > 0 Then
                    ChkCombo2.VCheckedListBox1.SetItemCheckedByValue(Products_.ToList(0).ProductNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Shipments follow the same flow, matched on ShipmentNo against the list bound to ChkCombo3.
    ''' </summary>
    Private Sub BrowseButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton3.Click
        Dim _frm As New BrowseForm2
        _frm.BrowseType = BrowseForm2.BrowseTypes.Shipment
        If _frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim checkedList As IList = _frm.CheckedObjects
            Dim _ds As IList(Of Shipment) = ChkCombo3.VCheckedListBox1.DataSource

            For i As Integer = 0 To _ds.Count - 1
                ChkCombo3.VCheckedListBox1.SetItemChecked(i, False)
            Next

            For Each ship As Object In checkedList
                Dim tmp As Shipment = Nothing
                If TypeOf ship Is Shipment Then
                    tmp = ship
                ElseIf TypeOf ship Is DataRowView Then
                    tmp = SQL.ConvertToObject(Of Shipment)(CType(ship, DataRowView).Row)
                ElseIf TypeOf ship Is DataRow Then
                    tmp = SQL.ConvertToObject(Of Shipment)(CType(ship, DataRow))
                End If


                Dim Products_ As IEnumerable(Of Shipment) = From k As Shipment In _ds
                                                            Where k.ShipmentNo = tmp.ShipmentNo
                                                            Select k

                If Products_.Count > 0 Then
                    ChkCombo3.VCheckedListBox1.SetItemCheckedByValue(Products_.ToList(0).ShipmentNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub
    Private Sub SelectButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton3.Click
        ' popup3 is created in the load handler and is anchored to the button.
        popup3.Show(SelectButton3)
    End Sub

    Private Sub SelectButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Does for the shipment list what CheckAllCheckBox does for customers, setting every bound row
    ''' to this box's state.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If ChkCombo3.VCheckedListBox1.DataSource IsNot Nothing Then
            If TypeOf ChkCombo3.VCheckedListBox1.DataSource Is IList Then
                Dim _ls As IList = ChkCombo3.VCheckedListBox1.DataSource
                For i As Integer = 0 To _ls.Count - 1
                    If CheckBox2.Checked Then
                        ChkCombo3.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                    Else
                        ChkCombo3.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    End If
                Next

            End If

        End If
    End Sub
End Class
