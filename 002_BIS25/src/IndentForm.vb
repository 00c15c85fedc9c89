''' <summary>
''' Asks the user for a whole number and hands it back through JumlahHari. Load applies the theme
''' color, the opacity setting and the icon. Save checks the text box and stores its integer, so
''' JumlahHari holds a new value only after the dialog returns OK.
''' </summary>
Public Class IndentForm
    Private _JumlahHari As Integer

    Public ReadOnly Property JumlahHari() As Integer
        Get
            Return _JumlahHari
        End Get
    End Property

    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        ButtonCancel.BackColor = MainForm.ThemeColor
        ' Transparancy is treated as a percentage. A setting of 80 gives 80 / 100 = 0.8, and VB's
        ' / returns a Double, so the result is not truncated.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetbuttonBackColor()
        SetFormIcon(Me)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' A blank or whitespace-only entry shows a warning, leaves the stored value unchanged and
        ' keeps the dialog open.
        If RemarksMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowJumlahHarinovalueWarning()
            Exit Sub
        End If

        _JumlahHari = RemarksMultiTypeTextBox.TextToInteger
        ' Setting DialogResult on a modal form closes it, so no explicit Close is needed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
