' Collects report filters (an optional date range, a set of material releases and a set of work
' orders) and hands them to a ReportForm that loads a saved report layout and prints, previews or
' exports it. On load, two checked lists are bound to database tables and each is wrapped in a
' popup opened from its Select button. The Browse buttons and the check-all boxes only change
' which items in those lists are checked. PrintOrPreview resolves the layout file through
' GetReportFilename, passes the filters on and closes this form with a DialogResult the caller can
' read. For a preview, the live ReportForm is kept in FormResult.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Imports BIS25.PopupControl
Imports System.IO
Imports DevExpress.XtraReports.UI

Public Class MultiFilterMaterialReleaseReportForm
    ''' <summary>
    ''' Report type that chooses the default layout when no custom file name is set or the custom
    ''' file does not exist.
    ''' </summary>
    Private _Report As BISFramework.Query.ReportTypes
    ''' <summary>
    ''' Custom layout name, with or without the .repx extension, looked up in the custom report
    ''' folder.
    ''' </summary>
    Private _FileName As String = ""
    ''' <summary>
    ''' Holds the ReportForm only after a preview; the caller then owns it and must show and dispose
    ''' it, because PrintOrPreview leaves it open.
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
        Set(ByVal value As ReportTypes)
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
        SelectButton3.BackColor = MainForm.ThemeColor
        BrowseButton3.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    Private Sub SaveReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub

    ''' <summary>
    ''' Dispose is queued with BeginInvoke so it runs after the closing sequence finishes rather
    ''' than inside it; that call also releases the popups and checked-list controls.
    ''' </summary>
    Private Sub FilterReportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        Dim Result As String = MySettings.ReportFolder & "\" & DefaultFileName

        Return Result
    End Function
    ''' <summary>
    ''' Uses the FileName property rather than the argument whenever _FileName is non-blank, and
    ''' adds .repx if missing. For example, "Stock" gives CustomReportFolder\Stock.repx, while
    ''' "Stock.REPX" is kept as is because the text comparison ignores case.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim Result As String = MySettings.CustomReportFolder & "\" & DefaultFileName
        If _FileName.Trim() <> "" Then
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                Result = MySettings.CustomReportFolder & "\" & FileName
            Else
                Result = MySettings.CustomReportFolder & "\" & FileName & ".repx"
            End If

        End If
        Return Result
    End Function
    ''' <summary>
    ''' Tries the custom layout first. If _FileName is blank, Result stays "", so the existence
    ''' check fails and the default is used. The switch reads the _Report field; only
    ''' MaterialReleaseReport has a default, so other types return the custom path or "", which
    ''' callers detect with FileExists.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ReportTypes) As String
        Dim Result As String = ""

        If _FileName IsNot Nothing AndAlso _FileName.Trim <> "" Then
            Result = CustomReportFileName(_FileName)
        End If
        If Not My.Computer.FileSystem.FileExists(Result) Then
            Select Case _Report

                Case ReportTypes.MaterialReleaseReport
                    Result = ReportFileName("MaterialReleaseReport.repx")

            End Select
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Shared by the Print, Preview and Save menu items; exactly one flag is true per call. The
    ''' form closes with OK for a preview and Yes for a print or save.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, ByVal IsSave As Boolean)
        SetStatusLoading()
        Dim ReportPath As String = ""

        ReportPath = GetReportFilename(_Report)

        Dim frm As New ReportForm
        Dim rpt As New DevExpress.XtraReports.UI.XtraReport
        ' The viewer is bound to the empty report before its layout is loaded. It is bound again
        ' before SetDataSource once the file is known to exist.
        frm.DocumentViewer1.DocumentSource = rpt
        frm.ReportType = _Report
        If My.Computer.FileSystem.FileExists(ReportPath) Then
            rpt.LoadLayout(ReportPath)
            frm.ReportPath = ReportPath
        End If

        ' When the date box is unchecked, both dates are cleared so the ReportForm receives no
        ' date range.
        If DateCheckBox.Checked Then
            frm.FromDate = FromDateTimePicker.Value
            frm.ToDate = ToDateTimePicker.Value
        Else
            frm.FromDate = Nothing
            frm.ToDate = Nothing
        End If

        ' An empty selection is passed on as an empty list, never as Nothing, so ReportForm always
        ' receives a collection.
        If ChkCombo.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then
            frm.SelectObject = ChkCombo.VCheckedListBox1.CheckedItems
        Else
            frm.SelectObject = New List(Of Object)
        End If
        If ChkCombo3.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso ChkCombo3.VCheckedListBox1.CheckedItems.Count > 0 Then
            frm.SelectedObject2 = ChkCombo3.VCheckedListBox1.CheckedItems
        Else
            frm.SelectedObject2 = New List(Of Object)
        End If
        ' A missing layout aborts the run: both new objects are disposed and this form stays open
        ' so the user can change settings.
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            SetStatusReady()
            ShowReportNotFindWarning()
            frm.Dispose()
            rpt.Dispose()
        Else

            frm.ReportPath = ReportPath
            frm.IsInvoice = False
            frm.DocumentViewer1.DocumentSource = rpt
            ' SetDataSource is called only after ReportPath and the document source are set, since
            ' it works on the report already attached to the form.
            frm.SetDataSource()
            SetStatusReady()
            If IsPreview Then
                frmResult = frm

            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If IsPrint Then
                frm.PrintReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            ElseIf IsSave Then
                frm.ExportReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            End If
            ' Print and save finish synchronously, so their objects are released here. A preview
            ' keeps both alive through frmResult.
            If Not IsPreview Then
                frm.Dispose()
                rpt.Dispose()
            End If
            Me.Close()
        End If
    End Sub

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub


    ''' <summary>
    ''' Opens the resolved layout in the designer as a modal dialog. Afterwards it stores only the
    ''' saved file name, without its folder, against the current report type, so a layout saved
    ''' under a new name becomes the custom file used next time.
    ''' </summary>
    Public Sub EditReport()
        Dim ReportPath As String = ""
        Dim rpt As New DevExpress.XtraReports.UI.XtraReport

        ReportPath = GetReportFilename(_Report)
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            ShowReportNotFindWarning()
        Else
            rpt.LoadLayout(ReportPath)
            Dim rdf As New ReportDesignerForm
            rdf.ReportDesigner1.OpenReport(ReportPath)
            rdf.ShowDialog()

            If rdf.ReportDesigner1.ActiveDesignPanel IsNot Nothing Then
                Dim FileName As String = ""
                If rdf.ReportDesigner1.ActiveDesignPanel.FileName IsNot Nothing AndAlso rdf.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                    FileName = IO.Path.GetFileName(rdf.ReportDesigner1.ActiveDesignPanel.FileName)
                    SQL.UpdateReportFileName(_Report, FileName)
                End If
            End If

            rdf.Dispose()
            RefreshReport()
        End If
    End Sub

    Private WithEvents ChkCombo As New CheckedListBoxUserControl

    Private WithEvents popup As Popup

    Private WithEvents ChkCombo2 As New CheckedListBoxUserControl

    Private WithEvents popup2 As Popup

    Private WithEvents ChkCombo3 As New CheckedListBoxUserControl

    ''' <summary>
    ''' Releases the popups and their hosted checked-list controls before the base form. Each popup
    ''' is checked for Nothing because popup2 is never created in Load.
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
    ''' Checks or unchecks every row by index from 0 to the data source count minus 1. This relies
    ''' on the list's item order matching its bound IList; non-IList sources are left unchanged.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllCheckBox.CheckedChanged
        If ChkCombo.VCheckedListBox1.DataSource IsNot Nothing Then
            If TypeOf ChkCombo.VCheckedListBox1.DataSource Is IList Then
                Dim List As IList = CType(ChkCombo.VCheckedListBox1.DataSource, IList)
                For i As Integer = 0 To List.Count - 1
                    If CheckAllCheckBox.Checked Then
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                    Else
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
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
    ''' SetStatusLoading and SetStatusReady are skipped while IsInitializing is set; the rest of the
    ''' setup always runs.
    ''' </summary>
    Private Sub FilterReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()


        SetFormIcon(Me)
        SetButtonBackColor()
        BrowseButton.Visible = True
        BrowseButton3.Visible = True
        ' DisplayMember and ValueMember are set before DataSource so the binding uses them;
        ' ValueMember is the key that SetItemCheckedByValue matches in the Browse handlers.
        ChkCombo.VCheckedListBox1.DisplayMember = DbColumns.MaterialReleaseTitle
        ChkCombo.VCheckedListBox1.ValueMember = DbColumns.MaterialReleaseNo
        ' The Browse handler casts this data source to IList(Of MaterialRelease), so SelectTable
        ' must return that type here.
        ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of MaterialRelease)(Nothing)

        ChkCombo3.VCheckedListBox1.DisplayMember = DbColumns.WorkOrderTitle
        ChkCombo3.VCheckedListBox1.ValueMember = DbColumns.WorkOrderNo
        ChkCombo3.VCheckedListBox1.DataSource = SQL.SelectTable(Of WorkOrder)(Nothing)

        ' The popups must exist before SelectButton or SelectButton3 is clicked, since those
        ' handlers call Show on them directly.
        popup = New Popup(ChkCombo)


        popup3 = New Popup(ChkCombo3)


        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Replaces the current selection with the browse result: everything is unchecked first, then
    ''' each picked entry is converted to a MaterialRelease and checked by its number.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim frm As New BrowseForm2
        frm.BrowseType = BrowseForm2.BrowseTypes.MaterialRelease

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mData As IList(Of MaterialRelease) = CType(ChkCombo.VCheckedListBox1.DataSource, IList(Of MaterialRelease))
            Dim sData As IList = CType(frm.CheckedObjects, IList)
            For i As Integer = 0 To mData.Count - 1
                ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next
            ' Picked entries may arrive as entity objects, DataRowViews or DataRows; the last two
            ' are converted through SQL.ConvertToObject.
            For Each s As Object In sData
                Dim sItem As MaterialRelease = Nothing
                If TypeOf s Is MaterialRelease Then
                    sItem = DirectCast(s, MaterialRelease)
                ElseIf TypeOf s Is DataRowView Then
                    sItem = SQL.ConvertToObject(Of MaterialRelease)(DirectCast(s, DataRowView).Row)
                ElseIf TypeOf s Is DataRow Then
                    sItem = SQL.ConvertToObject(Of MaterialRelease)(DirectCast(s, DataRow))
                End If


                ' Entries whose number is not in the bound list are skipped, so the selection can
                ' only contain rows loaded in Load.
                Dim result = From ms In mData Where ms.MaterialReleaseNo = sItem.MaterialReleaseNo
                If result.Count > 0 Then
                    ChkCombo.VCheckedListBox1.SetItemCheckedByValue(result.ToList(0).MaterialReleaseNo, CheckState.Checked)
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
    ''' Does the same as the material release browse, but for products in ChkCombo2, matched by
    ''' ProductNo.
    ''' </summary>
    Private Sub BrowseButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New BrowseForm2
        frm.BrowseType = BrowseForm2.BrowseTypes.Products
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mData As IList(Of Product) = CType(ChkCombo2.VCheckedListBox1.DataSource, IList(Of Product))
            Dim sData As IList = CType(frm.CheckedObjects, IList)
            For i As Integer = 0 To mData.Count - 1
                ChkCombo2.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next
            For Each s As Object In sData
                Dim sItem As Product = Nothing
                If TypeOf s Is Product Then
                    sItem = DirectCast(s, Product)
                ElseIf TypeOf s Is DataRowView Then
                    sItem = SQL.ConvertToObject(Of Product)(DirectCast(s, DataRowView).Row)
                ElseIf TypeOf s Is DataRow Then
                    sItem = SQL.ConvertToObject(Of Product)(DirectCast(s, DataRow))
                End If


                Dim result = From ms In mData Where ms.ProductNo = sItem.ProductNo
                If result.Count > 0 Then
                    ChkCombo2.VCheckedListBox1.SetItemCheckedByValue(result.ToList(0).ProductNo, CheckState.Checked)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the material release browse, but for work orders, matched by WorkOrderNo
    ''' against the list bound to ChkCombo3.
    ''' </summary>
    Private Sub BrowseButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton3.Click
        Dim frm As New BrowseForm2
        frm.BrowseType = BrowseForm2.BrowseTypes.WorkOrder
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mData As IList(Of WorkOrder) = CType(ChkCombo3.VCheckedListBox1.DataSource, IList(Of WorkOrder))
            Dim sData As IList = CType(frm.CheckedObjects, IList)
            For i As Integer = 0 To mData.Count - 1
                ChkCombo3.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next
            For Each s As Object In sData
                Dim sItem As WorkOrder = Nothing
                If TypeOf s Is WorkOrder Then
                    sItem = DirectCast(s, WorkOrder)
                ElseIf TypeOf s Is DataRowView Then
                    sItem = SQL.ConvertToObject(Of WorkOrder)(DirectCast(s, DataRowView).Row)
                ElseIf TypeOf s Is DataRow Then
                    sItem = SQL.ConvertToObject(Of WorkOrder)(DirectCast(s, DataRow))
                End If


                Dim result = From ms In mData Where ms.WorkOrderNo = sItem.WorkOrderNo
                If result.Count > 0 Then
                    ChkCombo3.VCheckedListBox1.SetItemCheckedByValue(result.ToList(0).WorkOrderNo, CheckState.Checked)
                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' Created in Load together with popup; SelectButton3 shows it anchored to that button.
    ''' </summary>
    Private WithEvents popup3 As Popup
    Private Sub SelectButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton3.Click
        popup3.Show(SelectButton3)
    End Sub

    Private Sub SelectButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Applies check-all to the work order list, with the same index-based loop and IList
    ''' requirement as CheckAllCheckBox.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If ChkCombo3.VCheckedListBox1.DataSource IsNot Nothing Then
            If TypeOf ChkCombo3.VCheckedListBox1.DataSource Is IList Then
                Dim List As IList = CType(ChkCombo3.VCheckedListBox1.DataSource, IList)
                For i As Integer = 0 To List.Count - 1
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
