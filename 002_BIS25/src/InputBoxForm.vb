''' <summary>
''' Input dialog whose buttons only report the user's choice: Save returns OK and Close returns
''' Cancel, and both close the form. This class never reads or checks the text box. Load applies the
''' shared theme color, the opacity setting and the form icon before the dialog is shown.
''' </summary>
Public Class InputBoxForm
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Same percentage-to-fraction conversion as IndentForm: a Transparancy of 80 gives an
        ' Opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetbuttonBackColor()
        SetFormIcon(Me)
    End Sub

    Private Sub ClearField()
        CategoryNameMultiTypeTextBox.Clear()
        CategoryNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Nothing is validated before OK, so an empty text box still returns OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
