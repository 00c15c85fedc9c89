' Collects a remark on a themed dialog. Save sets DialogResult to OK, which closes a modally shown
' form, and the closing handler calls RefreshCategory only for that result.
Imports ZENTAVIO.AlriVio

Public Class RemarksForm
    Public Sub SetbuttonBackColor()
        Me.SaveButton.BackColor = MainForm.ThemeColor
        ' Transparancy is a percentage, while Opacity takes 0 to 1: 80 becomes 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    Private Sub CategoryForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing by other means skips the refresh.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshCategory()
        End If
    End Sub

    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SetbuttonBackColor()
        SetFormIcon(Me)
    End Sub

    Private Sub ClearField()
        RemarksMultiTypeTextBox.Clear()
        RemarksMultiTypeTextBox.Focus()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
