Imports System.Data.SqlClient

''' <summary>
''' Changes the password of EditedObject (the logged-in user). The old password must match the
''' stored one, and the new one must be typed twice; it is stored encrypted as UserForm stores it.
''' </summary>
Public Class ChangePassForm

    Public Property EditedObject As User

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ChangePassForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFormIcon(Me)
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        If OldPasswordTextBox.Text = "" Then
            ShowOldPasswordWarning()
            OldPasswordTextBox.Focus()
        ElseIf NewPasswordTextBox.Text.Trim = "" Then
            ShowNewPasswordWarning()
            NewPasswordTextBox.Focus()
        ElseIf RepeatPasswordTextBox.Text.Trim = "" Then
            ShowRepeatPasswordWarning()
            RepeatPasswordTextBox.Focus()
        ElseIf NewPasswordTextBox.Text <> RepeatPasswordTextBox.Text Then
            ShowPasswordDifferentWarning()
            NewPasswordTextBox.Focus()
        ElseIf IxroRel.Cryptography.TripleDES.Encrypt(OldPasswordTextBox.Text) <> EditedObject.Password Then
            ShowOldPasswordWrongWarning()
            OldPasswordTextBox.Focus()
        Else
            Dim newPassword As String = IxroRel.Cryptography.TripleDES.Encrypt(NewPasswordTextBox.Text)
            Dim sqltext As String = "UPDATE " & DbTable.Users & " SET " & DbColumns.Password & "=@Password WHERE " & DbColumns.UserName & "=@UserName"
            SQL.ExecuteNonQuery(CommandType.Text, sqltext, New System.Data.Common.DbParameter() {New SqlParameter("@Password", newPassword), New SqlParameter("@UserName", EditedObject.UserName)})
            EditedObject.Password = newPassword
            ShowPasswordChanges()
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub
End Class
