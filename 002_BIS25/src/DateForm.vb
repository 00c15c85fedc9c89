''' <summary>
''' Asks for a date or a date range. The pickers are used only while DateCheckBox is ticked; the
''' caller reads DateTimePicker, or FromDateTimePicker and ToDateTimePicker, after OK.
''' </summary>
Public Class DateForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub DateForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFormIcon(Me)
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        DateTimePicker.Enabled = DateCheckBox.Checked
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub
End Class
