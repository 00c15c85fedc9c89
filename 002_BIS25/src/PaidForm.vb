''' <summary>
''' Collects a payment account, chosen from accounts of type KasBank, and a decimal amount, then
''' closes with OK only when both pass validation. Loading applies the theme colour, opacity and
''' icon, binds the account list and sets the amount format. When not initializing, that work is
''' wrapped in loading and ready status calls.
''' </summary>
Public Class PaidForm
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Opacity runs from 0 to 1, so the percentage setting is scaled down: a setting of 80
        ' gives 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Cancel lets the caller tell a dismissal apart from a validated save.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CustomerQForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        Binding.BindAccountToComboBox(APAccountMultiColumnComboBox, EnumAccountType.KasBank)

        ' Replaces the designer's format with the app-wide decimal format.
        CategoryNameMultiTypeTextBox.FormatString = DecimalFormat

        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        ' Checks run in order and stop at the first failure, which shows its warning and focuses
        ' that control. A blank amount warns before the numeric check runs.
        If APAccountMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowKasBankWarning()
            APAccountMultiColumnComboBox.Focus()
        ElseIf CategoryNameMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowJumlahBayarWarning()
            CategoryNameMultiTypeTextBox.Focus()
        ElseIf CategoryNameMultiTypeTextBox.TextToDecimal <= 0 Then
            MessageBox.ShowJumlahBayarTidakBolehNolWarning()
            CategoryNameMultiTypeTextBox.Focus()
        Else
            ' OK is returned only once an account is chosen and the amount is above zero.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub CategoryNameMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CategoryNameMultiTypeTextBox.TextChanged

    End Sub
End Class
