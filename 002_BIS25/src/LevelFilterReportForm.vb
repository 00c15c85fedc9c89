''' <summary>
''' Lets the user pick a level number and, when the select button is enabled, a set of checked
''' products, then opens a report layout file for preview, print or design editing. Load fills the
''' product checklist for the one report type it handles and wraps that checklist in a popup shown
''' from the select button, while the browse form can replace the check state. PrintOrPreview and
''' EditReport both resolve the layout path through GetReportFilename, which prefers a custom file
''' named by FileName and falls back to the default report folder. Callers set ReportType and
''' FileName before showing the form and read FormResult and DialogResult after ShowDialog returns.
''' </summary>
Public Class LevelFilterReportForm

    Private _Report As ZENTAVIO.AlriVio.Query.ReportTypes
    Private _FileName As String = ""
    ''' <summary>
    ''' Holds the ReportForm built for a preview; print, an early exit or a missing layout leave it
    ''' unchanged.
    ''' </summary>
    Private frmResult As Form = Nothing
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
        LevelNoComboBox.BackColor = MainForm.ThemeColor

    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    Private Sub FilterReportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Calls the Dispose declared below, so the popup and checklist are released along with the
        ' form.
        Me.Dispose()

    End Sub
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        ' Only joins the folder and the name with a backslash; callers check that the file exists.
        Return ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & DefaultFileName
    End Function
    ''' <summary>
    ''' Opens the resolved layout in a modal designer. If the active panel still has a file name
    ''' when the designer closes, only its name part is stored for this report type, and reports are
    ''' refreshed afterwards.
    ''' </summary>
    Public Sub EditReport()
        Dim Report As New DevExpress.XtraReports.UI.XtraReport
        Dim reportfile As String = ""

        reportfile = GetReportFilename(_Report)

        If Not My.Computer.FileSystem.FileExists(reportfile) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If
        Report.LoadLayout(reportfile)
        Dim fleditorModal As New ReportDesignerForm
        fleditorModal.ReportDesigner1.OpenReport(reportfile)
        fleditorModal.ShowDialog()
        If Not fleditorModal.ReportDesigner1.ActiveDesignPanel Is Nothing Then

            If Not fleditorModal.ReportDesigner1.ActiveDesignPanel.FileName Is Nothing AndAlso fleditorModal.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                ' For example, a panel file ending in \Custom\Mine.repx stores Mine.repx.
                Dim fn As String = IO.Path.GetFileName(fleditorModal.ReportDesigner1.ActiveDesignPanel.FileName)
                SQL.UpdateReportFileName(_Report, fn)
            End If
        End If

        fleditorModal.Dispose()
        BISGlobalFunction.RefreshReport()

    End Sub
    ''' <summary>
    ''' When _FileName is not blank, it replaces the argument. The extension is added only if
    ''' ".repx" is absent in any letter case, so "Sales" gives CustomReportFolder\Sales.repx and
    ''' "Sales.REPX" is kept as it is.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim result As String = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & DefaultFileName
        If _FileName.Trim <> "" Then
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                result = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName
            Else
                result = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName & ".repx"
            End If
        End If
        Return result
    End Function
    Private Function GetReportFilename(ByVal ReportNo As ZENTAVIO.AlriVio.Query.ReportTypes) As String
        Dim result As String = ""
        ' With a blank FileName the result stays empty, so the existence check below fails and the
        ' default layout is used. A custom name whose file is missing falls back the same way.
        If Not FileName Is Nothing AndAlso FileName.Trim <> "" Then
            result = CustomReportFileName(FileName)
        End If

        If Not My.Computer.FileSystem.FileExists(result) Then
            ' Only ModalTerhadapHargaJual has a default layout. For other types the result is
            ' returned unchanged, and callers then show the not-found warning.
            Select Case _Report
                Case ZENTAVIO.AlriVio.Query.ReportTypes.ModalTerhadapHargaJual
                    result = ReportFileName("ModalTerhadapHargaJual.repx")

            End Select
        End If
        Return result
    End Function

    ''' <summary>
    ''' Builds a ReportForm for the chosen level and products, loads the resolved layout and closes
    ''' this dialog. A preview stores the ReportForm in FormResult, while a print runs it here.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean)
        Dim f As New ReportForm
        Dim Report As New DevExpress.XtraReports.UI.XtraReport

        f.ReportType = _Report
        f.DocumentViewer1.DocumentSource = Report

        f.FromDate = Nothing
        f.ToDate = Nothing
        ' Load sets SelectedIndex to 0 only for ModalTerhadapHargaJual, so a selected item is
        ' needed here.
        f.levelNo = CInt(LevelNoComboBox.SelectedItem.ToString())

        ' While selection is enabled, at least one product must be checked. Otherwise the method
        ' returns with no warning and leaves the dialog open.
        If SelectButton.Enabled() Then

            If (Not ChkCombo.VCheckedListBox1.Items Is Nothing) AndAlso (ChkCombo.VCheckedListBox1.Items.Count > 0) Then

                If (Not ChkCombo.VCheckedListBox1.CheckedItems Is Nothing) AndAlso (ChkCombo.VCheckedListBox1.CheckedItems.Count > 0) Then
                    f.SelectedAccount = ChkCombo.VCheckedListBox1.CheckedItems
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If
        Dim reportfile As String = ""


        reportfile = GetReportFilename(_Report)

        If Not My.Computer.FileSystem.FileExists(reportfile) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        Report.LoadLayout(reportfile)
        f.ReportPath = reportfile
        f.IsInvoice = False
        f.SetDataSource()

        ' Must be set before Me.Close, because FormClosing disposes this form.
        If IsPreview Then frmResult = f

        ' FormClosing disposes this form, so the caller must read FormResult after ShowDialog
        ' returns. The ReportForm in f is not disposed here. Print runs here and sets Yes, so the
        ' caller does not show the form.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        If IsPrint Then
            f.PrintReport()
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Created with the field, so it exists before Load binds its data source. The popup that hosts
    ''' it is created only in Load, which is why Dispose checks the popup for Nothing.
    ''' </summary>
    Private WithEvents ChkCombo As New CheckedListBoxUserControl
    Private WithEvents popup As PopupControl.Popup

    Public Overloads Sub Dispose()
        If popup IsNot Nothing Then popup.Dispose()
        ChkCombo.Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        popup.Show(SelectButton)

    End Sub

    Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllCheckBox.CheckedChanged
        ' Nothing happens without a data source. Only an IList source is walked, by index, so the
        ' indices match list positions.
        If ChkCombo.VCheckedListBox1.DataSource Is Nothing Then
        Else
            If TypeOf ChkCombo.VCheckedListBox1.DataSource Is IList Then
                Dim DS As IList = ChkCombo.VCheckedListBox1.DataSource
                For I As Integer = 0 To DS.Count - 1
                    If CheckAllCheckBox.Checked Then
                        ChkCombo.VCheckedListBox1.SetItemChecked(I, CheckState.Checked)
                    Else
                        ChkCombo.VCheckedListBox1.SetItemChecked(I, CheckState.Unchecked)
                    End If
                Next
            End If
        End If


    End Sub
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        PrintOrPreview(False, True)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False)
    End Sub

    Private Sub LevelFilterReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The loading status is set only when IsInitializing is false, but the ready status is
        ' always set at the end.
        If Not IsInitializing Then SetStatusLoading()
        SetButtonBackColor()
        Select Case _Report
            Case ZENTAVIO.AlriVio.Query.ReportTypes.ModalTerhadapHargaJual
                BrowseButton.Visible = True
                ' Items show product names and carry ProductNo as their value, which
                ' BrowseButton_Click relies on when it checks items by value.
                ChkCombo.VCheckedListBox1.DisplayMember = ZENTAVIO.AlriVio.DbColumns.ProductName
                ChkCombo.VCheckedListBox1.ValueMember = ZENTAVIO.AlriVio.DbColumns.ProductNo
                ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ZENTAVIO.Product)(Nothing)
                LevelNoComboBox.SelectedIndex = 0
        End Select

        ' Built after the checklist is bound, so the popup opens with the filled list.
        popup = New PopupControl.Popup(ChkCombo)

        SetStatusReady()

    End Sub

    ''' <summary>
    ''' On OK, clears every check and then checks each browsed product that matches a list item by
    ''' ProductNo. Browsed items may be Product objects, DataRowViews or DataRows; row types are
    ''' converted to Product first.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim f As New BrowseForm2
        Dim CheckedObj As IList
        Select Case _Report
            Case ZENTAVIO.AlriVio.Query.ReportTypes.ModalTerhadapHargaJual
                f.BrowseType = BrowseForm2.BrowseTypes.Products
                If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim DS As IList(Of ZENTAVIO.Product) = ChkCombo.VCheckedListBox1.DataSource

                    CheckedObj = f.CheckedObjects
                    For I2 As Integer = 0 To DS.Count - 1
                        ChkCombo.VCheckedListBox1.SetItemChecked(I2, CheckState.Unchecked)
                    Next

                    For Each it As Object In CheckedObj
                        Dim y As ZENTAVIO.Product = Nothing
                        If TypeOf (it) Is ZENTAVIO.Product Then
                            y = it
                        ElseIf TypeOf (it) Is DataRowView Then
                            y = SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(it, DataRowView).Row)
                        ElseIf TypeOf (it) Is DataRow Then
                            y = SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(it, DataRow))
                        End If

                        ' Browsed products missing from the list are skipped. For example, if the
                        ' browse returns products 7 and 9 and the list holds only 7, then only 7
                        ' ends up checked.
                        Dim gn = From p In DS Where p.ProductNo = y.ProductNo Select p
                        If gn.Count > 0 Then
                            ChkCombo.VCheckedListBox1.SetItemCheckedByValue(gn.ToList(0).ProductNo, CheckState.Checked)
                        End If
                    Next
                End If

        End Select
    End Sub

End Class
