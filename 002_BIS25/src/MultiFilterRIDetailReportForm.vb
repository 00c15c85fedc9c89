' Gathers filters for a report (an optional date range, checked suppliers, checked products and a
' free-text value) and passes them to a ReportForm, which loads a layout file and then prints,
' previews or exports it. GetReportFilename picks the layout: a custom file built from FileName in
' the custom report folder if it exists, or else a default layout chosen by ReportType. Load fills
' two checked list controls with suppliers and products and wraps each in a popup; the browse
' dialogs re-check those same lists. Callers set ReportType, and optionally FileName, before
' showing the form, then read FormResult after a preview, or call EditReport to open the layout in
' the designer.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports System.IO
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraReports.UI
Imports DevExpress.Dashboard

Public Class MultiFilterRIDetailReportForm
    Private _Report As ReportTypes
    Private _FileName As String = ""
    ''' <summary>
    ''' Set only when a preview succeeds; it stays Nothing after print, export or a missing layout.
    ''' The preview ReportForm is not disposed here, so whoever reads FormResult owns it.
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
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.SplitButton1.BackColor = MainForm.ThemeColor
        Me.SelectButton.BackColor = MainForm.ThemeColor
        Me.BrowseButton.BackColor = MainForm.ThemeColor
        Me.SelectButton2.BackColor = MainForm.ThemeColor
        Me.BrowseButton2.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Disposal is queued with BeginInvoke so it runs after the closing event has finished rather
    ''' than during it. AddressOf Dispose binds to the parameterless Dispose declared below, so the
    ''' popups and checked list controls are released as well.
    ''' </summary>
    Private Sub FilterReportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub

    ''' <summary>
    ''' Joins the folder and name with a backslash and does no other checks. For example,
    ''' ReportFolder "C:\R" and "DetailRIReport.repx" give "C:\R\DetailRIReport.repx".
    ''' </summary>
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        ReportFileName = MySettings.ReportFolder + "\" + DefaultFileName

    End Function

    ''' <summary>
    ''' When _FileName is not blank, it replaces DefaultFileName. ".repx" is added unless the name
    ''' already contains it anywhere, and the InStr text compare ignores case. With folder "C:\C",
    ''' "Mine" gives "C:\C\Mine.repx" and "Mine.REPX" gives "C:\C\Mine.REPX".
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        CustomReportFileName = MySettings.CustomReportFolder + "\" + DefaultFileName
        If _FileName.Trim <> "" Then
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                CustomReportFileName = MySettings.CustomReportFolder + "\" + FileName
            Else
                CustomReportFileName = MySettings.CustomReportFolder + "\" + FileName + ".repx"
            End If

        End If
    End Function

    ''' <summary>
    ''' The custom path is tried first. If it is missing or was never built, FileExists fails on ""
    ''' and the default layout for _Report is used. For a report type not listed in the Select, the
    ''' result stays the custom path or "", and callers then show the not-found warning.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ZENTAVIO.AlriVio.Query.ReportTypes) As String
        Dim FileName As String = ""

        If Not _FileName Is Nothing AndAlso _FileName.Trim <> "" Then
            FileName = CustomReportFileName(_FileName)
        End If

        If Not My.Computer.FileSystem.FileExists(FileName) Then
            Select Case _Report
                Case ReportTypes.PenerimaanItemByInvoice
                    FileName = ReportFileName("DetailRIReport.repx")
                Case ReportTypes.DetailReceiveSN
                    FileName = ReportFileName("ReceiveDetailSN.repx")
                Case ReportTypes.DetailReceiveKombinasiSN
                    FileName = ReportFileName("DetailRIKombinasiReport.repx")
            End Select
        End If

        Return FileName
    End Function
    Private Sub SaveReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub
    ''' <summary>
    ''' Exactly one of the three flags is expected to be True. The layout is resolved and loaded,
    ''' every filter is copied onto a new ReportForm, and then that form prints, exports or is
    ''' handed back for preview.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, ByVal IsSave As Boolean)
        SetStatusLoading()
        Dim FileName As String = ""
        FileName = GetReportFilename(_Report)

        Dim frmReport As New ReportForm
        Dim Report As New XtraReport
        frmReport.DocumentViewer1.DocumentSource = Report
        frmReport.ReportType = _Report

        ' A Nothing date on both ends tells ReportForm that no date range was chosen when the date
        ' box is unchecked.
        Dim DefaultDate As Date? = Nothing

        If My.Computer.FileSystem.FileExists(FileName) Then
            Report.LoadLayout(FileName)
            frmReport.ReportPath = FileName

        End If

        If Me.DateCheckBox.Checked Then
            frmReport.FromDate = Me.FromDateTimePicker.Value
            frmReport.ToDate = Me.ToDateTimePicker.Value
        Else
            frmReport.FromDate = DefaultDate
            frmReport.ToDate = DefaultDate
        End If
        ' An empty selection is passed as a new empty list rather than Nothing, so ReportForm
        ' always receives a collection. The same rule holds for the product selection below.
        If Not ChkCombo.VCheckedListBox1.CheckedItems Is Nothing AndAlso ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then
            frmReport.SelectObject = ChkCombo.VCheckedListBox1.CheckedItems
        Else
            frmReport.SelectObject = New List(Of Object)
        End If
        If Not ChkCombo3.VCheckedListBox1.CheckedItems Is Nothing AndAlso ChkCombo3.VCheckedListBox1.CheckedItems.Count > 0 Then
            frmReport.SelectedObject2 = ChkCombo3.VCheckedListBox1.CheckedItems
        Else
            frmReport.SelectedObject2 = New List(Of Object)
        End If
        frmReport.whereparameter = ProductIDTextBox.Text

        ' When the layout is missing, both new objects are disposed and this form stays open so
        ' the user can try again.
        If Not My.Computer.FileSystem.FileExists(FileName) Then
            SetStatusReady()
            MessageBox.ShowReportNotFindWarning()
            frmReport.Dispose()
            Report.Dispose()
        Else
            frmReport.ReportPath = FileName
            frmReport.IsInvoice = False
            frmReport.DocumentViewer1.DocumentSource = Report
            SetStatusReady()

            ' SetDataSource is called only after every filter property above has been assigned.
            frmReport.SetDataSource()

            If IsPreview Then
                frmResult = frmReport

            End If
            ' DialogResult OK means a preview is waiting in FormResult, while Yes means the report
            ' was printed or exported. Callers can use this to decide whether to show FormResult.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If IsPrint Then
                frmReport.PrintReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            ElseIf IsSave Then
                frmReport.ExportReport()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            End If
            ' In the preview case frmReport and Report stay alive, because the caller displays
            ' them through FormResult.
            If Not IsPreview Then
                frmReport.Dispose()
                Report.Dispose()
            End If
            Me.Close()
        End If
    End Sub

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub
    ''' <summary>
    ''' Opens the resolved layout in a modal designer. After the designer closes, if its active
    ''' panel has a file name, only the name part (without folder) is stored for _Report through
    ''' SQL.UpdateReportFileName, and then RefreshReport runs.
    ''' </summary>
    Public Sub EditReport()
        Dim FileName As String = ""
        Dim Report As New XtraReport
        FileName = GetReportFilename(_Report)

        If Not My.Computer.FileSystem.FileExists(FileName) Then
            MessageBox.ShowReportNotFindWarning()
        Else
            Report.LoadLayout(FileName)
            Dim frmReport As New ReportDesignerForm
            frmReport.ReportDesigner1.OpenReport(FileName)
            frmReport.ShowDialog()

            If Not frmReport.ReportDesigner1.ActiveDesignPanel Is Nothing Then
                If Not frmReport.ReportDesigner1.ActiveDesignPanel.FileName Is Nothing AndAlso frmReport.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                    Dim NewFileName As String = Path.GetFileName(frmReport.ReportDesigner1.ActiveDesignPanel.FileName)
                    SQL.UpdateReportFileName(_Report, NewFileName)
                End If
            End If
            frmReport.Dispose()
            RefreshReport()
        End If


    End Sub

    ''' <summary>
    ''' ChkCombo holds suppliers and ChkCombo3 holds products. Both are created with the form, but
    ''' their popups only exist once Load has run.
    ''' </summary>
    Dim WithEvents ChkCombo As  New CheckedListBoxUserControl
    Dim WithEvents popup As PopupControl.Popup
    Dim WithEvents ChkCombo3 As  New CheckedListBoxUserControl
    Dim WithEvents popup3 As PopupControl.Popup
    ''' <summary>
    ''' Disposes each popup before the control it hosts, then the base form. A popup is skipped when
    ''' Load never created it.
    ''' </summary>
    Public Overloads Sub Dispose()
        If popup IsNot Nothing Then popup.Dispose()
        ChkCombo.Dispose()
        If popup3 IsNot Nothing Then popup3.Dispose()
        ChkCombo3.Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub SelectButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButton.Click
        popup.Show(SelectButton)
    End Sub

    ''' <summary>
    ''' Checks or unchecks every supplier by index, up to the count of the bound list. Nothing
    ''' happens if the DataSource is not an IList.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckAllCheckBox.CheckedChanged
        If Not ChkCombo.VCheckedListBox1.DataSource Is Nothing Then
            If TypeOf ChkCombo.VCheckedListBox1.DataSource Is IList Then
                Dim ObjectList As IList = ChkCombo.VCheckedListBox1.DataSource
                For i As Integer = 0 To ObjectList.Count - 1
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
        PrintOrPreview(False, True, False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False, False)
    End Sub

    ''' <summary>
    ''' The status bar changes are skipped while IsInitializing is True.
    ''' </summary>
    Private Sub FilterReportForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If IsInitializing = False Then
            SetStatusLoading()
        End If


        SetFormIcon(Me)

        SetButtonBackColor()


        Me.BrowseButton.Visible = True

        ' DisplayMember and ValueMember are set before DataSource, so binding uses those columns
        ' from the start. SetItemCheckedByValue in the browse handlers matches against
        ' ValueMember.
        ChkCombo.VCheckedListBox1.DisplayMember = DbColumns.SupplierName
        ChkCombo.VCheckedListBox1.ValueMember = DbColumns.SupplierNo
        ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Supplier)(Nothing)


        ChkCombo3.VCheckedListBox1.DisplayMember = DbColumns.ProductName
        ChkCombo3.VCheckedListBox1.ValueMember = DbColumns.ProductNo
        ChkCombo3.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)(Nothing)

        ' The popups wrap the already-filled controls. SelectButton and SelectButton2 show them
        ' anchored under the button that was clicked.
        popup = New PopupControl.Popup(ChkCombo)

        popup3 = New PopupControl.Popup(ChkCombo3)
        If IsInitializing = False Then
            SetStatusReady()
        End If

    End Sub

    ''' <summary>
    ''' The browse dialog replaces the current supplier selection: all items are unchecked first,
    ''' and then each supplier chosen in the dialog is checked.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseButton.Click
        Dim Browse As New BrowseForm2
        Browse.BrowseType = BrowseForm2.BrowseTypes.Supplier
        If Browse.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim DroppingList As IList(Of Supplier) = ChkCombo.VCheckedListBox1.DataSource
            Dim Selection As IList = Browse.CheckedObjects
            For i As Integer = 0 To DroppingList.Count - 1
                ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next

            ' A chosen row can be a Supplier, a DataRowView or a DataRow. The row forms are turned
            ' into a Supplier with SQL.ConvertToObject.
            For Each rowData In Selection
                Dim Cast As Supplier = Nothing

                If TypeOf rowData Is Supplier Then
                    Cast = rowData
                ElseIf TypeOf rowData Is DataRowView Then
                    Cast = SQL.ConvertToObject(Of Supplier)(CType(rowData, DataRowView).Row)
                ElseIf TypeOf rowData Is DataRow Then
                    Cast = SQL.ConvertToObject(Of Supplier)(CType(rowData, DataRow))
                End If

                ' The match is made on SupplierNo, so a supplier missing from the loaded list is
                ' silently skipped. If more than one item matches, the first one is used.
                Dim Found = From p As Supplier In DroppingList
                            Where p.SupplierNo = Cast.SupplierNo

                If Found.Count > 0 Then
                    ChkCombo.VCheckedListBox1.SetItemCheckedByValue(Found.ToList(0).SupplierNo, CheckState.Checked)
                End If
            Next

        End If
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FromDateTimePicker.ValueChanged

    End Sub

    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToDateTimePicker.ValueChanged

    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub ActorLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ActorLabel.Click, Label4.Click

    End Sub

    Private Sub Label2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub BrowseButton2_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Handles BrowseButton2 and does the same as the supplier browse for products. It unchecks
    ''' every product, then checks each chosen product matched by ProductNo.
    ''' </summary>
    Private Sub BrowseButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseButton2.Click
        Dim Browse As New BrowseForm2
        Browse.BrowseType = BrowseForm2.BrowseTypes.Products
        If Browse.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim DroppingList As IList(Of Product) = ChkCombo3.VCheckedListBox1.DataSource
            Dim Selection As IList = Browse.CheckedObjects
            For i As Integer = 0 To DroppingList.Count - 1
                ChkCombo3.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
            Next

            For Each rowData In Selection
                Dim Cast As Product = Nothing

                If TypeOf rowData Is Product Then
                    Cast = rowData
                ElseIf TypeOf rowData Is DataRowView Then
                    Cast = SQL.ConvertToObject(Of Product)(CType(rowData, DataRowView).Row)
                ElseIf TypeOf rowData Is DataRow Then
                    Cast = SQL.ConvertToObject(Of Product)(CType(rowData, DataRow))
                End If

                Dim Found = From p As Product In DroppingList
                            Where p.ProductNo = Cast.ProductNo

                If Found.Count > 0 Then
                    ChkCombo3.VCheckedListBox1.SetItemCheckedByValue(Found.ToList(0).ProductNo, CheckState.Checked)
                End If
            Next

        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' This is the check-all box for products. It sets every item in ChkCombo3 to checked or
    ''' unchecked by index, with the same IList guard as the supplier version.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox2.CheckedChanged
        If Not ChkCombo3.VCheckedListBox1.DataSource Is Nothing Then
            If TypeOf ChkCombo3.VCheckedListBox1.DataSource Is IList Then
                Dim ObjectList As IList = ChkCombo3.VCheckedListBox1.DataSource
                For i As Integer = 0 To ObjectList.Count - 1
                    If CheckBox2.Checked Then
                        ChkCombo3.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                    Else
                        ChkCombo3.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    End If

                Next
            End If

        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Shows the product list popup anchored to SelectButton2. The popup3 object is created in
    ''' Load.
    ''' </summary>
    Private Sub SelectButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButton2.Click
        popup3.Show(SelectButton2)
    End Sub
End Class
