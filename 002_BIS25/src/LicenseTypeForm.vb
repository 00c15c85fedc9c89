' A modal dialog for choosing one license type from a grid of themed buttons. Each choice button
' stores its own EnumLicenseTypes value in the private field, sets DialogResult to OK and closes
' the form. The close button instead returns Cancel and leaves the field as it was. Callers should
' show the form with ShowDialog and read LicenseType only after an OK result. On load, the form
' takes its icon and its button colour from shared helpers, so buttons are themed before the user
' sees them.
Imports LicenseManager.CustomerLicense

Public Class LicenseTypeForm

    ''' <summary>
    ''' Backing store for the chosen type. Only the choice handlers below assign it, so after a
    ''' Cancel it still holds the enum's default value.
    ''' </summary>
    Private _LicenseType As EnumLicenseTypes

    ''' <summary>
    ''' Read-only to callers, so the selection can only come from a button click inside the form.
    ''' </summary>
    ReadOnly Property LicenseType() As EnumLicenseTypes
        Get
            Return Me._LicenseType
        End Get
    End Property

    ''' <summary>
    ''' Returns Cancel without touching _LicenseType. Callers must check the dialog result and not
    ''' trust LicenseType alone.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Paints every button with MainForm.ThemeColor, read from the MainForm class at call time. A
    ''' button added in the designer but not listed here keeps its designer colour.
    ''' </summary>
    Sub SetbuttonBackColor()
        Me.CloseButton.BackColor = MainForm.ThemeColor

        ' Buttons are grouped by tier, as Basic, Soho, Corporate, Industry, then CRM and Member.
        ' The order of assignments does not matter.
        Me.BasicButton.BackColor = MainForm.ThemeColor
        Me.POSBasicButton.BackColor = MainForm.ThemeColor
        Me.POSBISBasicButton.BackColor = MainForm.ThemeColor
        Me.POSCafeBasicButton.BackColor = MainForm.ThemeColor
        Me.POSCafeBISBasicButton.BackColor = MainForm.ThemeColor
        Me.POSSPABasicButton.BackColor = MainForm.ThemeColor
        Me.POSSPABISBasicButton.BackColor = MainForm.ThemeColor

        Me.SohoButton.BackColor = MainForm.ThemeColor
        Me.POSSPABISSohoButton.BackColor = MainForm.ThemeColor
        Me.POSCafeBISSohoButton.BackColor = MainForm.ThemeColor
        Me.POSBISSohoButton.BackColor = MainForm.ThemeColor

        Me.CorporateButton.BackColor = MainForm.ThemeColor
        Me.POSBISCorporateButton.BackColor = MainForm.ThemeColor
        Me.POSCafeBISCorporateButton.BackColor = MainForm.ThemeColor
        Me.POSSPABISCorporateButton.BackColor = MainForm.ThemeColor

        Me.IndustryButton.BackColor = MainForm.ThemeColor
        Me.POSBISIndustryButton.BackColor = MainForm.ThemeColor
        Me.POSCafeBISIndustryButton.BackColor = MainForm.ThemeColor
        Me.POSSPABISIndustryButton.BackColor = MainForm.ThemeColor

        ' The Member buttons are themed alongside CRM here, but each has its own click handler
        ' further down.
        Me.CRMButton.BackColor = MainForm.ThemeColor
        Me.POSCafeMemberButton.BackColor = MainForm.ThemeColor
        Me.POSMemberButton.BackColor = MainForm.ThemeColor
        Me.POSSPAMemberButton.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Runs once when the form loads, before it is shown. The icon and theme colour are applied
    ''' here rather than in the constructor.
    ''' </summary>
    Private Sub AboutForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFormIcon(Me)
        SetbuttonBackColor()
    End Sub

    ''' <summary>
    ''' Every choice handler has the same three steps. DialogResult is set to OK before Close;
    ''' closing a modal form with no result set makes ShowDialog return Cancel, so reversing the
    ''' order would discard the choice.
    ''' </summary>
    Private Sub BasicButton_Click(sender As Object, e As EventArgs) Handles BasicButton.Click
        Me._LicenseType = EnumLicenseTypes.Basic
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SohoButton_Click(sender As Object, e As EventArgs) Handles SohoButton.Click
        Me._LicenseType = EnumLicenseTypes.Soho
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CorporateButton_Click(sender As Object, e As EventArgs) Handles CorporateButton.Click
        Me._LicenseType = EnumLicenseTypes.Corporate
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub IndustryButton_Click(sender As Object, e As EventArgs) Handles IndustryButton.Click
        Me._LicenseType = EnumLicenseTypes.Industry
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Button names put BIS before the tier, as in POSBISBasic, while the enum puts it after, as in
    ''' POSBasicBIS. Match handlers to enum members by meaning, not by name order.
    ''' </summary>
    Private Sub POSBISBasicButton_Click(sender As Object, e As EventArgs) Handles POSBISBasicButton.Click
        Me._LicenseType = EnumLicenseTypes.POSBasicBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSBISSohoButton_Click(sender As Object, e As EventArgs) Handles POSBISSohoButton.Click
        Me._LicenseType = EnumLicenseTypes.POSSohoBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSBISCorporateButton_Click(sender As Object, e As EventArgs) Handles POSBISCorporateButton.Click
        Me._LicenseType = EnumLicenseTypes.POSCorporateBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSBISIndustryButton_Click(sender As Object, e As EventArgs) Handles POSBISIndustryButton.Click
        Me._LicenseType = EnumLicenseTypes.POSIndustryBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Cafe variants follow the same BIS naming swap as the plain POS ones:
    ''' POSCafeBISBasicButton maps to POSCafeBasicBIS.
    ''' </summary>
    Private Sub POSCafeBISBasicButton_Click(sender As Object, e As EventArgs) Handles POSCafeBISBasicButton.Click
        Me._LicenseType = EnumLicenseTypes.POSCafeBasicBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSCafeBISSohoButton_Click(sender As Object, e As EventArgs) Handles POSCafeBISSohoButton.Click
        Me._LicenseType = EnumLicenseTypes.POSCafeSohoBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSCafeBISCorporateButton_Click(sender As Object, e As EventArgs) Handles POSCafeBISCorporateButton.Click
        Me._LicenseType = EnumLicenseTypes.POSCafeCorporateBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSCafeBISIndustryButton_Click(sender As Object, e As EventArgs) Handles POSCafeBISIndustryButton.Click
        Me._LicenseType = EnumLicenseTypes.POSCafeIndustryBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The SPA variants repeat the pattern, with one handler for each tier.
    ''' </summary>
    Private Sub POSSPABISBasicButton_Click(sender As Object, e As EventArgs) Handles POSSPABISBasicButton.Click
        Me._LicenseType = EnumLicenseTypes.POSSPABasicBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSSPABISSohoButton_Click(sender As Object, e As EventArgs) Handles POSSPABISSohoButton.Click
        Me._LicenseType = EnumLicenseTypes.POSSPASohoBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSSPABISCorporateButton_Click(sender As Object, e As EventArgs) Handles POSSPABISCorporateButton.Click
        Me._LicenseType = EnumLicenseTypes.POSSPACorporateBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSSPABISIndustryButton_Click(sender As Object, e As EventArgs) Handles POSSPABISIndustryButton.Click
        Me._LicenseType = EnumLicenseTypes.POSSPAIndustryBIS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The non-BIS POS entries map straight through, as POSBasicButton to POSBasic, with no
    ''' reordering of name parts.
    ''' </summary>
    Private Sub POSBasicButton_Click(sender As Object, e As EventArgs) Handles POSBasicButton.Click
        Me._LicenseType = EnumLicenseTypes.POSBasic
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Member handlers pair with the Basic ones for each product line: POS, Cafe and SPA.
    ''' </summary>
    Private Sub POSMemberButton_Click(sender As Object, e As EventArgs) Handles POSMemberButton.Click
        Me._LicenseType = EnumLicenseTypes.POSMember
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSCafeBasicButton_Click(sender As Object, e As EventArgs) Handles POSCafeBasicButton.Click
        Me._LicenseType = EnumLicenseTypes.POSCafeBasic
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSCafeMemberButton_Click(sender As Object, e As EventArgs) Handles POSCafeMemberButton.Click
        Me._LicenseType = EnumLicenseTypes.POSCafeMember
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSSPABasicButton_Click(sender As Object, e As EventArgs) Handles POSSPABasicButton.Click
        Me._LicenseType = EnumLicenseTypes.POSSPABasic
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub POSSPAMemberButton_Click(sender As Object, e As EventArgs) Handles POSSPAMemberButton.Click
        Me._LicenseType = EnumLicenseTypes.POSSPAMember
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' CRM stands alone and has no POS, Cafe or SPA variant among these buttons.
    ''' </summary>
    Private Sub CRMButton_Click(sender As Object, e As EventArgs) Handles CRMButton.Click
        Me._LicenseType = EnumLicenseTypes.CRM
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
