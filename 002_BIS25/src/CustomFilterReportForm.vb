' Lets the user pick a date range and, for some report types, a set of checked items, then builds
' a CustomReportForm from an XtraReport layout file and hands it on. The Load handler sets up the
' controls for ReportType. PrintOrPreview then reads those controls, finds the layout path through
' GetReportFilename and copies the filter values into the report form. A preview only stores that
' form in FormResult and closes with DialogResult.OK, leaving its display to the caller; printing
' or exporting happens here and closes with DialogResult.Yes. ReportType must be set before the
' form loads, because Load reads it.
Imports Pelsanix.AdoNetOOP
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.BusinessEntity
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.CustomQuery

Public Class CustomFilterReportForm
	''' <summary>
	''' Holds the built report form after a preview; it stays Nothing after print or export, so
	''' callers check for DialogResult.OK before using it.
	''' </summary>
	Private frmResult As Form = Nothing
	Public ReadOnly Property FormResult() As Form
		Get
			Return frmResult
		End Get
	End Property
    Private _Report As CustomReportTypes
    Public Property ReportType() As CustomReportTypes
        Get
            Return _Report
        End Get
        Set(ByVal Value As CustomReportTypes)
            _Report = Value
        End Set
    End Property
	''' <summary>
	''' Starts as an empty string so the Trim call in CustomReportFileName has a value;
	''' GetReportFilename also guards against Nothing.
	''' </summary>
	Private _FileName As String = ""
	Public Property FileName() As String
		Get
			Return _FileName
		End Get
		Set(ByVal Value As String)
			_FileName = Value
		End Set
    End Property
    Private Sub SetButtonBackColor()
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SelectButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Every close also disposes this form, so it cannot be shown again; the separate CustomReport
    ''' kept in FormResult is not disposed here.
    ''' </summary>
    Private Sub FilterReportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a layout path under CustomReportFolder and appends .repx unless FileName already
    ''' contains it anywhere, ignoring case. For example, FileName Saldo gives
    ''' CustomReportFolder\Saldo.repx, while Saldo.REPX is kept as is. DefaultFileName is used only
    ''' when FileName is blank.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim ReportName As String
        ReportName = MySettings.CustomReportFolder & "\" & DefaultFileName
        If _FileName.Trim <> "" Then
            If InStr(Me.FileName, ".repx", CompareMethod.Text) > 0 Then
                ReportName = MySettings.CustomReportFolder & "\" & Me.FileName
            Else
                ReportName = MySettings.CustomReportFolder & "\" & Me.FileName & ".repx"
            End If
        End If
        Return ReportName
    End Function

    ''' <summary>
    ''' Returns the custom layout path when FileName is set and that file exists. Otherwise
    ''' NeracaSaldoV2 falls back to its default layout, and any other type gets the missing path or
    ''' an empty string, so PrintOrPreview loads no layout.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As CustomReportTypes) As String
        Dim S As String = ""
        If Me.FileName IsNot Nothing AndAlso Me.FileName.Trim <> "" Then
            S = CustomReportFileName(Me.FileName)
        End If
        If My.Computer.FileSystem.FileExists(S) = False Then
            Select Case _Report
				Case CustomReportTypes.NeracaSaldoV2
                    ' The default layout under ReportFolder is used whatever FileName holds.
                    S = MySettings.ReportFolder & "\" & "NeracaSaldoReportV2.repx"
            End Select
        End If
        Return S
    End Function

    ''' <summary>
    ''' Works like CustomReportFileName, but under ReportFolder and with the .rpt extension.
    ''' </summary>
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        Dim ReportName As String
        ReportName = MySettings.ReportFolder & "\" & DefaultFileName
        If Me.FileName <> "" Then
            If InStr(Me.FileName, ".rpt", CompareMethod.Text) > 0 Then
                ReportName = MySettings.ReportFolder & "\" & Me.FileName
            Else
                ReportName = MySettings.ReportFolder & "\" & Me.FileName & ".rpt"
            End If
        End If
        Return ReportName
    End Function

	''' <summary>
	''' IsPrint takes precedence over IsSave. IsPreview can be combined with either, and in that
	''' case DialogResult ends as Yes, because the print or save branch runs after the preview
	''' branch.
	''' </summary>
	Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, ByVal IsSave As Boolean)
		Dim CustomReport As New CustomReportForm
		Dim RptDocument As New DevExpress.XtraReports.UI.XtraReport
        CustomReport.ReportType = Me.ReportType
        CustomReport.DocumentViewer1.DocumentSource = RptDocument
		Dim ReportName As String
		If DateCheckBox.Checked Then
            CustomReport.FromDate = FromDateTimePicker.Value
            CustomReport.ToDate = ToDateTimePicker.Value
        Else
            CustomReport.FromDate = Nothing
            CustomReport.ToDate = Nothing
        End If
		' Checked items are passed only while the selection button is enabled, so NeracaSaldoV2,
		' which disables it in Load, sends no selection.
		If SelectButton.Enabled Then
			CustomReport.SelectedAccount = ChkCombo.VCheckedListBox1.CheckedItems
		End If
		ReportName = GetReportFilename(ReportType)
		CustomReport.ReportType = ReportType
		' When no layout file exists, the report keeps the blank XtraReport created above.
		If My.Computer.FileSystem.FileExists(ReportName) Then
			RptDocument.LoadLayout(ReportName)
			CustomReport.ReportPath = ReportName
		End If
		Select Case ReportType
			Case CustomReportTypes.None
				'Do Nothing
		End Select
		CustomReport.ReportPath = ReportName
		CustomReport.IsInvoice = False
		CustomReport.DocumentViewer1.DocumentSource = RptDocument
		' Called last, once every filter value, the path and the document are in place.
		CustomReport.SetDataSource()
        SetStatusReady()
		If IsPreview Then
			frmResult = CustomReport
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
        If IsPrint Then
			CustomReport.PrintReport()
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        ElseIf IsSave Then
			CustomReport.ExportReport()
			Me.DialogResult = Windows.Forms.DialogResult.Yes
		End If
        ' For a preview the new CustomReport is not shown here; it is left for the caller to show
        ' through FormResult.
        Me.Close()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

	''' <summary>
	''' The checked list lives inside the popup created at the end of Load; SelectButton opens it
	''' and PrintOrPreview reads its checked items.
	''' </summary>
	Private WithEvents ChkCombo As New CheckedListBoxUserControl
	Private WithEvents popup As PopupControl.Popup
    Public Overloads Sub Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        popup.Show(SelectButton)
    End Sub

	''' <summary>
	''' Acts only when the list is bound to an IList, checking or unchecking each bound row by its
	''' index.
	''' </summary>
	Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckAllCheckBox.CheckedChanged
		If ChkCombo.VCheckedListBox1.DataSource IsNot Nothing Then
			If TypeOf ChkCombo.VCheckedListBox1.DataSource Is IList Then
				Dim list As IList = ChkCombo.VCheckedListBox1.DataSource
                Dim i As Integer
                For i = 0 To list.Count - 1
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
	
	Private Sub FilterReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		SetFormIcon(Me)
		SetButtonBackColor()

		' Sets up controls per report type. None binds the list to payment methods. NeracaSaldoV2
		' forces the date filter on, leaves only the start date editable and disables item
		' selection.
		Select Case _Report
			Case CustomReportTypes.None
				ChkCombo.VCheckedListBox1.DisplayMember = DbColumns.PaymentMethodName
				ChkCombo.VCheckedListBox1.ValueMember = DbColumns.PaymentMethodNo
				ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ZENTAVIO.PaymentMethod)()
			Case CustomReportTypes.NeracaSaldoV2
				DateCheckBox.Enabled = False
				DateCheckBox.Checked = True
				FromDateTimePicker.Enabled = True
				ToDateTimePicker.Enabled = False
				SelectButton.Enabled = False
				CheckAllCheckBox.Enabled = False
            Case CustomReportTypes.DESReport1
		End Select
		popup = New PopupControl.Popup(ChkCombo)
	End Sub
	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub SplitButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitButton1.Click

    End Sub

    ''' <summary>
    ''' For NeracaSaldoV2 the end date follows the start date, so a single day is sent as both
    ''' FromDate and ToDate.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
		Select Case _Report
			Case CustomReportTypes.NeracaSaldoV2
                ToDateTimePicker.Value = FromDateTimePicker.Value
        End Select
    End Sub
End Class
