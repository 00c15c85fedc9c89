' Gates the start form held in FormAwal behind a license check. On load and on save,
' ValidateLicense runs and IsLicenseValid decides whether FormAwal is shown and this form closed;
' otherwise the CPUUniqueID value is shown in the serial box. Trial mode asks for a license type
' only when none is stored. Settings edits the license manager address and can restart the
' application.
Imports ZENTAVIO.AlriVio

Public Class RegistrationForm

    Private FormAwal As Form = BIS25.DatabaseForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        TrialButton.BackColor = MainForm.ThemeColor
        SettingButton.BackColor = MainForm.ThemeColor

        ' Transparancy is treated as a percentage, e.g. 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub RegistrationForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Pinning the minimum and maximum size to the designer size stops resizing.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        SetbuttonBackColor()

        Call ValidateLicense()
        If IsLicenseValid() Then
            FormAwal.Show()
            Me.Close()
        Else
            ' Only reached when the license is invalid, so the user can copy this ID.
            SerialKeyTextBox.Text = CPUUniqueID
        End If
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Call ValidateLicense()
        If GlobalModule.IsLicenseValid = True Then
            FormAwal.Show()
            Me.Close()
        Else
        End If
    End Sub

    Private Sub TrialButton_Click(sender As Object, e As EventArgs) Handles TrialButton.Click
        ' If the user cancels the dialog, this form still closes but FormAwal is not shown.
        If Not TrialLicenseType.HasValue Then
            Dim lForm As New LicenseTypeForm
            If lForm.ShowDialog = DialogResult.OK Then
                TrialLicenseType = lForm.LicenseType
                FormAwal.Show()
            End If
        Else
            FormAwal.Show()
        End If
        Me.Close()
    End Sub

    Private Sub TrialButton_Click_1(sender As Object, e As EventArgs) Handles TrialButton.Click

    End Sub

    Private Sub SettingButton_Click(sender As Object, e As EventArgs) Handles SettingButton.Click
        Dim lInputBox = InputBox("License Manager IP", "Setting", MySettings.LicenseManagerIP)
        ' Blank input and an unchanged value are both ignored, so nothing is saved and no restart
        ' is offered.
        If MySettings.LicenseManagerIP <> lInputBox AndAlso lInputBox.Trim <> "" Then
            MySettings.LicenseManagerIP = lInputBox
            MyConfig.SaveSettings()
            If MsgBox("Restart Application?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                Call RestartApp(Process.GetCurrentProcess.Id, Application.ExecutablePath)
            End If
        End If
    End Sub
End Class
