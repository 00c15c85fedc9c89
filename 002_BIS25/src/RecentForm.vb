' A fixed-size dialog whose title and SemuanyaCheckBox visibility follow FormType, and whose OK
' and Batal buttons set DialogResult to OK or Cancel for the caller to read.
Imports ZENTAVIO.AlriVio

Public Class RecentForm
    Enum FormTypes
        RecentForm = 1
        ImportForm
    End Enum

    ''' <summary>
    ''' Setting this changes the form at once. The unset default, 0, matches neither enum member, so
    ''' title and checkbox stay as designed.
    ''' </summary>
    Public Property FormType As FormTypes
        Get
            Return _FormType
        End Get
        Set(ByVal value As FormTypes)
            _FormType = value
            If _FormType = FormTypes.RecentForm Then
                Me.Text = "Recent Chat"
                SemuanyaCheckBox.Visible = True
            ElseIf _FormType = FormTypes.ImportForm Then
                Me.Text = "Import POS"
                SemuanyaCheckBox.Visible = False
            End If
        End Set
    End Property
    Dim _FormType As FormTypes
    Sub SetbuttonBackColor()
        OkButton.BackColor = MainForm.ThemeColor
        BatalButton.BackColor = MainForm.ThemeColor

        ' Transparancy is read as a percentage: 80 gives an Opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub SemuanyaCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles SemuanyaCheckBox.CheckedChanged
        ' Checking the box disables both pickers; unchecking enables them again.
        DariDateTimePicker1.Enabled = Not SemuanyaCheckBox.Checked
        SampaiDateTimePicker.Enabled = Not SemuanyaCheckBox.Checked
    End Sub

    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub RecentForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Pinning both limits to the current size stops the user resizing the dialog.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        SetFormIcon(Me)
        SetbuttonBackColor()
    End Sub

    Private Sub BatalButton_Click(sender As Object, e As EventArgs) Handles BatalButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
