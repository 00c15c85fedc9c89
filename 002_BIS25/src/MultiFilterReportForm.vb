Imports DevExpress.XtraEditors

''' <summary>
''' The filter dialog that the MultiFilter...ReportForm family shares: a date range, up to three
''' checked lists (each with its check-all box and browse button) and, for the detail reports, a
''' product ID. Each member of the family only says which lists it offers (SetFilter) and whether it
''' asks for the product ID; ReportTabPage opens it with ReportType and FileName, shows it, and shows
''' FormResult on OK, or calls EditReport to change the layout.
''' </summary>
Public Class MultiFilterReportForm
    Inherits XtraForm

    Private _Report As ZENTAVIO.AlriVio.Query.ReportTypes
    Private _FileName As String = ""
    Private frmResult As Form = Nothing

    ''' <summary>
    ''' One checked list: the rows its entity table holds, how they are shown and keyed, and the browse
    ''' dialog that picks from the same table.
    ''' </summary>
    Private Class FilterList
        Public Caption As String
        Public DisplayMember As String
        Public ValueMember As String
        Public BrowseType As BrowseForm2.BrowseTypes
        Public LoadRows As Func(Of IList)
        Public ToEntity As Func(Of DataRow, Object)
        Public ChkCombo As New CheckedListBoxUserControl
        Public Popup As PopupControl.Popup
    End Class

    Private ReadOnly _Filters As New List(Of FilterList)
    Private _HasProductID As Boolean

    ''' <summary>
    ''' Holds the preview ReportForm after a preview, otherwise Nothing.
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

    ''' <summary>
    ''' A custom layout name, with or without ".repx". A blank value means the default layout for
    ''' ReportType is used.
    ''' </summary>
    Public Property FileName As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

    ''' <summary>
    ''' Adds the next checked list (the first goes to the report as SelectObject, the second as
    ''' SelectedObject2, the third as SelectedObject3), filled from table T, shown by DisplayMember and
    ''' keyed by ValueMember, which is also T's key property.
    ''' </summary>
    Protected Sub SetFilter(Of T As {New, Class})(ByVal Caption As String, ByVal DisplayMember As String, ByVal ValueMember As String, ByVal BrowseType As BrowseForm2.BrowseTypes)
        _Filters.Add(New FilterList With {.Caption = Caption, .DisplayMember = DisplayMember, .ValueMember = ValueMember, .BrowseType = BrowseType,
                                          .LoadRows = Function() SQL.SelectTable(Of T)(),
                                          .ToEntity = Function(row As DataRow) SQL.ConvertToObject(Of T)(row)})
    End Sub

    ''' <summary>
    ''' The detail reports also take a product ID, passed to the report as whereparameter.
    ''' </summary>
    Protected Sub SetProductIDFilter()
        _HasProductID = True
    End Sub

    Private Function RowLabel(ByVal i As Integer) As Label
        Return {ActorLabel, Actor2, Actor3}(i)
    End Function

    Private Function RowCheckAll(ByVal i As Integer) As CheckBox
        Return {CheckAllCheckBox, CheckBox1, CheckBox2}(i)
    End Function

    Private Function RowSelectButton(ByVal i As Integer) As Button
        Return {SelectButton, SelectButton2, SelectButton3}(i)
    End Function

    Private Function RowBrowseButton(ByVal i As Integer) As Button
        Return {BrowseButton, BrowseButton2, BrowseButton3}(i)
    End Function

    Private Sub SetButtonBackColor()
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        For i As Integer = 0 To 2
            RowSelectButton(i).BackColor = MainForm.ThemeColor
            RowBrowseButton(i).BackColor = MainForm.ThemeColor
        Next
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub FilterReportForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub

    Public Overloads Sub Dispose()
        For Each f As FilterList In _Filters
            If f.Popup IsNot Nothing Then f.Popup.Dispose()
            f.ChkCombo.Dispose()
        Next
        MyBase.Dispose()
    End Sub

#Region "Preview and Print"

    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        Return ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & DefaultFileName
    End Function

    ''' <summary>
    ''' Maps FileName into the custom report folder and adds ".repx" when it is missing.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim ReportPath As String = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & DefaultFileName
        If _FileName.Trim() <> "" Then
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                ReportPath = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName
            Else
                ReportPath = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\" & FileName & ".repx"
            End If
        End If
        Return ReportPath
    End Function

    ''' <summary>
    ''' The custom layout named by FileName wins when that file exists. Otherwise the report folder's
    ''' layout named after the report type is used, as the family's default layouts are named; a
    ''' number that stands under several names has its layout under one of them.
    ''' </summary>
    Private Function GetReportFilename() As String
        Dim ReportPath As String = ""
        If _FileName IsNot Nothing AndAlso _FileName.Trim() <> "" Then
            ReportPath = CustomReportFileName(_FileName)
        End If
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            ReportPath = ReportFileName(_Report.ToString() & ".repx")
            For Each Name As String In [Enum].GetNames(GetType(ZENTAVIO.AlriVio.Query.ReportTypes))
                If CInt([Enum].Parse(GetType(ZENTAVIO.AlriVio.Query.ReportTypes), Name)) = _Report AndAlso My.Computer.FileSystem.FileExists(ReportFileName(Name & ".repx")) Then ReportPath = ReportFileName(Name & ".repx")
            Next
        End If
        Return ReportPath
    End Function

    ''' <summary>
    ''' Builds the report from the current filters. Preview hands the viewer back through FormResult
    ''' with DialogResult OK; print and export run here and set DialogResult Yes. A missing layout
    ''' shows a warning and leaves the dialog open.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, ByVal IsSave As Boolean)
        SetStatusLoading()

        Dim ReportPath As String = GetReportFilename()
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            SetStatusReady()
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        Dim Report As New ReportForm
        Dim XtraReport1 As New DevExpress.XtraReports.UI.XtraReport
        XtraReport1.LoadLayout(ReportPath)
        Report.DocumentViewer1.DocumentSource = XtraReport1
        Report.ReportType = _Report
        Report.ReportPath = ReportPath

        ' With the date filter off, both dates are Nothing rather than the values still shown.
        If DateCheckBox.Checked Then
            Report.FromDate = FromDateTimePicker.Value
            Report.ToDate = ToDateTimePicker.Value
        Else
            Report.FromDate = Nothing
            Report.ToDate = Nothing
        End If

        ' An empty selection is passed as an empty list, never Nothing.
        Dim Selected As New List(Of IList(Of Object))
        For Each f As FilterList In _Filters
            Dim items As IList(Of Object) = f.ChkCombo.VCheckedListBox1.CheckedItems
            Selected.Add(If(items IsNot Nothing AndAlso items.Count > 0, items, New List(Of Object)))
        Next
        If Selected.Count > 0 Then Report.SelectObject = Selected(0)
        If Selected.Count > 1 Then Report.SelectedObject2 = Selected(1)
        If Selected.Count > 2 Then Report.SelectedObject3 = Selected(2)
        If _HasProductID Then Report.whereparameter = ProductIDTextBox.Text

        Report.IsInvoice = False
        Report.SetDataSource()
        SetStatusReady()

        If IsPreview Then frmResult = Report
        Me.DialogResult = Windows.Forms.DialogResult.OK
        If IsPrint Then
            Report.PrintReport()
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        ElseIf IsSave Then
            Report.ExportReport()
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
        If Not IsPreview Then
            Report.Dispose()
            XtraReport1.Dispose()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the resolved layout in the designer. If the designer ends with a file name, only the bare
    ''' file name is stored for this report type; CustomReportFileName puts the folder back.
    ''' </summary>
    Public Sub EditReport()
        Dim ReportPath As String = GetReportFilename()
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        Dim RepDsg As New ReportDesignerForm
        RepDsg.ReportDesigner1.OpenReport(ReportPath)
        RepDsg.ShowDialog()
        If RepDsg.ReportDesigner1.ActiveDesignPanel IsNot Nothing Then
            If RepDsg.ReportDesigner1.ActiveDesignPanel.FileName IsNot Nothing AndAlso
                RepDsg.ReportDesigner1.ActiveDesignPanel.FileName.Trim() <> "" Then
                SQL.UpdateReportFileName(_Report, IO.Path.GetFileName(RepDsg.ReportDesigner1.ActiveDesignPanel.FileName))
            End If
        End If
        RepDsg.Dispose()
        BISGlobalFunction.RefreshReport()
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        PrintOrPreview(False, True, False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False, False)
    End Sub

    Private Sub SaveReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub

#End Region

#Region "Filters"

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    ''' <summary>
    ''' Binds each list the form offers to its table and wraps it in its popup; the rows it does not
    ''' offer are hidden and what lies below them moves up.
    ''' </summary>
    Private Sub FilterReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetButtonBackColor()

        Dim Top As Integer = SelectButton.Top
        Dim RowHeight As Integer = SelectButton2.Top - SelectButton.Top
        For i As Integer = 0 To 2
            Dim Shown As Boolean = i < _Filters.Count
            For Each c As Control In New Control() {RowLabel(i), RowCheckAll(i), RowSelectButton(i), RowBrowseButton(i)}
                c.Visible = Shown
            Next
            If Shown Then
                Dim f As FilterList = _Filters(i)
                RowLabel(i).Text = f.Caption
                With f.ChkCombo.VCheckedListBox1
                    .DisplayMember = f.DisplayMember
                    .ValueMember = f.ValueMember
                    .DataSource = f.LoadRows()
                End With
                f.Popup = New PopupControl.Popup(f.ChkCombo)
                Top += RowHeight
            End If
        Next
        Label6.Visible = _HasProductID
        ProductIDTextBox.Visible = _HasProductID
        ' The lists in use are the first rows; the product ID row and the buttons move up over the rest.
        Dim Shift As Integer = ProductIDTextBox.Top - Top
        ProductIDTextBox.Top -= Shift
        Label6.Top -= Shift
        If Not _HasProductID Then Shift += RowHeight
        SplitButton1.Top -= Shift
        CloseButton.Top -= Shift
        Me.Height -= Shift

        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click, SelectButton2.Click, SelectButton3.Click
        Dim i As Integer = Array.IndexOf(New Button() {SelectButton, SelectButton2, SelectButton3}, sender)
        _Filters(i).Popup.Show(DirectCast(sender, System.Windows.Forms.Control))
    End Sub

    ''' <summary>
    ''' Checks or unchecks every row of the list by index. Nothing happens before Load has bound it.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllCheckBox.CheckedChanged, CheckBox1.CheckedChanged, CheckBox2.CheckedChanged
        Dim i As Integer = Array.IndexOf(New CheckBox() {CheckAllCheckBox, CheckBox1, CheckBox2}, sender)
        If i >= _Filters.Count Then Exit Sub
        Dim list = _Filters(i).ChkCombo.VCheckedListBox1
        If TypeOf list.DataSource Is IList Then
            For Row As Integer = 0 To DirectCast(list.DataSource, IList).Count - 1
                list.SetItemChecked(Row, If(DirectCast(sender, CheckBox).Checked, CheckState.Checked, CheckState.Unchecked))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list's selection with the one picked in the browse dialog: every row is unchecked
    ''' first, then each picked entity (an entity, a DataRowView or a DataRow) is checked by its key.
    ''' Picked entities missing from the list are ignored.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click, BrowseButton2.Click, BrowseButton3.Click
        Dim f As FilterList = _Filters(Array.IndexOf(New Button() {BrowseButton, BrowseButton2, BrowseButton3}, sender))
        Dim ObjBrowse As New BrowseForm2
        ObjBrowse.BrowseType = f.BrowseType
        If ObjBrowse.ShowDialog() = DialogResult.OK Then
            Dim AllData As IList = DirectCast(f.ChkCombo.VCheckedListBox1.DataSource, IList)
            For Row As Integer = 0 To AllData.Count - 1
                f.ChkCombo.VCheckedListBox1.SetItemChecked(Row, CheckState.Unchecked)
            Next
            Dim Keys As List(Of Object) = (From o As Object In AllData Select CallByName(o, f.ValueMember, CallType.Get)).ToList()
            For Each item As Object In ObjBrowse.CheckedObjects
                If TypeOf item Is DataRowView Then
                    item = f.ToEntity(CType(item, DataRowView).Row)
                ElseIf TypeOf item Is DataRow Then
                    item = f.ToEntity(CType(item, DataRow))
                End If
                Dim Key As Object = CallByName(item, f.ValueMember, CallType.Get)
                If Keys.Contains(Key) Then f.ChkCombo.VCheckedListBox1.SetItemCheckedByValue(Key, CheckState.Checked)
            Next
        End If
    End Sub

#End Region
End Class
