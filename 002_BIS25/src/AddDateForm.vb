' Modal dialog whose OK and Cancel buttons only set DialogResult and close, so the caller reads
' the controls afterwards. On load it applies the theme color, the opacity setting, a sound and
' the form icon. The change handlers keep TglCheckBox and HariCheckBox mutually exclusive, and the
' two radio buttons drive those checkboxes.
Imports ZENTAVIO.AlriVio

Public Class AddDateForm
    Sub SetButtonBackColor()
        CloseButton.BackColor = MainForm.ThemeColor
        OKButton.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage, so 85 gives an Opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub FilterReportForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetButtonBackColor()
        My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        GlobalModule.SetFormIcon(Me)
    End Sub

    Private Sub OKButton_Click_1(sender As Object, e As EventArgs) Handles OKButton.Click
        DialogResult = Windows.Forms.DialogResult.OK

  
        Me.Close()
    End Sub

    Private Sub CloseButton_Click_1(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub YangAkanExpired_CheckedChanged(sender As Object, e As EventArgs) Handles YangAkanExpired.CheckedChanged
        HariCheckBox.Checked = YangAkanExpired.Checked
        If YangAkanExpired.Checked Then HariCheckBox.Enabled = True
    End Sub

    Private Sub YangSudahexpiredRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles YangSudahexpiredRadioButton.CheckedChanged
        ' Setting Checked fires TglCheckBox_CheckedChanged, which enables the date pickers and
        ' clears HariCheckBox.
        TglCheckBox.Checked = YangSudahexpiredRadioButton.Checked
        HariCheckBox.Enabled = False
    End Sub

    Private Sub TglCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles TglCheckBox.CheckedChanged
        DariDateTimePicker.Enabled = TglCheckBox.Checked
        SampaiDateTimePicker.Enabled = DariDateTimePicker.enabled
        ' Only checking triggers the cross-clear, so the two handlers never bounce back and forth.
        If TglCheckBox.Checked Then HariCheckBox.Checked = False
    End Sub

    Private Sub HariCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles HariCheckBox.CheckedChanged
        AddDayMultiTypeTextBox.Enabled = HariCheckBox.Checked
        If HariCheckBox.Checked Then TglCheckBox.Checked = False
    End Sub
End Class
