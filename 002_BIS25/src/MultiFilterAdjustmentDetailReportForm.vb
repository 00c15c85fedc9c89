' Gathers filter choices for an adjustment detail report and hands them to a ReportForm that loads
' a .repx layout and binds its data. The choices are an optional date range, checked products,
' checked accounts, a process/positive flag and a product text filter. The layout path is resolved
' first from a custom file name in the custom report folder, and otherwise from a fixed file
' chosen by ReportType in the report folder. The preview, print and save handlers all go through
' PrintOrPreview, which either keeps the ReportForm in FormResult for the caller (preview) or
' disposes it after printing or exporting, then closes this form with a DialogResult. Two popup
' checked lists, filled on Load, hold the product and account selections, and the browse dialogs
' and check-all boxes rewrite their check states.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraReports.UI
Imports System.Windows.Forms
Imports BIS25.PopupControl
Imports System.Collections.Generic
Imports IxroRel

Public Class MultiFilterAdjustmentDetailReportForm

#Region "Properties"

    ''' <summary>
    ''' Set only when a preview succeeds; the caller reads it through FormResult after this form
    ''' closes, and it stays Nothing after print, save or a missing layout.
    ''' </summary>
    Private frmResult As Form = Nothing
    Public ReadOnly Property FormResult() As Form
        Get
            Return frmResult
        End Get
    End Property

    ''' <summary>
    ''' Chooses which fixed layout GetReportFilename falls back to and is copied to
    ''' ReportForm.ReportType; only three values have a fallback file.
    ''' </summary>
    Private _Report As ReportTypes
    Public Property ReportType() As ReportTypes
        Get
            Return _Report
        End Get
        Set(ByVal value As ReportTypes)
            _Report = value
        End Set
    End Property

    ''' <summary>
    ''' Optional custom layout name, given with or without the .repx extension; when it is blank,
    ''' the built-in layout for the report type is used.
    ''' </summary>
    Private _FileName As String = ""
    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

#End Region

#Region "Templates"

    ''' <summary>
    ''' Called once from Load so every action button follows the application theme color.
    ''' </summary>
    Private Sub SetButtonBackColor()
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SelectButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        SelectButton2.BackColor = MainForm.ThemeColor
        BrowseButton2.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Dispose is queued with BeginInvoke so it runs after this closing event returns, letting the
    ''' overload below release the popups and checked lists.
    ''' </summary>
    Private Sub FilterReportForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub

    ''' <summary>
    ''' Only joins the folder and name; callers check FileExists themselves.
    ''' </summary>
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        Return MySettings.ReportFolder & "\" & DefaultFileName
    End Function

    ''' <summary>
    ''' Whenever FileName is non-blank it replaces the argument. Example: "Adj" becomes
    ''' CustomReportFolder\Adj.repx, while "Adj.REPX" is kept as is because InStr with
    ''' CompareMethod.Text ignores case.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim FileName As String = MySettings.CustomReportFolder & "\" & DefaultFileName
        If Me._FileName.Trim <> "" Then
            If InStr(Me.FileName, ".repx", CompareMethod.Text) > 0 Then
                FileName = MySettings.CustomReportFolder & "\" & Me.FileName
            Else
                FileName = MySettings.CustomReportFolder & "\" & Me.FileName & ".repx"
            End If
        End If
        Return FileName
    End Function

    ''' <summary>
    ''' A custom layout wins only if its file exists. When no custom name is set or the file is
    ''' missing, the choice switches on _Report to a fixed file. For any other report type, the
    ''' unmatched path is returned and callers report the layout as missing.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ZENTAVIO.AlriVio.Query.ReportTypes) As String
        Dim Result As String = ""
        If Me._FileName IsNot Nothing AndAlso Me._FileName.Trim <> "" Then
            Result = CustomReportFileName(Me._FileName)
        End If

        If Not My.Computer.FileSystem.FileExists(Result) Then
            Select Case _Report
                Case ReportTypes.DetailPenyesuaianReport
                    Result = ReportFileName("DetailPenyesuaianReport.repx")
                Case ReportTypes.DetailPenyesuaianSNReport
                    Result = ReportFileName("AdjustmentDetailSN.repx")
                Case ReportTypes.DetailPenyesuaianKombinasiReport
                    Result = ReportFileName("DetailPenyesuaianKombinasiReport.repx")
            End Select
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Callers pass (False, True, False) for preview, (True, False, False) for print and (False,
    ''' False, True) for save.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, ByVal IsSave As Boolean)
        SetStatusLoading()
        Dim ReportFileName As String = ""
        ReportFileName = GetReportFilename(Me._Report)
        Dim RForm As New ReportForm
        Dim Rep As DevExpress.XtraReports.UI.XtraReport = New XtraReport
        RForm.DocumentViewer1.DocumentSource = Rep
        RForm.ReportType = _Report

        If My.Computer.FileSystem.FileExists(ReportFileName) Then
            Rep.LoadLayout(ReportFileName)
            RForm.ReportPath = ReportFileName
        End If

        ' Dates are passed only when the range box is ticked; otherwise both are cleared to
        ' Nothing.
        If DateCheckBox.Checked Then
            RForm.FromDate = FromDateTimePicker.Value
            RForm.ToDate = ToDateTimePicker.Value
        Else
            RForm.FromDate = Nothing
            RForm.ToDate = Nothing
        End If

        ' When nothing is checked, an empty list is passed instead, so ReportForm receives a list
        ' object for each selection in every case.
        If Me.ChkCombo.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso Me.ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then
            RForm.SelectObject = Me.ChkCombo.VCheckedListBox1.CheckedItems
        Else
            RForm.SelectObject = New List(Of Object)
        End If

        If Me.ChkCombo2.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso Me.ChkCombo2.VCheckedListBox1.CheckedItems.Count > 0 Then
            RForm.SelectedObject2 = Me.ChkCombo2.VCheckedListBox1.CheckedItems
        Else
            RForm.SelectedObject2 = New List(Of Object)
        End If

        ' The positive flag is applied only while ProsesCheckBox is ticked; otherwise IsClosed
        ' keeps whatever ReportForm already holds.
        If ProsesCheckBox.Checked Then
            RForm.IsClosed = IsPositiveCheckBox.Checked
        End If
        RForm.whereparameter = Me.ProductIDTextBox.Text

        ' On a missing layout both objects are disposed and this form stays open, so the user can
        ' adjust the filters.
        If Not My.Computer.FileSystem.FileExists(ReportFileName) Then
            SetStatusReady()
            ShowReportNotFindWarning()
            RForm.Dispose()
            Rep.Dispose()
        Else
            RForm.ReportPath = ReportFileName
            RForm.IsInvoice = False
            RForm.DocumentViewer1.DocumentSource = Rep
            RForm.SetDataSource()
            SetStatusReady()
            ' DialogResult OK marks a preview, and Yes marks a completed print or export. Print
            ' takes precedence over save if both flags are set.
            If IsPreview Then
                frmResult = RForm
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If IsPrint Then
                RForm.PrintReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            ElseIf IsSave Then
                RForm.ExportReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            End If
            ' Print and save do not hand RForm to the caller, so it and the report are released
            ' here.
            If Not IsPreview Then
                RForm.Dispose()
                Rep.Dispose()
            End If
            ' Closing raises FormClosing, which queues Dispose.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The pickers are editable only while the date range will be used by PrintOrPreview.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    ''' <summary>
    ''' Opens the resolved layout in a modal designer. Afterwards, if the active panel has a file
    ''' name, only the name without its folder is stored for this _Report through
    ''' SQL.UpdateReportFileName. The designer is disposed and RefreshReport runs whether or not a
    ''' name was saved. A missing layout shows a warning instead.
    ''' </summary>
    Public Sub EditReport()
        Dim ReportFileName As String = ""
        Dim Rep As New DevExpress.XtraReports.UI.XtraReport
        ReportFileName = GetReportFilename(_Report)
        If Not My.Computer.FileSystem.FileExists(ReportFileName) Then
            ShowReportNotFindWarning()
        Else
            Rep.LoadLayout(ReportFileName)
            Dim RDesigner As New ReportDesignerForm
            RDesigner.ReportDesigner1.OpenReport(ReportFileName)
            RDesigner.ShowDialog()
            If Not RDesigner.ReportDesigner1.ActiveDesignPanel Is Nothing Then
                If Not RDesigner.ReportDesigner1.ActiveDesignPanel.FileName Is Nothing AndAlso RDesigner.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                    Dim FileName As String = IO.Path.GetFileName(RDesigner.ReportDesigner1.ActiveDesignPanel.FileName)
                    SQL.UpdateReportFileName(_Report, FileName)
                End If

            End If
            RDesigner.Dispose()
            RefreshReport()
        End If
    End Sub

#End Region

#Region " Popup Control "


    ''' <summary>
    ''' Product list shown inside popup; its CheckedItems become ReportForm.SelectObject.
    ''' </summary>
    Private WithEvents ChkCombo As New CheckedListBoxUserControl 'Popup1

' Popup Control
    Private WithEvents popup As PopupControl.Popup

    ''' <summary>
    ''' Account list shown inside popup2; its CheckedItems become ReportForm.SelectedObject2.
    ''' </summary>
    Private WithEvents ChkCombo2 As New CheckedListBoxUserControl 'Popup1
    Private WithEvents popup2 As PopupControl.Popup

#End Region

#Region "Form"

    ''' <summary>
    ''' Runs through BeginInvoke from FormClosing. The popups are created in Load and may still be
    ''' Nothing, so they are checked first, while the checked lists exist from construction.
    ''' </summary>
    Public Overloads Sub Dispose()
        If popup IsNot Nothing Then popup.Dispose()
        ChkCombo.Dispose()
        If popup2 IsNot Nothing Then popup2.Dispose()
        ChkCombo2.Dispose()
        MyBase.Dispose()
    End Sub

#End Region

#Region "Filter Controls"

    ''' <summary>
    ''' The popup is created in Load and is shown anchored to SelectButton.
    ''' </summary>
    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        popup.Show(SelectButton)
    End Sub

    ''' <summary>
    ''' Works only when the bound source is an IList and sets each item by index. Unticking the box
    ''' clears every check, including ones the user set.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllCheckBox.CheckedChanged
        If Me.ChkCombo.VCheckedListBox1.DataSource IsNot Nothing Then
            If TypeOf Me.ChkCombo.VCheckedListBox1.DataSource Is IList Then
                Dim ilist As IList = Me.ChkCombo.VCheckedListBox1.DataSource
                For index = 0 To ilist.Count - 1
                    If Me.CheckAllCheckBox.Checked Then
                        Me.ChkCombo.VCheckedListBox1.SetItemChecked(index, CheckState.Checked)
                    Else
                        Me.ChkCombo.VCheckedListBox1.SetItemChecked(index, CheckState.Unchecked)
                    End If
                Next
            End If
        End If
    End Sub

#End Region

#Region "Form Controls"

    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        PrintOrPreview(False, True, False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False, False)
    End Sub

    Private Sub MultiFilterPODetailReportForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    ''' <summary>
    ''' Binds products by ProductName/ProductNo and accounts from
    ''' SQL.ReplaceAccountInForBinding(EnumAccountType.Pendapatan), then wraps each checked list in
    ''' its Popup. The status bar is left alone while IsInitializing.
    ''' </summary>
    Private Sub FilterReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetButtonBackColor()
        BrowseButton.Visible = True

        Me.ChkCombo.VCheckedListBox1.DisplayMember = DbColumns.ProductName
        Me.ChkCombo.VCheckedListBox1.ValueMember = DbColumns.ProductNo
        Me.ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()

        Me.ChkCombo2.VCheckedListBox1.DisplayMember = DbColumns.AccountName
        Me.ChkCombo2.VCheckedListBox1.ValueMember = DbColumns.AccountNo
        Me.ChkCombo2.VCheckedListBox1.DataSource = SQL.ReplaceAccountInForBinding(EnumAccountType.Pendapatan)

        popup = New Popup(Me.ChkCombo)
        popup2 = New Popup(Me.ChkCombo2)

        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' On OK, all product checks are cleared and then each browsed item is checked by ProductNo.
    ''' Items that are DataRowView or DataRow are converted through SQL.ConvertToObject. Example: if
    ''' the bound list holds A, B and C and the browser returns B, only B ends up checked. Returned
    ''' products that are absent from the bound list are skipped.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim bof As BrowseForm2 = New BrowseForm2
        bof.BrowseType = BrowseForm2.BrowseTypes.Products


        If bof.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim b As System.Collections.IList = bof.CheckedObjects
            ' Assumes Load bound an IList(Of Product).
            Dim ilist As IList(Of Product) = Me.ChkCombo.VCheckedListBox1.DataSource
            For index = 0 To ilist.Count - 1
                Me.ChkCombo.VCheckedListBox1.SetItemChecked(index, CheckState.Unchecked)
            Next

            For Each obj As Object In b
                Dim selectedCustomer As Product = Nothing
                If TypeOf obj Is Product Then
                    selectedCustomer = obj
                ElseIf TypeOf obj Is DataRowView Then
                    selectedCustomer = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
                ElseIf TypeOf obj Is DataRow Then
                    selectedCustomer = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
                End If

                ' Only the first match is checked, by value through ValueMember.
                Dim selectedcustq = From p In ilist Where p.ProductNo = selectedCustomer.ProductNo
                If selectedcustq.Count > 0 Then
                    Me.ChkCombo.VCheckedListBox1.SetItemCheckedByValue(selectedcustq.ToList(0).ProductNo, CheckState.Checked)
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

    Private Sub ActorLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActorLabel.Click, Label3.Click

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Same flow as product browsing, but for accounts with no parent, matched by AccountNo against
    ''' ChkCombo2.
    ''' </summary>
    Private Sub BrowseButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton2.Click
        Dim bof As BrowseForm2 = New BrowseForm2
        bof.BrowseType = BrowseForm2.BrowseTypes.AccountWithNoParent


        If bof.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim b As System.Collections.IList = bof.CheckedObjects
            Dim ilist As IList(Of Account) = Me.ChkCombo2.VCheckedListBox1.DataSource
            For index = 0 To ilist.Count - 1
                Me.ChkCombo2.VCheckedListBox1.SetItemChecked(index, CheckState.Unchecked)
            Next

            For Each obj As Object In b
                Dim selectedCustomer As Account = Nothing
                If TypeOf obj Is Account Then
                    selectedCustomer = obj
                ElseIf TypeOf obj Is DataRowView Then
                    selectedCustomer = SQL.ConvertToObject(Of Account)(CType(obj, DataRowView).Row)
                ElseIf TypeOf obj Is DataRow Then
                    selectedCustomer = SQL.ConvertToObject(Of Account)(CType(obj, DataRow))
                End If

                Dim selectedcustq = From p In ilist Where p.AccountNo = selectedCustomer.AccountNo
                If selectedcustq.Count > 0 Then
                    Me.ChkCombo2.VCheckedListBox1.SetItemCheckedByValue(selectedcustq.ToList(0).AccountNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub

    Private Sub BrowseButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Check-all for the account list, with the same by-index behavior as CheckAllCheckBox.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If Me.ChkCombo2.VCheckedListBox1.DataSource IsNot Nothing Then
            If TypeOf Me.ChkCombo2.VCheckedListBox1.DataSource Is IList Then
                Dim ilist As IList = Me.ChkCombo2.VCheckedListBox1.DataSource
                For index = 0 To ilist.Count - 1
                    If Me.CheckBox1.Checked Then
                        Me.ChkCombo2.VCheckedListBox1.SetItemChecked(index, CheckState.Checked)
                    Else
                        Me.ChkCombo2.VCheckedListBox1.SetItemChecked(index, CheckState.Unchecked)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' popup2 is created in Load and is shown anchored to SelectButton2.
    ''' </summary>
    Private Sub SelectButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton2.Click
        popup2.Show(SelectButton2)
    End Sub

#End Region


    ''' <summary>
    ''' Routes to PrintOrPreview in export mode.
    ''' </summary>
    Private Sub SaveReportToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveReportToolStripButton.Click
        PrintOrPreview(False, False, True)
    End Sub


    ''' <summary>
    ''' Mirrors PrintOrPreview, which reads IsPositiveCheckBox only while ProsesCheckBox is ticked.
    ''' </summary>
    Private Sub ProsesCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProsesCheckBox.CheckedChanged
        IsPositiveCheckBox.Enabled = ProsesCheckBox.Checked
    End Sub
End Class
