<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseTypeForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.BasicButton = New System.Windows.Forms.Button()
        Me.SohoButton = New System.Windows.Forms.Button()
        Me.CorporateButton = New System.Windows.Forms.Button()
        Me.IndustryButton = New System.Windows.Forms.Button()
        Me.CRMButton = New System.Windows.Forms.Button()
        Me.POSBasicButton = New System.Windows.Forms.Button()
        Me.POSMemberButton = New System.Windows.Forms.Button()
        Me.POSBISBasicButton = New System.Windows.Forms.Button()
        Me.POSBISSohoButton = New System.Windows.Forms.Button()
        Me.POSBISCorporateButton = New System.Windows.Forms.Button()
        Me.POSBISIndustryButton = New System.Windows.Forms.Button()
        Me.POSCafeMemberButton = New System.Windows.Forms.Button()
        Me.POSCafeBISCorporateButton = New System.Windows.Forms.Button()
        Me.POSCafeBISIndustryButton = New System.Windows.Forms.Button()
        Me.POSCafeBasicButton = New System.Windows.Forms.Button()
        Me.POSCafeBISBasicButton = New System.Windows.Forms.Button()
        Me.POSCafeBISSohoButton = New System.Windows.Forms.Button()
        Me.POSSPABISCorporateButton = New System.Windows.Forms.Button()
        Me.POSSPABasicButton = New System.Windows.Forms.Button()
        Me.POSSPABISIndustryButton = New System.Windows.Forms.Button()
        Me.POSSPAMemberButton = New System.Windows.Forms.Button()
        Me.POSSPABISBasicButton = New System.Windows.Forms.Button()
        Me.POSSPABISSohoButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(327, 318)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'BasicButton
        '
        Me.BasicButton.Location = New System.Drawing.Point(12, 12)
        Me.BasicButton.Name = "BasicButton"
        Me.BasicButton.Size = New System.Drawing.Size(88, 42)
        Me.BasicButton.TabIndex = 3
        Me.BasicButton.Text = "Basic"
        Me.BasicButton.UseVisualStyleBackColor = True
        '
        'SohoButton
        '
        Me.SohoButton.Location = New System.Drawing.Point(106, 12)
        Me.SohoButton.Name = "SohoButton"
        Me.SohoButton.Size = New System.Drawing.Size(88, 42)
        Me.SohoButton.TabIndex = 3
        Me.SohoButton.Text = "Soho"
        Me.SohoButton.UseVisualStyleBackColor = True
        '
        'CorporateButton
        '
        Me.CorporateButton.Location = New System.Drawing.Point(200, 12)
        Me.CorporateButton.Name = "CorporateButton"
        Me.CorporateButton.Size = New System.Drawing.Size(88, 42)
        Me.CorporateButton.TabIndex = 3
        Me.CorporateButton.Text = "Corporate"
        Me.CorporateButton.UseVisualStyleBackColor = True
        '
        'IndustryButton
        '
        Me.IndustryButton.Location = New System.Drawing.Point(294, 12)
        Me.IndustryButton.Name = "IndustryButton"
        Me.IndustryButton.Size = New System.Drawing.Size(88, 42)
        Me.IndustryButton.TabIndex = 3
        Me.IndustryButton.Text = "Industry"
        Me.IndustryButton.UseVisualStyleBackColor = True
        '
        'CRMButton
        '
        Me.CRMButton.Location = New System.Drawing.Point(200, 252)
        Me.CRMButton.Name = "CRMButton"
        Me.CRMButton.Size = New System.Drawing.Size(88, 42)
        Me.CRMButton.TabIndex = 3
        Me.CRMButton.Text = "CRM"
        Me.CRMButton.UseVisualStyleBackColor = True
        '
        'POSBasicButton
        '
        Me.POSBasicButton.Location = New System.Drawing.Point(12, 204)
        Me.POSBasicButton.Name = "POSBasicButton"
        Me.POSBasicButton.Size = New System.Drawing.Size(88, 42)
        Me.POSBasicButton.TabIndex = 3
        Me.POSBasicButton.Text = "POS Basic"
        Me.POSBasicButton.UseVisualStyleBackColor = True
        '
        'POSMemberButton
        '
        Me.POSMemberButton.Location = New System.Drawing.Point(106, 204)
        Me.POSMemberButton.Name = "POSMemberButton"
        Me.POSMemberButton.Size = New System.Drawing.Size(88, 42)
        Me.POSMemberButton.TabIndex = 3
        Me.POSMemberButton.Text = "POS Member"
        Me.POSMemberButton.UseVisualStyleBackColor = True
        '
        'POSBISBasicButton
        '
        Me.POSBISBasicButton.Location = New System.Drawing.Point(12, 60)
        Me.POSBISBasicButton.Name = "POSBISBasicButton"
        Me.POSBISBasicButton.Size = New System.Drawing.Size(88, 42)
        Me.POSBISBasicButton.TabIndex = 3
        Me.POSBISBasicButton.Text = "POS BIS Basic"
        Me.POSBISBasicButton.UseVisualStyleBackColor = True
        '
        'POSBISSohoButton
        '
        Me.POSBISSohoButton.Location = New System.Drawing.Point(106, 60)
        Me.POSBISSohoButton.Name = "POSBISSohoButton"
        Me.POSBISSohoButton.Size = New System.Drawing.Size(88, 42)
        Me.POSBISSohoButton.TabIndex = 3
        Me.POSBISSohoButton.Text = "POS BIS Soho"
        Me.POSBISSohoButton.UseVisualStyleBackColor = True
        '
        'POSBISCorporateButton
        '
        Me.POSBISCorporateButton.Location = New System.Drawing.Point(200, 60)
        Me.POSBISCorporateButton.Name = "POSBISCorporateButton"
        Me.POSBISCorporateButton.Size = New System.Drawing.Size(88, 42)
        Me.POSBISCorporateButton.TabIndex = 3
        Me.POSBISCorporateButton.Text = "POS BIS Corporate"
        Me.POSBISCorporateButton.UseVisualStyleBackColor = True
        '
        'POSBISIndustryButton
        '
        Me.POSBISIndustryButton.Location = New System.Drawing.Point(294, 60)
        Me.POSBISIndustryButton.Name = "POSBISIndustryButton"
        Me.POSBISIndustryButton.Size = New System.Drawing.Size(88, 42)
        Me.POSBISIndustryButton.TabIndex = 3
        Me.POSBISIndustryButton.Text = "POS BIS Industry"
        Me.POSBISIndustryButton.UseVisualStyleBackColor = True
        '
        'POSCafeMemberButton
        '
        Me.POSCafeMemberButton.Location = New System.Drawing.Point(294, 204)
        Me.POSCafeMemberButton.Name = "POSCafeMemberButton"
        Me.POSCafeMemberButton.Size = New System.Drawing.Size(88, 42)
        Me.POSCafeMemberButton.TabIndex = 3
        Me.POSCafeMemberButton.Text = "POS Cafe Member"
        Me.POSCafeMemberButton.UseVisualStyleBackColor = True
        '
        'POSCafeBISCorporateButton
        '
        Me.POSCafeBISCorporateButton.Location = New System.Drawing.Point(200, 108)
        Me.POSCafeBISCorporateButton.Name = "POSCafeBISCorporateButton"
        Me.POSCafeBISCorporateButton.Size = New System.Drawing.Size(88, 42)
        Me.POSCafeBISCorporateButton.TabIndex = 3
        Me.POSCafeBISCorporateButton.Text = "POS Cafe BIS Corporate"
        Me.POSCafeBISCorporateButton.UseVisualStyleBackColor = True
        '
        'POSCafeBISIndustryButton
        '
        Me.POSCafeBISIndustryButton.Location = New System.Drawing.Point(294, 108)
        Me.POSCafeBISIndustryButton.Name = "POSCafeBISIndustryButton"
        Me.POSCafeBISIndustryButton.Size = New System.Drawing.Size(88, 42)
        Me.POSCafeBISIndustryButton.TabIndex = 3
        Me.POSCafeBISIndustryButton.Text = "POS Cafe BIS Industry"
        Me.POSCafeBISIndustryButton.UseVisualStyleBackColor = True
        '
        'POSCafeBasicButton
        '
        Me.POSCafeBasicButton.Location = New System.Drawing.Point(200, 204)
        Me.POSCafeBasicButton.Name = "POSCafeBasicButton"
        Me.POSCafeBasicButton.Size = New System.Drawing.Size(88, 42)
        Me.POSCafeBasicButton.TabIndex = 3
        Me.POSCafeBasicButton.Text = "POS Cafe Basic"
        Me.POSCafeBasicButton.UseVisualStyleBackColor = True
        '
        'POSCafeBISBasicButton
        '
        Me.POSCafeBISBasicButton.Location = New System.Drawing.Point(12, 108)
        Me.POSCafeBISBasicButton.Name = "POSCafeBISBasicButton"
        Me.POSCafeBISBasicButton.Size = New System.Drawing.Size(88, 42)
        Me.POSCafeBISBasicButton.TabIndex = 3
        Me.POSCafeBISBasicButton.Text = "POSCafe BIS Basic"
        Me.POSCafeBISBasicButton.UseVisualStyleBackColor = True
        '
        'POSCafeBISSohoButton
        '
        Me.POSCafeBISSohoButton.Location = New System.Drawing.Point(106, 108)
        Me.POSCafeBISSohoButton.Name = "POSCafeBISSohoButton"
        Me.POSCafeBISSohoButton.Size = New System.Drawing.Size(88, 42)
        Me.POSCafeBISSohoButton.TabIndex = 3
        Me.POSCafeBISSohoButton.Text = "POS Cafe BIS Soho"
        Me.POSCafeBISSohoButton.UseVisualStyleBackColor = True
        '
        'POSSPABISCorporateButton
        '
        Me.POSSPABISCorporateButton.Location = New System.Drawing.Point(200, 156)
        Me.POSSPABISCorporateButton.Name = "POSSPABISCorporateButton"
        Me.POSSPABISCorporateButton.Size = New System.Drawing.Size(88, 42)
        Me.POSSPABISCorporateButton.TabIndex = 3
        Me.POSSPABISCorporateButton.Text = "POS SPA BIS Corporate"
        Me.POSSPABISCorporateButton.UseVisualStyleBackColor = True
        '
        'POSSPABasicButton
        '
        Me.POSSPABasicButton.Location = New System.Drawing.Point(12, 252)
        Me.POSSPABasicButton.Name = "POSSPABasicButton"
        Me.POSSPABasicButton.Size = New System.Drawing.Size(88, 42)
        Me.POSSPABasicButton.TabIndex = 3
        Me.POSSPABasicButton.Text = "POS SPA Basic"
        Me.POSSPABasicButton.UseVisualStyleBackColor = True
        '
        'POSSPABISIndustryButton
        '
        Me.POSSPABISIndustryButton.Location = New System.Drawing.Point(294, 156)
        Me.POSSPABISIndustryButton.Name = "POSSPABISIndustryButton"
        Me.POSSPABISIndustryButton.Size = New System.Drawing.Size(88, 42)
        Me.POSSPABISIndustryButton.TabIndex = 3
        Me.POSSPABISIndustryButton.Text = "POS SPA BIS Industry"
        Me.POSSPABISIndustryButton.UseVisualStyleBackColor = True
        '
        'POSSPAMemberButton
        '
        Me.POSSPAMemberButton.Location = New System.Drawing.Point(106, 252)
        Me.POSSPAMemberButton.Name = "POSSPAMemberButton"
        Me.POSSPAMemberButton.Size = New System.Drawing.Size(88, 42)
        Me.POSSPAMemberButton.TabIndex = 3
        Me.POSSPAMemberButton.Text = "POS SPA Member"
        Me.POSSPAMemberButton.UseVisualStyleBackColor = True
        '
        'POSSPABISBasicButton
        '
        Me.POSSPABISBasicButton.Location = New System.Drawing.Point(12, 156)
        Me.POSSPABISBasicButton.Name = "POSSPABISBasicButton"
        Me.POSSPABISBasicButton.Size = New System.Drawing.Size(88, 42)
        Me.POSSPABISBasicButton.TabIndex = 3
        Me.POSSPABISBasicButton.Text = "POS SPA BIS Basic"
        Me.POSSPABISBasicButton.UseVisualStyleBackColor = True
        '
        'POSSPABISSohoButton
        '
        Me.POSSPABISSohoButton.Location = New System.Drawing.Point(106, 156)
        Me.POSSPABISSohoButton.Name = "POSSPABISSohoButton"
        Me.POSSPABISSohoButton.Size = New System.Drawing.Size(88, 42)
        Me.POSSPABISSohoButton.TabIndex = 3
        Me.POSSPABISSohoButton.Text = "POS SPA BIS Soho"
        Me.POSSPABISSohoButton.UseVisualStyleBackColor = True
        '
        'LicenseTypeForm
        '
        Me.AcceptButton = Me.CloseButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 356)
        Me.Controls.Add(Me.POSCafeBasicButton)
        Me.Controls.Add(Me.POSBISBasicButton)
        Me.Controls.Add(Me.POSSPAMemberButton)
        Me.Controls.Add(Me.POSCafeBISSohoButton)
        Me.Controls.Add(Me.POSSPABISSohoButton)
        Me.Controls.Add(Me.POSSPABISIndustryButton)
        Me.Controls.Add(Me.POSCafeBISIndustryButton)
        Me.Controls.Add(Me.POSSPABasicButton)
        Me.Controls.Add(Me.POSBISIndustryButton)
        Me.Controls.Add(Me.POSSPABISBasicButton)
        Me.Controls.Add(Me.POSCafeBISBasicButton)
        Me.Controls.Add(Me.POSSPABISCorporateButton)
        Me.Controls.Add(Me.POSMemberButton)
        Me.Controls.Add(Me.POSCafeBISCorporateButton)
        Me.Controls.Add(Me.IndustryButton)
        Me.Controls.Add(Me.POSBISCorporateButton)
        Me.Controls.Add(Me.POSBasicButton)
        Me.Controls.Add(Me.POSCafeMemberButton)
        Me.Controls.Add(Me.CorporateButton)
        Me.Controls.Add(Me.POSBISSohoButton)
        Me.Controls.Add(Me.CRMButton)
        Me.Controls.Add(Me.SohoButton)
        Me.Controls.Add(Me.BasicButton)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicenseTypeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trial License Type"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents BasicButton As System.Windows.Forms.Button
    Friend WithEvents SohoButton As System.Windows.Forms.Button
    Friend WithEvents CorporateButton As System.Windows.Forms.Button
    Friend WithEvents IndustryButton As System.Windows.Forms.Button
    Friend WithEvents CRMButton As System.Windows.Forms.Button
    Friend WithEvents POSBasicButton As System.Windows.Forms.Button
    Friend WithEvents POSMemberButton As System.Windows.Forms.Button
    Friend WithEvents POSBISBasicButton As System.Windows.Forms.Button
    Friend WithEvents POSBISSohoButton As System.Windows.Forms.Button
    Friend WithEvents POSBISCorporateButton As System.Windows.Forms.Button
    Friend WithEvents POSBISIndustryButton As System.Windows.Forms.Button
    Friend WithEvents POSCafeMemberButton As System.Windows.Forms.Button
    Friend WithEvents POSCafeBISCorporateButton As System.Windows.Forms.Button
    Friend WithEvents POSCafeBISIndustryButton As System.Windows.Forms.Button
    Friend WithEvents POSCafeBasicButton As System.Windows.Forms.Button
    Friend WithEvents POSCafeBISBasicButton As System.Windows.Forms.Button
    Friend WithEvents POSCafeBISSohoButton As System.Windows.Forms.Button
    Friend WithEvents POSSPABISCorporateButton As System.Windows.Forms.Button
    Friend WithEvents POSSPABasicButton As System.Windows.Forms.Button
    Friend WithEvents POSSPABISIndustryButton As System.Windows.Forms.Button
    Friend WithEvents POSSPAMemberButton As System.Windows.Forms.Button
    Friend WithEvents POSSPABISBasicButton As System.Windows.Forms.Button
    Friend WithEvents POSSPABISSohoButton As System.Windows.Forms.Button

End Class
