''' <summary>
''' A dialog whose two buttons each set a DialogResult and close it; on load it colours both buttons
''' with MainForm.ThemeColor, and on closing with OK it runs CheckUpdate.
''' </summary>
Public Class NewVersionInfoForm
    Sub SetbuttonBackColor()
        CheckUpdateButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub NewVersionInfoForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
        ' Any other result, including Cancel from CloseButton, closes the form without checking.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            CheckUpdate()
        End If

    End Sub

    Private Sub NewVersionInfoForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetbuttonBackColor()
        SetFormIcon(Me)
    End Sub

    Private Sub CheckUpdateButton_Click(sender As Object, e As EventArgs) Handles CheckUpdateButton.Click
        ' Setting OK here makes the FormClosed handler run CheckUpdate.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
