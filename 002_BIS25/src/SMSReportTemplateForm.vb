' Edits the template text of one SMSReport. The caller sets EditedObject and Status before showing
' the form. In Edit status, loading copies the stored template into the text box. Save logs an
' update, writes the text to that report's row and closes with OK. Status changes raise
' StatusFormChanged, which the form handles itself to set its title.
Imports ZENTAVIO

Public Class SMSReportTemplateForm
	Public Event StatusFormChanged(sender As Object, e As StatusForm)
    Private _EditedObject As SMSReport
    Public Property EditedObject As SMSReport
		Get
			Return _EditedObject
		End Get
		Set(value As SMSReport)
			_EditedObject = value
		End Set
	End Property

	Private _state As StatusForm = StatusForm.None
	Public Property Status As StatusForm
		Get
			Return _state
		End Get
		Set(value As StatusForm)
			' The event fires only on a real change and before _state is updated, so setting the
			' default None raises nothing.
			If value <> _state Then
				RaiseEvent StatusFormChanged(Me, value)
			End If
			_state = value
		End Set
	End Property

	Public Enum StatusForm
		Add
		Edit
		View
		None
	End Enum

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
		' Whitespace-only text skips the write, yet the dialog still returns OK.
		If TemplateMultiTypeTextBox.Text.Trim <> "" Then

			SQL.InsertLog(BISFramework.Query.EnumActionType.Update, _EditedObject.SMSReportNo.ToString, Nothing, Nothing, "Template", Nothing, Nothing)

			SQL.AddUpdateQuery(BISFramework.DbTable.SMSReport, BISFramework.DbColumns.Template, BISFramework.DbColumns.SMSReportNo, _EditedObject.SMSReportNo, TemplateMultiTypeTextBox.Text)

		End If
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        ' The setting is read as a percentage, so 80 gives an opacity of 0.8.
        Me.Opacity = BISFramework.MySettings.Transparancy / 100
    End Sub

	Private Sub SMSReportTemplateForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Me.Dispose()
	End Sub

	Private Sub SMSReportTemplateForm_Load(sender As Object, e As EventArgs) Handles Me.Load
		If Not IsInitializing Then
			SetStatusLoading()
		End If
        SetbuttonBackColor()
		SetFormIcon(Me)
		' Equal minimum and maximum sizes pin the form to its designer size.
		Me.MinimumSize = Me.Size
		Me.MaximumSize = Me.Size

		If _state = StatusForm.Edit Then
			TemplateMultiTypeTextBox.Text = _EditedObject.Template
		End If

		If Not IsInitializing Then
			SetStatusReady()
		End If
	End Sub

	Private Sub TemplateForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
		' Every status other than Add, including View and None, gets the edit title.
		If e = StatusForm.Add Then
            Me.Text = "SMS Report [Baru]"
		Else
            Me.Text = "SMS Report [Ubah]"
		End If
	End Sub
End Class
