' Collects report filters (an optional date range, checked customers, products and shipments, and
' a free-text value), picks the .repx layout to use, and hands all of it to a ReportForm for
' preview, print or export. Load binds each of the three checked lists to a full SQL table and
' wraps it in a popup that its Select button opens, while the Browse buttons and check-all boxes
' change which items are checked. PrintOrPreview reads that state when a menu item is chosen; on
' preview it keeps the ReportForm in FormResult for the caller, otherwise it disposes it.
' EditReport opens the resolved layout in a designer and stores the saved file name. Closing the
' form queues a Dispose call that also frees the popups and list controls.
Imports DevExpress.XtraEditors

Public Class MultiFilterDODetailReportForm
    Inherits XtraForm

    ''' <summary>
    ''' Picks the built-in fallback layout in GetReportFilename and is passed on to the ReportForm
    ''' as its ReportType.
    ''' </summary>
    Private _Report As ZENTAVIO.AlriVio.Query.ReportTypes
    ''' <summary>
    ''' Custom layout name, with or without the .repx extension; blank means the default layout for
    ''' _Report is used.
    ''' </summary>
    Private _FileName As String = ""
    ''' <summary>
    ''' Set only on a successful preview; stays Nothing after a print, an export or a missing
    ''' layout.
    ''' </summary>
    Private frmResult As Form = Nothing
    ''' <summary>
    ''' Read by the caller after this dialog closes; a preview ReportForm is not disposed here, so
    ''' the caller takes ownership of it.
    ''' </summary>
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
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

    ''' <summary>
    ''' Gives every Select, Browse, Close and split button the shared MainForm.ThemeColor.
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

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub FilterReportForm_FormClosing(sender As Object, e As FormClosingEventArgs) _
        Handles Me.FormClosing
        ' BeginInvoke defers Dispose until the current close message has been handled, so the form
        ' is not disposed while its own FormClosing handler is still running.
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub

#Region "Preview and Print"

    ''' <summary>
    ''' Only joins the settings folder and name with a backslash; it does not check that the file
    ''' exists.
    ''' </summary>
    Private Function ReportFileName(ByVal DefaultFileName As String) As String

        Return ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & DefaultFileName
    End Function

    ''' <summary>
    ''' DefaultFileName is used only when _FileName is blank. Example: FileName "MyDO" gives
    ''' CustomReportFolder\MyDO.repx, while "MyDO.REPX" is kept as is because the InStr match with
    ''' CompareMethod.Text ignores case.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String

        Dim ReportPath As String = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & DefaultFileName

        If _FileName.Trim() <> "" Then
            ' Matches ".repx" anywhere in the name, not only at the end, so a name containing it
            ' is never given a second extension.
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                ReportPath = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName
            Else
                ReportPath = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName & ".repx"
            End If
        End If

        Return ReportPath
    End Function

    ''' <summary>
    ''' Tries the custom layout first and falls back to the built-in file for _Report when the
    ''' custom path is blank or missing; for a report type not listed below the result stays the
    ''' missing custom path or "", which the callers then report as not found.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ZENTAVIO.AlriVio.Query.ReportTypes) As String

        Dim ReportPath As String = ""

        If _FileName IsNot Nothing AndAlso _FileName.Trim() <> "" Then
            ReportPath = CustomReportFileName(_FileName)
        End If

        ' FileExists is False for an empty path, so a blank custom name also takes the fallback.
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then

            Select Case _Report

                Case ZENTAVIO.AlriVio.Query.ReportTypes.DetailDOReport
                    ReportPath = ReportFileName("DetailDOReport.repx")
                Case ZENTAVIO.AlriVio.Query.ReportTypes.DODetailSN
                    ReportPath = ReportFileName("DODetailSN.repx")
                Case ZENTAVIO.AlriVio.Query.ReportTypes.DetailDOKombinasiReport
                    ReportPath = ReportFileName("DetailDOKombinasiReport.repx")

            End Select

        End If

        Return ReportPath
    End Function



    ''' <summary>
    ''' Each menu handler passes exactly one true flag: print, preview or save. Preview leaves the
    ''' ReportForm alive; the other two use it and then dispose it.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean,
                               ByVal IsPreview As Boolean,
                               ByVal IsSave As Boolean)
        ' Paired with SetStatusReady on both exit paths below, the early missing-layout return and
        ' the normal end.
        SetStatusLoading()

        Dim ReportPath As String = ""
        ReportPath = Me.GetReportFilename(_Report)

        Dim Report As New ReportForm
        Dim XtraReport1 As New DevExpress.XtraReports.UI.XtraReport
        ' The viewer is pointed at the empty report before any layout is loaded; it is assigned
        ' again once loading has succeeded.
        Report.DocumentViewer1.DocumentSource = XtraReport1

        Report.ReportType = _Report

        ' The layout is loaded only if the file is there; a missing file is handled after the
        ' filters are copied.
        If My.Computer.FileSystem.FileExists(ReportPath) Then
            XtraReport1.LoadLayout(ReportPath)
            Report.ReportPath = ReportPath
        End If

        ' With the date box unchecked both dates are set to Nothing, which for a Date is its
        ' default value rather than a null.
        If Me.DateCheckBox.Checked Then
            Report.FromDate = Me.FromDateTimePicker.Value
            Report.ToDate = Me.ToDateTimePicker.Value
        Else
            Report.FromDate = Nothing
            Report.ToDate = Nothing
        End If

        ' Each checked list passes its live CheckedItems collection, or an empty List when nothing
        ' is checked, so ReportForm never receives Nothing for any of the three selections.
        If ChkCombo.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso
            ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then

            Report.SelectObject = ChkCombo.VCheckedListBox1.CheckedItems
        Else
            Report.SelectObject = New List(Of Object)

        End If

        If ChkCombo2.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso
            ChkCombo2.VCheckedListBox1.CheckedItems.Count > 0 Then

            Report.SelectedObject2 = ChkCombo2.VCheckedListBox1.CheckedItems
        Else
            Report.SelectedObject2 = New List(Of Object)

        End If

        If ChkCombo3.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso
            ChkCombo3.VCheckedListBox1.CheckedItems.Count > 0 Then

            Report.SelectedObject3 = ChkCombo3.VCheckedListBox1.CheckedItems
        Else
            Report.SelectedObject3 = New List(Of Object)

        End If

        ' The text box value is passed through unchanged, with no trimming or validation.
        Report.whereparameter = ProductIDTextBox.Text

        ' On a missing layout both report objects are freed and the dialog stays open, with
        ' DialogResult and frmResult left untouched.
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            SetStatusReady()
            MessageBox.ShowReportNotFindWarning()
            Report.Dispose()
            XtraReport1.Dispose()
            Exit Sub
        End If

        Report.ReportPath = ReportPath

        Report.IsInvoice = False
        Report.DocumentViewer1.DocumentSource = XtraReport1
        ' Runs only after the dates, selections, where value and ReportPath have all been
        ' assigned.
        Report.SetDataSource()

        SetStatusReady()

        If IsPreview Then
            frmResult = Report
        End If

        ' OK marks a preview; print and export change it to Yes, so the caller can tell the two
        ' outcomes apart.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        If IsPrint Then
            Report.PrintReport()
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        ElseIf IsSave Then
            Report.ExportReport()
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If

        ' A preview keeps Report and XtraReport1 alive for FormResult; in the other cases they are
        ' no longer needed once printing or exporting is done.
        If Not IsPreview Then
            Report.Dispose()
            XtraReport1.Dispose()
        End If

        Me.Close()
    End Sub

#End Region

#Region "Filters"

    ''' <summary>
    ''' The pickers are editable only while the date filter is on, which matches PrintOrPreview
    ''' ignoring them when it is off.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles DateCheckBox.CheckedChanged

        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    ''' <summary>
    ''' Shows the designer modally on the resolved layout. After it closes, only the bare file name
    ''' of the active panel's file is stored for _Report through SQL.UpdateReportFileName, and then
    ''' the report list is refreshed.
    ''' </summary>
    Public Sub EditReport()
        Dim ReportPath As String = ""
        Dim XtraReport1 As New DevExpress.XtraReports.UI.XtraReport
        ReportPath = Me.GetReportFilename(_Report)

        ' Unlike PrintOrPreview, a missing layout here simply shows the warning and returns.
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        XtraReport1.LoadLayout(ReportPath)

        Dim RepDsg As New ReportDesignerForm
        RepDsg.ReportDesigner1.OpenReport(ReportPath)
        RepDsg.ShowDialog()

        If RepDsg.ReportDesigner1.ActiveDesignPanel IsNot Nothing Then
            If RepDsg.ReportDesigner1.ActiveDesignPanel.FileName IsNot Nothing AndAlso
                RepDsg.ReportDesigner1.ActiveDesignPanel.FileName.Trim() <> "" Then
                ' The directory is removed, so "...\Custom\MyDO.repx" is stored as "MyDO.repx";
                ' CustomReportFileName later puts the custom folder back in front of it.
                Dim sFileName As String = IO.Path.GetFileName(RepDsg.ReportDesigner1.ActiveDesignPanel.FileName)
                SQL.UpdateReportFileName(_Report, sFileName)
            End If
        End If

        RepDsg.Dispose()
        BISGlobalFunction.RefreshReport()

    End Sub

    ''' <summary>
    ''' The customer list control exists from construction; its popup is only created in Load.
    ''' </summary>
    Private WithEvents ChkCombo As New CheckedListBoxUserControl
    Private WithEvents popup As PopupControl.Popup

    ''' <summary>
    ''' The popups are Nothing if Load never ran, so they are checked first, while the list controls
    ''' always exist and are disposed directly before the base form.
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
        ' Opens the customer list in its popup, anchored to the Select button.
        popup.Show(DirectCast(SelectButton, System.Windows.Forms.Control))
    End Sub

    ''' <summary>
    ''' Checks or unchecks every customer row by index, using the DataSource count; nothing happens
    ''' unless the source is an IList.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllCheckBox.CheckedChanged
        If ChkCombo.VCheckedListBox1.DataSource IsNot Nothing Then

            If TypeOf ChkCombo.VCheckedListBox1.DataSource Is IList Then
                Dim oList As IList = ChkCombo.VCheckedListBox1.DataSource
                For xRow As Integer = 0 To oList.Count - 1
                    If CheckAllCheckBox.Checked Then
                        ChkCombo.VCheckedListBox1.SetItemChecked(xRow, CheckState.Checked)
                    Else
                        ChkCombo.VCheckedListBox1.SetItemChecked(xRow, CheckState.Unchecked)
                    End If

                Next
            End If

        End If
    End Sub



    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        PrintOrPreview(False, True, False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False, False)
    End Sub

    ''' <summary>
    ''' The status bar is touched only when IsInitializing is off, and the loading and ready calls
    ''' bracket the table loads.
    ''' </summary>
    Private Sub FilterReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetButtonBackColor()

        BrowseButton.Visible = True
        BrowseButton2.Visible = True
        BrowseButton3.Visible = True

        ' DisplayMember and ValueMember are set before DataSource so the binding uses those
        ' columns from the start; each list holds the whole table.
        With ChkCombo.VCheckedListBox1
            .DisplayMember = ZENTAVIO.AlriVio.DbColumns.CustomerName
            .ValueMember = ZENTAVIO.AlriVio.DbColumns.CustomerNo
            .DataSource = SQL.SelectTable(Of ZENTAVIO.Customer)()
        End With

        With ChkCombo2.VCheckedListBox1
            .DisplayMember = ZENTAVIO.AlriVio.DbColumns.ProductName
            .ValueMember = ZENTAVIO.AlriVio.DbColumns.ProductNo
            .DataSource = SQL.SelectTable(Of ZENTAVIO.Product)()
        End With

        With ChkCombo3.VCheckedListBox1
            .DisplayMember = ZENTAVIO.AlriVio.DbColumns.ShipmentName
            .ValueMember = ZENTAVIO.AlriVio.DbColumns.ShipmentNo
            .DataSource = SQL.SelectTable(Of ZENTAVIO.Shipment)()
        End With

        ' The popups must exist before any Select button is clicked, because those handlers call
        ' Show on them without a check.
        popup = New PopupControl.Popup(ChkCombo)
        popup2 = New PopupControl.Popup(ChkCombo2)
        popup3 = New PopupControl.Popup(ChkCombo3)

        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Replaces the customer selection with the one made in the browse dialog. Every row is
    ''' unchecked first, each returned item is turned into a Customer whether it is an object, a
    ''' DataRowView or a DataRow, and it is then checked by CustomerNo; numbers not in the bound
    ''' list are skipped.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim ObjBrowse As New BrowseForm2
        ObjBrowse.BrowseType = BrowseForm2.BrowseTypes.Customer

        If ObjBrowse.ShowDialog() = DialogResult.OK Then
            ' The cast relies on Load having bound the list to the IList(Of Customer) returned by
            ' SQL.SelectTable.
            Dim AllData As IList(Of ZENTAVIO.Customer) = DirectCast(ChkCombo.VCheckedListBox1.DataSource, IList(Of ZENTAVIO.Customer))
            Dim CheckedItem As IList = ObjBrowse.CheckedObjects

            For Row As Integer = 0 To AllData.Count - 1
                ChkCombo.VCheckedListBox1.SetItemChecked(Row, CheckState.Unchecked)
            Next

            For Each item As Object In CheckedItem
                Dim iCustomer As ZENTAVIO.Customer = Nothing
                If TypeOf item Is ZENTAVIO.Customer Then
                    iCustomer = CType(item, ZENTAVIO.Customer)
                ElseIf TypeOf item Is DataRowView Then
                    iCustomer = SQL.ConvertToObject(Of ZENTAVIO.Customer)(CType(item, DataRowView).Row)
                ElseIf TypeOf item Is DataRow Then
                    iCustomer = SQL.ConvertToObject(Of ZENTAVIO.Customer)(CType(item, DataRow))
                End If

                ' Example: browse returns a DataRowView for customer C01; it is converted, matched
                ' to the C01 entry in AllData, and checked by that value.
                Dim RowFound = From p In AllData Where p.CustomerNo = iCustomer.CustomerNo Select p
                If RowFound.Count > 0 Then
                    ChkCombo.VCheckedListBox1.SetItemCheckedByValue(RowFound.ToList()(0).CustomerNo, CheckState.Checked)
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

    Private Sub ActorLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click, Actor3.Click, Actor2.Click, ActorLabel.Click

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub ProductIDTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductIDTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Works like BrowseButton_Click, but for products matched by ProductNo in the second list.
    ''' </summary>
    Private Sub BrowseButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton2.Click
        Dim ObjBrowse As New BrowseForm2
        ObjBrowse.BrowseType = BrowseForm2.BrowseTypes.Products

        If ObjBrowse.ShowDialog() = DialogResult.OK Then
            Dim AllData As IList(Of ZENTAVIO.Product) = DirectCast(ChkCombo2.VCheckedListBox1.DataSource, IList(Of ZENTAVIO.Product))
            Dim CheckedItem As IList = ObjBrowse.CheckedObjects

            For Row As Integer = 0 To AllData.Count - 1
                ChkCombo2.VCheckedListBox1.SetItemChecked(Row, CheckState.Unchecked)
            Next

            For Each item As Object In CheckedItem
                Dim iProduct As ZENTAVIO.Product = Nothing
                If TypeOf item Is ZENTAVIO.Product Then
                    iProduct = CType(item, ZENTAVIO.Product)
                ElseIf TypeOf item Is DataRowView Then
                    iProduct = SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(item, DataRowView).Row)
                ElseIf TypeOf item Is DataRow Then
                    iProduct = SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(item, DataRow))
                End If

                Dim RowFound = From p In AllData Where p.ProductNo = iProduct.ProductNo Select p
                If RowFound.Count > 0 Then
                    ChkCombo2.VCheckedListBox1.SetItemCheckedByValue(RowFound.ToList()(0).ProductNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like BrowseButton_Click, but for shipments matched by ShipmentNo in the third list.
    ''' </summary>
    Private Sub BrowseButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton3.Click
        Dim ObjBrowse As New BrowseForm2
        ObjBrowse.BrowseType = BrowseForm2.BrowseTypes.Shipment

        If ObjBrowse.ShowDialog() = DialogResult.OK Then
            Dim AllData As IList(Of ZENTAVIO.Shipment) = DirectCast(ChkCombo3.VCheckedListBox1.DataSource, IList(Of ZENTAVIO.Shipment))
            Dim CheckedItem As IList = ObjBrowse.CheckedObjects

            For Row As Integer = 0 To AllData.Count - 1
                ChkCombo3.VCheckedListBox1.SetItemChecked(Row, CheckState.Unchecked)
            Next

            For Each item As Object In CheckedItem
                Dim iShipment As ZENTAVIO.Shipment = Nothing
                If TypeOf item Is ZENTAVIO.Shipment Then
                    iShipment = CType(item, ZENTAVIO.Shipment)
                ElseIf TypeOf item Is DataRowView Then
                    iShipment = SQL.ConvertToObject(Of ZENTAVIO.Shipment)(CType(item, DataRowView).Row)
                ElseIf TypeOf item Is DataRow Then
                    iShipment = SQL.ConvertToObject(Of ZENTAVIO.Shipment)(CType(item, DataRow))
                End If

                Dim RowFound = From p In AllData Where p.ShipmentNo = iShipment.ShipmentNo Select p
                If RowFound.Count > 0 Then
                    ChkCombo3.VCheckedListBox1.SetItemCheckedByValue(RowFound.ToList()(0).ShipmentNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The product list control and its popup, created the same way as the customer pair.
    ''' </summary>
    Private WithEvents ChkCombo2 As New CheckedListBoxUserControl
    Private WithEvents popup2 As PopupControl.Popup


    Private Sub SelectButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton2.Click
        popup2.Show(DirectCast(SelectButton2, System.Windows.Forms.Control))
    End Sub

    ''' <summary>
    ''' The shipment list control and its popup, created the same way as the customer pair.
    ''' </summary>
    Private WithEvents ChkCombo3 As New CheckedListBoxUserControl
    Private WithEvents popup3 As PopupControl.Popup

    Private Sub SelectButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton3.Click
        popup3.Show(DirectCast(SelectButton3, System.Windows.Forms.Control))
    End Sub

    Private Sub SelectButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Check-all for the product list, using the same index loop as CheckAllCheckBox.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If ChkCombo2.VCheckedListBox1.DataSource IsNot Nothing Then

            If TypeOf ChkCombo2.VCheckedListBox1.DataSource Is IList Then
                Dim oList As IList = ChkCombo2.VCheckedListBox1.DataSource
                For xRow As Integer = 0 To oList.Count - 1
                    If CheckBox1.Checked Then
                        ChkCombo2.VCheckedListBox1.SetItemChecked(xRow, CheckState.Checked)
                    Else
                        ChkCombo2.VCheckedListBox1.SetItemChecked(xRow, CheckState.Unchecked)
                    End If

                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Check-all for the shipment list, using the same index loop as CheckAllCheckBox.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If ChkCombo3.VCheckedListBox1.DataSource IsNot Nothing Then

            If TypeOf ChkCombo3.VCheckedListBox1.DataSource Is IList Then
                Dim oList As IList = ChkCombo3.VCheckedListBox1.DataSource
                For xRow As Integer = 0 To oList.Count - 1
                    If CheckBox2.Checked Then
                        ChkCombo3.VCheckedListBox1.SetItemChecked(xRow, CheckState.Checked)
                    Else
                        ChkCombo3.VCheckedListBox1.SetItemChecked(xRow, CheckState.Unchecked)
                    End If

                Next
            End If

        End If
    End Sub

#End Region
#Region "Save Report"
    ''' <summary>
    ''' Exports through PrintOrPreview's save path, which sets DialogResult to Yes and disposes the
    ''' report afterwards.
    ''' </summary>
    Private Sub SaveReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub

#End Region
End Class
