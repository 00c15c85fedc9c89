' A form for activating a license from a customer number (SerialKeyTextBox) and an activation key.
' On load it applies the theme colour and opacity. Save checks the customer number against
' AllActiveLicense and the key against that customer's license list. It then consults the License
' rows stored through SQL before accepting the key and closing with OK.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports BIS.GlobalModule
Imports LicenseManager
Imports IxroRel
Imports IxroRel.Collections
Imports IxroRel.AdoNetOOP

Public Class LicenseForm
    Public Sub SetbuttonBackColor()

        Me.SaveButton.BackColor = MainForm.ThemeColor
        ' Transparancy is a percentage, so a setting of 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    Private Sub RegistrationForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetbuttonBackColor()
    End Sub

    Function ValidateKey(ByVal ID As String, ByVal Key As String) As Boolean
        Dim strError As String = ""

        Dim connstring As String = DefaultConnectionString

        Return True

    End Function

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If ActivationKeyTextBox.Text.Trim = "" Then
            MsgBox("Please enter license key", vbCritical, MessageboxTitle)
            Exit Sub
        Else
            ' The customer number is trimmed and upper-cased on both sides, so " ab12 " matches
            ' "AB12".
            Dim LicensesByCustomerNo = (From p In AllActiveLicense Where p.CustomerNo.ToUpper = SerialKeyTextBox.Text.Trim.ToUpper
                        Select p)

            If LicensesByCustomerNo.Count = 0 Then
                MsgBox("Invalid license key", MsgBoxStyle.Critical, MessageboxTitle)
                Exit Sub
            Else
                ' Only the first matching customer's license list is searched.
                Dim AllLicenses = LicensesByCustomerNo.ToList()(0).License
                ' Dashes are stripped from the typed key and both sides are upper-cased, so
                ' "ab-cd" matches a stored "ABCD"; surrounding spaces are not trimmed.
                Dim LicenseKeys = (From p In AllLicenses Where p.ToUpper = ActivationKeyTextBox.Text.ToUpper.Replace("-", "") Select p)

                If LicenseKeys.Count > 0 Then
                    'check if license is exist
                    Dim AllRegisteredLicense = SQL.SelectTable(Of License)(Nothing)
                    ' With no stored licenses, a valid key closes the form with OK and no row is
                    ' written.
                    If AllRegisteredLicense.Count = 0 Then
                        If ValidateKey(SerialKeyTextBox.Text.ToUpper.Trim, LicenseKeys(0)) Then
                            DialogResult = Windows.Forms.DialogResult.OK
                        End If

                    Else
                        ' Once any license is stored, the customer number must already own a
                        ' stored row.
                        Dim CheckSerialNo = (From p In AllRegisteredLicense Where p.CustomerID.ToUpper = SerialKeyTextBox.Text.Trim.ToUpper Select p)
                        If CheckSerialNo.Count = 0 Then
                            MsgBox("Invalid license key", MsgBoxStyle.Critical, MessageboxTitle)
                            Exit Sub
                        Else
                            ' A key already stored under any customer is rejected, so each key is
                            ' inserted only once.
                            Dim CheckIfKeyExist = (From p In AllRegisteredLicense Where p.LicenseNo.ToUpper = LicenseKeys(0).ToUpper Select p)
                            If CheckIfKeyExist.Count > 0 Then
                                MsgBox("Invalid license key", MsgBoxStyle.Critical, MessageboxTitle)
                                Exit Sub
                            End If

                            If ValidateKey(SerialKeyTextBox.Text.Trim.ToUpper, LicenseKeys(0)) Then
                                'add license
                                Dim l As New License
                                l.CustomerID = SerialKeyTextBox.Text.Trim.ToUpper
                                ' The key is saved with the casing it has in the active-license
                                ' list, not as typed.
                                l.LicenseNo = LicenseKeys(0)
                                SQL.Insert(l)
                                DialogResult = Windows.Forms.DialogResult.OK
                            End If
                        End If
                    End If
                Else
                    MsgBox("Invalid license key", MsgBoxStyle.Critical, MessageboxTitle)
                End If

            End If
        End If

    End Sub

End Class
