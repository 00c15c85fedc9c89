Partial Class CustomerForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.HP3MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PhoneMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.HPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.HP2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BalanceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.FaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.MemberNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CaptureButton = New System.Windows.Forms.Button()
        Me.BirthDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BrowseImageButton = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.EmailMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CancelProspectCUstomerButton = New System.Windows.Forms.Button()
        Me.CustomerTypeIDMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.BrowseProspectCustomerButton = New System.Windows.Forms.Button()
        Me.CompanyNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowseReferralButton = New System.Windows.Forms.Button()
        Me.CustomerNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ReferralMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CustomerIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.RegionNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.AddressMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AddRegionButton = New System.Windows.Forms.Button()
        Me.NPWPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AddSalesmanButton = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.AddCustomerTypeButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SalesmanNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.NPPKPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.TotalPointMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.AddCurrencyButton = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.AddTermsButton = New System.Windows.Forms.Button()
        Me.LimitBalanceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CurrencyMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.OverdueDaysMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TermsNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.FineDiscountAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.InventoryLabel = New System.Windows.Forms.Label()
        Me.FineAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.DPAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ARAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.PurchaseReturnAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ForeignExchangeAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.PaymentMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.PurchaseDiscountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TaxCalcTypeNo2RadioButton = New System.Windows.Forms.RadioButton()
        Me.SalesPriceLevelMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.TaxCalcTypeNo1RadioButton = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TaxMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.DefaultDiscountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.UserXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.UsernameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.PasswordMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ConfirmationMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CustomerDetailTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.FirstNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LastNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PositionNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContactBisnis1Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContactExt1Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContactBisnis2Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContactExt2Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HpColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FaxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PagerColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PhoneHomeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EmailColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KolomLainXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.KolomLainPanel = New System.Windows.Forms.Panel()
        Me.SetupButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(836, 667)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 29
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(917, 667)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 30
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(755, 667)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 28
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(996, 702)
        Me.Panel1.TabIndex = 24
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(12, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(980, 658)
        Me.XtraTabControl1.TabIndex = 177
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4, Me.UserXtraTabPage, Me.CustomerDetailTabPage, Me.KolomLainXtraTabPage})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.AutoScroll = True
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Enabled = True
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(974, 630)
        Me.XtraTabPage1.Text = "Data Pelanggan"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.HP3MultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.PhoneMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label35)
        Me.Panel2.Controls.Add(Me.HPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.HP2MultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.BalanceMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Controls.Add(Me.FaxMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.MemberNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.CaptureButton)
        Me.Panel2.Controls.Add(Me.BirthDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.BrowseImageButton)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DeleteButton)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.EmailMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.CancelProspectCUstomerButton)
        Me.Panel2.Controls.Add(Me.CustomerTypeIDMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.BrowseProspectCustomerButton)
        Me.Panel2.Controls.Add(Me.CompanyNameMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.BrowseReferralButton)
        Me.Panel2.Controls.Add(Me.CustomerNameMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ReferralMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.CustomerIDMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.RegionNoMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.AddressMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.AddRegionButton)
        Me.Panel2.Controls.Add(Me.NPWPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.AddSalesmanButton)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.AddCustomerTypeButton)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label40)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.SalesmanNoMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.NPPKPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TotalPointMultiTypeTextBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(974, 630)
        Me.Panel2.TabIndex = 0
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(129, 596)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(358, 124)
        Me.DescriptionMultiTypeTextBox.TabIndex = 27
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "No Pelanggan"
        '
        'HP3MultiTypeTextBox
        '
        Me.HP3MultiTypeTextBox.AcceptButton = Me.NextButton
        Me.HP3MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.HP3MultiTypeTextBox.CancelButton = Me.CloseButton
        Me.HP3MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.HP3MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.HP3MultiTypeTextBox.CueText = ""
        Me.HP3MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HP3MultiTypeTextBox.DefaultValue = ""
        Me.HP3MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HP3MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.HP3MultiTypeTextBox.Location = New System.Drawing.Point(129, 319)
        Me.HP3MultiTypeTextBox.MaxLength = 15
        Me.HP3MultiTypeTextBox.MessageBoxTitle = ""
        Me.HP3MultiTypeTextBox.MustFill = False
        Me.HP3MultiTypeTextBox.Name = "HP3MultiTypeTextBox"
        Me.HP3MultiTypeTextBox.Reformat = True
        Me.HP3MultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HP3MultiTypeTextBox.TabIndex = 15
        Me.HP3MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone1
        '
        'PhoneMultiTypeTextBox
        '
        Me.PhoneMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.PhoneMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PhoneMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.PhoneMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PhoneMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PhoneMultiTypeTextBox.CueText = ""
        Me.PhoneMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PhoneMultiTypeTextBox.DefaultValue = ""
        Me.PhoneMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PhoneMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PhoneMultiTypeTextBox.Location = New System.Drawing.Point(130, 240)
        Me.PhoneMultiTypeTextBox.MessageBoxTitle = ""
        Me.PhoneMultiTypeTextBox.MustFill = False
        Me.PhoneMultiTypeTextBox.Name = "PhoneMultiTypeTextBox"
        Me.PhoneMultiTypeTextBox.Reformat = True
        Me.PhoneMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PhoneMultiTypeTextBox.TabIndex = 12
        Me.PhoneMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(2, 322)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(29, 13)
        Me.Label35.TabIndex = 176
        Me.Label35.Text = "HP 3"
        '
        'HPMultiTypeTextBox
        '
        Me.HPMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.HPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.HPMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.HPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.HPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.HPMultiTypeTextBox.CueText = ""
        Me.HPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HPMultiTypeTextBox.DefaultValue = ""
        Me.HPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.HPMultiTypeTextBox.Location = New System.Drawing.Point(130, 266)
        Me.HPMultiTypeTextBox.MessageBoxTitle = ""
        Me.HPMultiTypeTextBox.MustFill = False
        Me.HPMultiTypeTextBox.Name = "HPMultiTypeTextBox"
        Me.HPMultiTypeTextBox.Reformat = True
        Me.HPMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HPMultiTypeTextBox.TabIndex = 13
        Me.HPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone1
        '
        'HP2MultiTypeTextBox
        '
        Me.HP2MultiTypeTextBox.AcceptButton = Me.NextButton
        Me.HP2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.HP2MultiTypeTextBox.CancelButton = Me.CloseButton
        Me.HP2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.HP2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.HP2MultiTypeTextBox.CueText = ""
        Me.HP2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HP2MultiTypeTextBox.DefaultValue = ""
        Me.HP2MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HP2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.HP2MultiTypeTextBox.Location = New System.Drawing.Point(129, 293)
        Me.HP2MultiTypeTextBox.MaxLength = 15
        Me.HP2MultiTypeTextBox.MessageBoxTitle = ""
        Me.HP2MultiTypeTextBox.MustFill = False
        Me.HP2MultiTypeTextBox.Name = "HP2MultiTypeTextBox"
        Me.HP2MultiTypeTextBox.Reformat = True
        Me.HP2MultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HP2MultiTypeTextBox.TabIndex = 14
        Me.HP2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone1
        '
        'BalanceMultiTypeTextBox
        '
        Me.BalanceMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.BalanceMultiTypeTextBox.AllowTextEmpty = False
        Me.BalanceMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BalanceMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.BalanceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BalanceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BalanceMultiTypeTextBox.CueText = ""
        Me.BalanceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BalanceMultiTypeTextBox.DefaultValue = ""
        Me.BalanceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BalanceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BalanceMultiTypeTextBox.Location = New System.Drawing.Point(130, 459)
        Me.BalanceMultiTypeTextBox.MessageBoxTitle = ""
        Me.BalanceMultiTypeTextBox.MustFill = False
        Me.BalanceMultiTypeTextBox.Name = "BalanceMultiTypeTextBox"
        Me.BalanceMultiTypeTextBox.ReadOnly = True
        Me.BalanceMultiTypeTextBox.Reformat = True
        Me.BalanceMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.BalanceMultiTypeTextBox.TabIndex = 20
        Me.BalanceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.BalanceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone1
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Location = New System.Drawing.Point(2, 296)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(29, 13)
        Me.Label36.TabIndex = 174
        Me.Label36.Text = "HP 2"
        '
        'FaxMultiTypeTextBox
        '
        Me.FaxMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.FaxMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FaxMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.FaxMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FaxMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.FaxMultiTypeTextBox.CueText = ""
        Me.FaxMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FaxMultiTypeTextBox.DefaultValue = ""
        Me.FaxMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FaxMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FaxMultiTypeTextBox.Location = New System.Drawing.Point(129, 348)
        Me.FaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.FaxMultiTypeTextBox.MustFill = False
        Me.FaxMultiTypeTextBox.Name = "FaxMultiTypeTextBox"
        Me.FaxMultiTypeTextBox.Reformat = True
        Me.FaxMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.FaxMultiTypeTextBox.TabIndex = 16
        Me.FaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'MemberNoMultiTypeTextBox
        '
        Me.MemberNoMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.MemberNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.MemberNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.MemberNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MemberNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MemberNoMultiTypeTextBox.CueText = ""
        Me.MemberNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MemberNoMultiTypeTextBox.DefaultValue = ""
        Me.MemberNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MemberNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MemberNoMultiTypeTextBox.Location = New System.Drawing.Point(130, 486)
        Me.MemberNoMultiTypeTextBox.MaxLength = 100
        Me.MemberNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.MemberNoMultiTypeTextBox.MustFill = False
        Me.MemberNoMultiTypeTextBox.Name = "MemberNoMultiTypeTextBox"
        Me.MemberNoMultiTypeTextBox.Reformat = True
        Me.MemberNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.MemberNoMultiTypeTextBox.TabIndex = 21
        Me.MemberNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(3, 269)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 73
        Me.Label10.Text = "HP"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(3, 490)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(61, 13)
        Me.Label34.TabIndex = 166
        Me.Label34.Text = "No Member"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 243)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "Telepon"
        '
        'CaptureButton
        '
        Me.CaptureButton.Location = New System.Drawing.Point(499, 253)
        Me.CaptureButton.Name = "CaptureButton"
        Me.CaptureButton.Size = New System.Drawing.Size(58, 23)
        Me.CaptureButton.TabIndex = 22
        Me.CaptureButton.Text = "Capture"
        Me.CaptureButton.UseVisualStyleBackColor = True
        '
        'BirthDateTimePicker
        '
        Me.BirthDateTimePicker.Checked = False
        Me.BirthDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.BirthDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.BirthDateTimePicker.Location = New System.Drawing.Point(130, 214)
        Me.BirthDateTimePicker.Name = "BirthDateTimePicker"
        Me.BirthDateTimePicker.ShowCheckBox = True
        Me.BirthDateTimePicker.Size = New System.Drawing.Size(207, 21)
        Me.BirthDateTimePicker.TabIndex = 11
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(430, 54)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.TabIndex = 164
        Me.Label33.Text = "Photo"
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(343, 9)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(426, 73)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(199, 174)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 161
        Me.PictureBox1.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(2, 351)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 13)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "Fax"
        '
        'BrowseImageButton
        '
        Me.BrowseImageButton.Location = New System.Drawing.Point(563, 253)
        Me.BrowseImageButton.Name = "BrowseImageButton"
        Me.BrowseImageButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseImageButton.TabIndex = 23
        Me.BrowseImageButton.Text = "..."
        Me.BrowseImageButton.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 218)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Tanggal Lahir"
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(599, 253)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(26, 23)
        Me.DeleteButton.TabIndex = 24
        Me.DeleteButton.Text = "X"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, 462)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 13)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "Saldo Hutang"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Location = New System.Drawing.Point(3, 380)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(31, 13)
        Me.Label32.TabIndex = 160
        Me.Label32.Text = "Email"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 70
        Me.Label7.Text = "Tipe Pelanggan"
        '
        'EmailMultiTypeTextBox
        '
        Me.EmailMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.EmailMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.EmailMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.EmailMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.EmailMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.EmailMultiTypeTextBox.CueText = ""
        Me.EmailMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EmailMultiTypeTextBox.DefaultValue = ""
        Me.EmailMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EmailMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.EmailMultiTypeTextBox.Location = New System.Drawing.Point(130, 377)
        Me.EmailMultiTypeTextBox.MessageBoxTitle = ""
        Me.EmailMultiTypeTextBox.MustFill = False
        Me.EmailMultiTypeTextBox.Name = "EmailMultiTypeTextBox"
        Me.EmailMultiTypeTextBox.Reformat = True
        Me.EmailMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.EmailMultiTypeTextBox.TabIndex = 17
        Me.EmailMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Email
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(3, 63)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(46, 13)
        Me.Label31.TabIndex = 70
        Me.Label31.Text = "Referral"
        '
        'CancelProspectCUstomerButton
        '
        Me.CancelProspectCUstomerButton.Location = New System.Drawing.Point(426, 27)
        Me.CancelProspectCUstomerButton.Name = "CancelProspectCUstomerButton"
        Me.CancelProspectCUstomerButton.Size = New System.Drawing.Size(167, 21)
        Me.CancelProspectCUstomerButton.TabIndex = 4
        Me.CancelProspectCUstomerButton.Text = "Batalkan Prospect Customer"
        Me.CancelProspectCUstomerButton.UseVisualStyleBackColor = True
        '
        'CustomerTypeIDMultiColumnComboBox
        '
        Me.CustomerTypeIDMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.CustomerTypeIDMultiColumnComboBox.AllowNotChoose = False
        Me.CustomerTypeIDMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CustomerTypeIDMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CustomerTypeIDMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CustomerTypeIDMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerTypeIDMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.CustomerTypeIDMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerTypeIDMultiColumnComboBox.CueText = Nothing
        Me.CustomerTypeIDMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CustomerTypeIDMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomerTypeIDMultiColumnComboBox.FormattingEnabled = True
        Me.CustomerTypeIDMultiColumnComboBox.IntegralHeight = False
        Me.CustomerTypeIDMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CustomerTypeIDMultiColumnComboBox.Location = New System.Drawing.Point(130, 87)
        Me.CustomerTypeIDMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerTypeIDMultiColumnComboBox.Name = "CustomerTypeIDMultiColumnComboBox"
        Me.CustomerTypeIDMultiColumnComboBox.ShowErrorProvider = False
        Me.CustomerTypeIDMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerTypeIDMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.CustomerTypeIDMultiColumnComboBox.TabIndex = 7
        '
        'BrowseProspectCustomerButton
        '
        Me.BrowseProspectCustomerButton.Location = New System.Drawing.Point(426, 4)
        Me.BrowseProspectCustomerButton.Name = "BrowseProspectCustomerButton"
        Me.BrowseProspectCustomerButton.Size = New System.Drawing.Size(160, 22)
        Me.BrowseProspectCustomerButton.TabIndex = 2
        Me.BrowseProspectCustomerButton.Text = "Browse Prospect Customer"
        Me.BrowseProspectCustomerButton.UseVisualStyleBackColor = True
        '
        'CompanyNameMultiTypeTextBox
        '
        Me.CompanyNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CompanyNameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CompanyNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CompanyNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CompanyNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CompanyNameMultiTypeTextBox.CueText = ""
        Me.CompanyNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CompanyNameMultiTypeTextBox.DefaultValue = ""
        Me.CompanyNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CompanyNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CompanyNameMultiTypeTextBox.Location = New System.Drawing.Point(130, 114)
        Me.CompanyNameMultiTypeTextBox.MaxLength = 100
        Me.CompanyNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CompanyNameMultiTypeTextBox.MustFill = False
        Me.CompanyNameMultiTypeTextBox.Name = "CompanyNameMultiTypeTextBox"
        Me.CompanyNameMultiTypeTextBox.Reformat = True
        Me.CompanyNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CompanyNameMultiTypeTextBox.TabIndex = 9
        Me.CompanyNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'BrowseReferralButton
        '
        Me.BrowseReferralButton.Location = New System.Drawing.Point(343, 60)
        Me.BrowseReferralButton.Name = "BrowseReferralButton"
        Me.BrowseReferralButton.Size = New System.Drawing.Size(34, 23)
        Me.BrowseReferralButton.TabIndex = 6
        Me.BrowseReferralButton.Text = "..."
        Me.BrowseReferralButton.UseVisualStyleBackColor = True
        '
        'CustomerNameMultiTypeTextBox
        '
        Me.CustomerNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CustomerNameMultiTypeTextBox.AllowTextEmpty = False
        Me.CustomerNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CustomerNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CustomerNameMultiTypeTextBox.CueText = ""
        Me.CustomerNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomerNameMultiTypeTextBox.DefaultValue = ""
        Me.CustomerNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomerNameMultiTypeTextBox.Location = New System.Drawing.Point(130, 32)
        Me.CustomerNameMultiTypeTextBox.MaxLength = 100
        Me.CustomerNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomerNameMultiTypeTextBox.MustFill = True
        Me.CustomerNameMultiTypeTextBox.Name = "CustomerNameMultiTypeTextBox"
        Me.CustomerNameMultiTypeTextBox.Reformat = True
        Me.CustomerNameMultiTypeTextBox.ShowErrorProvider = False
        Me.CustomerNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CustomerNameMultiTypeTextBox.TabIndex = 3
        Me.CustomerNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ReferralMultiColumnComboBox
        '
        Me.ReferralMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.ReferralMultiColumnComboBox.AllowNotChoose = False
        Me.ReferralMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ReferralMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ReferralMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ReferralMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ReferralMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ReferralMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ReferralMultiColumnComboBox.CueText = Nothing
        Me.ReferralMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ReferralMultiColumnComboBox.FormattingEnabled = True
        Me.ReferralMultiColumnComboBox.IntegralHeight = False
        Me.ReferralMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ReferralMultiColumnComboBox.Location = New System.Drawing.Point(129, 59)
        Me.ReferralMultiColumnComboBox.MessageBoxTitle = ""
        Me.ReferralMultiColumnComboBox.Name = "ReferralMultiColumnComboBox"
        Me.ReferralMultiColumnComboBox.ShowErrorProvider = False
        Me.ReferralMultiColumnComboBox.ShowVerticalGridline = True
        Me.ReferralMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.ReferralMultiColumnComboBox.TabIndex = 5
        '
        'CustomerIDMultiTypeTextBox
        '
        Me.CustomerIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CustomerIDMultiTypeTextBox.AllowTextEmpty = False
        Me.CustomerIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CustomerIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CustomerIDMultiTypeTextBox.CueText = ""
        Me.CustomerIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomerIDMultiTypeTextBox.DefaultValue = ""
        Me.CustomerIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomerIDMultiTypeTextBox.Location = New System.Drawing.Point(131, 6)
        Me.CustomerIDMultiTypeTextBox.MaxLength = 100
        Me.CustomerIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomerIDMultiTypeTextBox.MustFill = True
        Me.CustomerIDMultiTypeTextBox.Name = "CustomerIDMultiTypeTextBox"
        Me.CustomerIDMultiTypeTextBox.Reformat = True
        Me.CustomerIDMultiTypeTextBox.ShowErrorProvider = False
        Me.CustomerIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CustomerIDMultiTypeTextBox.TabIndex = 0
        Me.CustomerIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'RegionNoMultiColumnComboBox
        '
        Me.RegionNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.RegionNoMultiColumnComboBox.AllowNotChoose = False
        Me.RegionNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RegionNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RegionNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RegionNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.RegionNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.RegionNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RegionNoMultiColumnComboBox.CueText = Nothing
        Me.RegionNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RegionNoMultiColumnComboBox.FormattingEnabled = True
        Me.RegionNoMultiColumnComboBox.IntegralHeight = False
        Me.RegionNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.RegionNoMultiColumnComboBox.Location = New System.Drawing.Point(129, 569)
        Me.RegionNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.RegionNoMultiColumnComboBox.Name = "RegionNoMultiColumnComboBox"
        Me.RegionNoMultiColumnComboBox.ShowErrorProvider = False
        Me.RegionNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.RegionNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.RegionNoMultiColumnComboBox.TabIndex = 25
        '
        'AddressMultiTypeTextBox
        '
        Me.AddressMultiTypeTextBox.AcceptButton = Nothing
        Me.AddressMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AddressMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.AddressMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AddressMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AddressMultiTypeTextBox.CueText = ""
        Me.AddressMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddressMultiTypeTextBox.DefaultValue = ""
        Me.AddressMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddressMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AddressMultiTypeTextBox.Location = New System.Drawing.Point(130, 140)
        Me.AddressMultiTypeTextBox.MaxLength = 200
        Me.AddressMultiTypeTextBox.MessageBoxTitle = ""
        Me.AddressMultiTypeTextBox.Multiline = True
        Me.AddressMultiTypeTextBox.MustFill = False
        Me.AddressMultiTypeTextBox.Name = "AddressMultiTypeTextBox"
        Me.AddressMultiTypeTextBox.Reformat = True
        Me.AddressMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressMultiTypeTextBox.Size = New System.Drawing.Size(206, 68)
        Me.AddressMultiTypeTextBox.TabIndex = 10
        Me.AddressMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'AddRegionButton
        '
        Me.AddRegionButton.Location = New System.Drawing.Point(342, 571)
        Me.AddRegionButton.Name = "AddRegionButton"
        Me.AddRegionButton.Size = New System.Drawing.Size(34, 23)
        Me.AddRegionButton.TabIndex = 26
        Me.AddRegionButton.Text = "+"
        Me.AddRegionButton.UseVisualStyleBackColor = True
        '
        'NPWPMultiTypeTextBox
        '
        Me.NPWPMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.NPWPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NPWPMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.NPWPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NPWPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NPWPMultiTypeTextBox.CueText = ""
        Me.NPWPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NPWPMultiTypeTextBox.DefaultValue = ""
        Me.NPWPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NPWPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NPWPMultiTypeTextBox.Location = New System.Drawing.Point(130, 406)
        Me.NPWPMultiTypeTextBox.MaxLength = 100
        Me.NPWPMultiTypeTextBox.MessageBoxTitle = ""
        Me.NPWPMultiTypeTextBox.MustFill = False
        Me.NPWPMultiTypeTextBox.Name = "NPWPMultiTypeTextBox"
        Me.NPWPMultiTypeTextBox.Reformat = True
        Me.NPWPMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.NPWPMultiTypeTextBox.TabIndex = 18
        Me.NPWPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone1
        '
        'AddSalesmanButton
        '
        Me.AddSalesmanButton.Location = New System.Drawing.Point(342, 541)
        Me.AddSalesmanButton.Name = "AddSalesmanButton"
        Me.AddSalesmanButton.Size = New System.Drawing.Size(34, 23)
        Me.AddSalesmanButton.TabIndex = 24
        Me.AddSalesmanButton.Text = "+"
        Me.AddSalesmanButton.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 143)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "Alamat"
        '
        'AddCustomerTypeButton
        '
        Me.AddCustomerTypeButton.Location = New System.Drawing.Point(343, 88)
        Me.AddCustomerTypeButton.Name = "AddCustomerTypeButton"
        Me.AddCustomerTypeButton.Size = New System.Drawing.Size(34, 23)
        Me.AddCustomerTypeButton.TabIndex = 8
        Me.AddCustomerTypeButton.Text = "+"
        Me.AddCustomerTypeButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Nama Perusahaan"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(2, 600)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(63, 13)
        Me.Label40.TabIndex = 101
        Me.Label40.Text = "Keterangan"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(3, 573)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(40, 13)
        Me.Label30.TabIndex = 101
        Me.Label30.Text = "Region"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Nama Pelanggan"
        '
        'SalesmanNoMultiColumnComboBox
        '
        Me.SalesmanNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesmanNoMultiColumnComboBox.AllowNotChoose = False
        Me.SalesmanNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesmanNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesmanNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesmanNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesmanNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesmanNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesmanNoMultiColumnComboBox.CueText = Nothing
        Me.SalesmanNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesmanNoMultiColumnComboBox.FormattingEnabled = True
        Me.SalesmanNoMultiColumnComboBox.IntegralHeight = False
        Me.SalesmanNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesmanNoMultiColumnComboBox.Location = New System.Drawing.Point(129, 540)
        Me.SalesmanNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesmanNoMultiColumnComboBox.Name = "SalesmanNoMultiColumnComboBox"
        Me.SalesmanNoMultiColumnComboBox.ShowErrorProvider = False
        Me.SalesmanNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesmanNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.SalesmanNoMultiColumnComboBox.TabIndex = 23
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(2, 409)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 93
        Me.Label15.Text = "NPWP"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(2, 543)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(52, 13)
        Me.Label29.TabIndex = 99
        Me.Label29.Text = "Salesman"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(2, 435)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 13)
        Me.Label14.TabIndex = 95
        Me.Label14.Text = "NPPKP"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(2, 515)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(54, 13)
        Me.Label22.TabIndex = 97
        Me.Label22.Text = "Total Poin"
        '
        'NPPKPMultiTypeTextBox
        '
        Me.NPPKPMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.NPPKPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NPPKPMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.NPPKPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NPPKPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NPPKPMultiTypeTextBox.CueText = ""
        Me.NPPKPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NPPKPMultiTypeTextBox.DefaultValue = ""
        Me.NPPKPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NPPKPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NPPKPMultiTypeTextBox.Location = New System.Drawing.Point(130, 432)
        Me.NPPKPMultiTypeTextBox.MaxLength = 100
        Me.NPPKPMultiTypeTextBox.MessageBoxTitle = ""
        Me.NPPKPMultiTypeTextBox.MustFill = False
        Me.NPPKPMultiTypeTextBox.Name = "NPPKPMultiTypeTextBox"
        Me.NPPKPMultiTypeTextBox.Reformat = True
        Me.NPPKPMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.NPPKPMultiTypeTextBox.TabIndex = 19
        Me.NPPKPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone1
        '
        'TotalPointMultiTypeTextBox
        '
        Me.TotalPointMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.TotalPointMultiTypeTextBox.AllowTextEmpty = False
        Me.TotalPointMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TotalPointMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TotalPointMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalPointMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TotalPointMultiTypeTextBox.CueText = ""
        Me.TotalPointMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalPointMultiTypeTextBox.DefaultValue = ""
        Me.TotalPointMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalPointMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalPointMultiTypeTextBox.Location = New System.Drawing.Point(130, 512)
        Me.TotalPointMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalPointMultiTypeTextBox.MustFill = False
        Me.TotalPointMultiTypeTextBox.Name = "TotalPointMultiTypeTextBox"
        Me.TotalPointMultiTypeTextBox.ReadOnly = True
        Me.TotalPointMultiTypeTextBox.Reformat = True
        Me.TotalPointMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.TotalPointMultiTypeTextBox.TabIndex = 22
        Me.TotalPointMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalPointMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone1
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.AddCurrencyButton)
        Me.XtraTabPage2.Controls.Add(Me.Label16)
        Me.XtraTabPage2.Controls.Add(Me.AddTermsButton)
        Me.XtraTabPage2.Controls.Add(Me.LimitBalanceMultiTypeTextBox)
        Me.XtraTabPage2.Controls.Add(Me.CurrencyMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.OverdueDaysMultiTypeTextBox)
        Me.XtraTabPage2.Controls.Add(Me.Label12)
        Me.XtraTabPage2.Controls.Add(Me.Label3)
        Me.XtraTabPage2.Controls.Add(Me.TermsNoMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.Label13)
        Me.XtraTabPage2.Enabled = True
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(974, 630)
        Me.XtraTabPage2.Text = "Terms"
        '
        'AddCurrencyButton
        '
        Me.AddCurrencyButton.Location = New System.Drawing.Point(371, 34)
        Me.AddCurrencyButton.Name = "AddCurrencyButton"
        Me.AddCurrencyButton.Size = New System.Drawing.Size(34, 23)
        Me.AddCurrencyButton.TabIndex = 4
        Me.AddCurrencyButton.Text = "+"
        Me.AddCurrencyButton.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(12, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 88
        Me.Label16.Text = "Terms"
        '
        'AddTermsButton
        '
        Me.AddTermsButton.Location = New System.Drawing.Point(372, 8)
        Me.AddTermsButton.Name = "AddTermsButton"
        Me.AddTermsButton.Size = New System.Drawing.Size(34, 23)
        Me.AddTermsButton.TabIndex = 2
        Me.AddTermsButton.Text = "+"
        Me.AddTermsButton.UseVisualStyleBackColor = True
        '
        'LimitBalanceMultiTypeTextBox
        '
        Me.LimitBalanceMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.LimitBalanceMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LimitBalanceMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.LimitBalanceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.LimitBalanceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.LimitBalanceMultiTypeTextBox.CueText = ""
        Me.LimitBalanceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LimitBalanceMultiTypeTextBox.DefaultValue = ""
        Me.LimitBalanceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LimitBalanceMultiTypeTextBox.FormatOnLostFocus = True
        Me.LimitBalanceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.LimitBalanceMultiTypeTextBox.Location = New System.Drawing.Point(159, 65)
        Me.LimitBalanceMultiTypeTextBox.MessageBoxTitle = ""
        Me.LimitBalanceMultiTypeTextBox.MustFill = True
        Me.LimitBalanceMultiTypeTextBox.Name = "LimitBalanceMultiTypeTextBox"
        Me.LimitBalanceMultiTypeTextBox.Reformat = True
        Me.LimitBalanceMultiTypeTextBox.ShowErrorProvider = False
        Me.LimitBalanceMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.LimitBalanceMultiTypeTextBox.TabIndex = 5
        Me.LimitBalanceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'CurrencyMultiColumnComboBox
        '
        Me.CurrencyMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.CurrencyMultiColumnComboBox.AllowNotChoose = False
        Me.CurrencyMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CurrencyMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CurrencyMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CurrencyMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CurrencyMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.CurrencyMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CurrencyMultiColumnComboBox.CueText = Nothing
        Me.CurrencyMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CurrencyMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CurrencyMultiColumnComboBox.FormattingEnabled = True
        Me.CurrencyMultiColumnComboBox.IntegralHeight = False
        Me.CurrencyMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CurrencyMultiColumnComboBox.Location = New System.Drawing.Point(158, 35)
        Me.CurrencyMultiColumnComboBox.MessageBoxTitle = ""
        Me.CurrencyMultiColumnComboBox.Name = "CurrencyMultiColumnComboBox"
        Me.CurrencyMultiColumnComboBox.ShowErrorProvider = False
        Me.CurrencyMultiColumnComboBox.ShowVerticalGridline = True
        Me.CurrencyMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.CurrencyMultiColumnComboBox.TabIndex = 3
        '
        'OverdueDaysMultiTypeTextBox
        '
        Me.OverdueDaysMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.OverdueDaysMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OverdueDaysMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.OverdueDaysMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.OverdueDaysMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.OverdueDaysMultiTypeTextBox.CueText = ""
        Me.OverdueDaysMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OverdueDaysMultiTypeTextBox.DefaultValue = ""
        Me.OverdueDaysMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OverdueDaysMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.OverdueDaysMultiTypeTextBox.Location = New System.Drawing.Point(158, 92)
        Me.OverdueDaysMultiTypeTextBox.MessageBoxTitle = ""
        Me.OverdueDaysMultiTypeTextBox.MustFill = True
        Me.OverdueDaysMultiTypeTextBox.Name = "OverdueDaysMultiTypeTextBox"
        Me.OverdueDaysMultiTypeTextBox.Reformat = True
        Me.OverdueDaysMultiTypeTextBox.ShowErrorProvider = False
        Me.OverdueDaysMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.OverdueDaysMultiTypeTextBox.TabIndex = 6
        Me.OverdueDaysMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Days
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(11, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 13)
        Me.Label12.TabIndex = 90
        Me.Label12.Text = "Mata Uang"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "Limit Hutang"
        '
        'TermsNoMultiColumnComboBox
        '
        Me.TermsNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.TermsNoMultiColumnComboBox.AllowNotChoose = False
        Me.TermsNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TermsNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TermsNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TermsNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TermsNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.TermsNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TermsNoMultiColumnComboBox.CueText = Nothing
        Me.TermsNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TermsNoMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TermsNoMultiColumnComboBox.FormattingEnabled = True
        Me.TermsNoMultiColumnComboBox.IntegralHeight = False
        Me.TermsNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TermsNoMultiColumnComboBox.Location = New System.Drawing.Point(159, 7)
        Me.TermsNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.TermsNoMultiColumnComboBox.Name = "TermsNoMultiColumnComboBox"
        Me.TermsNoMultiColumnComboBox.ShowErrorProvider = False
        Me.TermsNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.TermsNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.TermsNoMultiColumnComboBox.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(13, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(123, 13)
        Me.Label13.TabIndex = 85
        Me.Label13.Text = "Lewat Hari Jatuh Tempo"
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.FineDiscountAccountMultiColumnComboBox)
        Me.XtraTabPage3.Controls.Add(Me.InventoryLabel)
        Me.XtraTabPage3.Controls.Add(Me.FineAccountMultiColumnComboBox)
        Me.XtraTabPage3.Controls.Add(Me.DPAccountNoMultiColumnComboBox)
        Me.XtraTabPage3.Controls.Add(Me.Label27)
        Me.XtraTabPage3.Controls.Add(Me.Label23)
        Me.XtraTabPage3.Controls.Add(Me.Label28)
        Me.XtraTabPage3.Controls.Add(Me.Label24)
        Me.XtraTabPage3.Controls.Add(Me.ARAccountMultiColumnComboBox)
        Me.XtraTabPage3.Controls.Add(Me.PurchaseReturnAccountMultiColumnComboBox)
        Me.XtraTabPage3.Controls.Add(Me.Label26)
        Me.XtraTabPage3.Controls.Add(Me.ForeignExchangeAccountMultiColumnComboBox)
        Me.XtraTabPage3.Controls.Add(Me.PaymentMultiColumnComboBox)
        Me.XtraTabPage3.Controls.Add(Me.Label21)
        Me.XtraTabPage3.Controls.Add(Me.Label25)
        Me.XtraTabPage3.Controls.Add(Me.PurchaseDiscountMultiColumnComboBox)
        Me.XtraTabPage3.Enabled = True
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(974, 630)
        Me.XtraTabPage3.Text = "Akun GL"
        '
        'FineDiscountAccountMultiColumnComboBox
        '
        Me.FineDiscountAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.FineDiscountAccountMultiColumnComboBox.AllowNotChoose = False
        Me.FineDiscountAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FineDiscountAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FineDiscountAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FineDiscountAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.FineDiscountAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FineDiscountAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FineDiscountAccountMultiColumnComboBox.CueText = Nothing
        Me.FineDiscountAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FineDiscountAccountMultiColumnComboBox.FormattingEnabled = True
        Me.FineDiscountAccountMultiColumnComboBox.IntegralHeight = False
        Me.FineDiscountAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FineDiscountAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 213)
        Me.FineDiscountAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.FineDiscountAccountMultiColumnComboBox.Name = "FineDiscountAccountMultiColumnComboBox"
        Me.FineDiscountAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.FineDiscountAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.FineDiscountAccountMultiColumnComboBox.TabIndex = 8
        '
        'InventoryLabel
        '
        Me.InventoryLabel.AutoSize = True
        Me.InventoryLabel.BackColor = System.Drawing.Color.Transparent
        Me.InventoryLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InventoryLabel.Location = New System.Drawing.Point(12, 10)
        Me.InventoryLabel.Name = "InventoryLabel"
        Me.InventoryLabel.Size = New System.Drawing.Size(54, 13)
        Me.InventoryLabel.TabIndex = 151
        Me.InventoryLabel.Text = "Akun DP"
        '
        'FineAccountMultiColumnComboBox
        '
        Me.FineAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.FineAccountMultiColumnComboBox.AllowNotChoose = False
        Me.FineAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FineAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FineAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FineAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.FineAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FineAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FineAccountMultiColumnComboBox.CueText = Nothing
        Me.FineAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FineAccountMultiColumnComboBox.FormattingEnabled = True
        Me.FineAccountMultiColumnComboBox.IntegralHeight = False
        Me.FineAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FineAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 183)
        Me.FineAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.FineAccountMultiColumnComboBox.Name = "FineAccountMultiColumnComboBox"
        Me.FineAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.FineAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.FineAccountMultiColumnComboBox.TabIndex = 7
        '
        'DPAccountNoMultiColumnComboBox
        '
        Me.DPAccountNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.DPAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.DPAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.DPAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DPAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DPAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DPAccountNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.DPAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DPAccountNoMultiColumnComboBox.CueText = Nothing
        Me.DPAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DPAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.DPAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.DPAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DPAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(170, 6)
        Me.DPAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.DPAccountNoMultiColumnComboBox.Name = "DPAccountNoMultiColumnComboBox"
        Me.DPAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.DPAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.DPAccountNoMultiColumnComboBox.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(12, 217)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(101, 13)
        Me.Label27.TabIndex = 166
        Me.Label27.Text = "Akun Disc Denda"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(12, 128)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(97, 13)
        Me.Label23.TabIndex = 153
        Me.Label23.Text = "Akun Retur Jual"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(12, 187)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(75, 13)
        Me.Label28.TabIndex = 165
        Me.Label28.Text = "Akun Denda"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(12, 158)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 13)
        Me.Label24.TabIndex = 154
        Me.Label24.Text = "Akun Selisih Kurs"
        '
        'ARAccountMultiColumnComboBox
        '
        Me.ARAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.ARAccountMultiColumnComboBox.AllowNotChoose = False
        Me.ARAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ARAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ARAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ARAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ARAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ARAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ARAccountMultiColumnComboBox.CueText = Nothing
        Me.ARAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ARAccountMultiColumnComboBox.FormattingEnabled = True
        Me.ARAccountMultiColumnComboBox.IntegralHeight = False
        Me.ARAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ARAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 34)
        Me.ARAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.ARAccountMultiColumnComboBox.Name = "ARAccountMultiColumnComboBox"
        Me.ARAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.ARAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.ARAccountMultiColumnComboBox.TabIndex = 1
        '
        'PurchaseReturnAccountMultiColumnComboBox
        '
        Me.PurchaseReturnAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.PurchaseReturnAccountMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseReturnAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseReturnAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseReturnAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseReturnAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PurchaseReturnAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PurchaseReturnAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseReturnAccountMultiColumnComboBox.CueText = Nothing
        Me.PurchaseReturnAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseReturnAccountMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseReturnAccountMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseReturnAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseReturnAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 124)
        Me.PurchaseReturnAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseReturnAccountMultiColumnComboBox.Name = "PurchaseReturnAccountMultiColumnComboBox"
        Me.PurchaseReturnAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseReturnAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseReturnAccountMultiColumnComboBox.TabIndex = 5
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(12, 38)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 13)
        Me.Label26.TabIndex = 162
        Me.Label26.Text = "AR Account"
        '
        'ForeignExchangeAccountMultiColumnComboBox
        '
        Me.ForeignExchangeAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.ForeignExchangeAccountMultiColumnComboBox.AllowNotChoose = False
        Me.ForeignExchangeAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ForeignExchangeAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ForeignExchangeAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ForeignExchangeAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ForeignExchangeAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ForeignExchangeAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ForeignExchangeAccountMultiColumnComboBox.CueText = Nothing
        Me.ForeignExchangeAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ForeignExchangeAccountMultiColumnComboBox.FormattingEnabled = True
        Me.ForeignExchangeAccountMultiColumnComboBox.IntegralHeight = False
        Me.ForeignExchangeAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ForeignExchangeAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 154)
        Me.ForeignExchangeAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.ForeignExchangeAccountMultiColumnComboBox.Name = "ForeignExchangeAccountMultiColumnComboBox"
        Me.ForeignExchangeAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.ForeignExchangeAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.ForeignExchangeAccountMultiColumnComboBox.TabIndex = 6
        '
        'PaymentMultiColumnComboBox
        '
        Me.PaymentMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.PaymentMultiColumnComboBox.AllowNotChoose = False
        Me.PaymentMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PaymentMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PaymentMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PaymentMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PaymentMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PaymentMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PaymentMultiColumnComboBox.CueText = Nothing
        Me.PaymentMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PaymentMultiColumnComboBox.FormattingEnabled = True
        Me.PaymentMultiColumnComboBox.IntegralHeight = False
        Me.PaymentMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PaymentMultiColumnComboBox.Location = New System.Drawing.Point(170, 94)
        Me.PaymentMultiColumnComboBox.MessageBoxTitle = ""
        Me.PaymentMultiColumnComboBox.Name = "PaymentMultiColumnComboBox"
        Me.PaymentMultiColumnComboBox.ShowVerticalGridline = True
        Me.PaymentMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PaymentMultiColumnComboBox.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(12, 68)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(121, 13)
        Me.Label21.TabIndex = 158
        Me.Label21.Text = "Akun Disc Penjualan"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(12, 98)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(137, 13)
        Me.Label25.TabIndex = 160
        Me.Label25.Text = "Akun Disc Pembayaran"
        '
        'PurchaseDiscountMultiColumnComboBox
        '
        Me.PurchaseDiscountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.PurchaseDiscountMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseDiscountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseDiscountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseDiscountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseDiscountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PurchaseDiscountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PurchaseDiscountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseDiscountMultiColumnComboBox.CueText = Nothing
        Me.PurchaseDiscountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseDiscountMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseDiscountMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseDiscountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseDiscountMultiColumnComboBox.Location = New System.Drawing.Point(170, 64)
        Me.PurchaseDiscountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseDiscountMultiColumnComboBox.Name = "PurchaseDiscountMultiColumnComboBox"
        Me.PurchaseDiscountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseDiscountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseDiscountMultiColumnComboBox.TabIndex = 2
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.Label17)
        Me.XtraTabPage4.Controls.Add(Me.TaxCalcTypeNo2RadioButton)
        Me.XtraTabPage4.Controls.Add(Me.SalesPriceLevelMultiColumnComboBox)
        Me.XtraTabPage4.Controls.Add(Me.TaxCalcTypeNo1RadioButton)
        Me.XtraTabPage4.Controls.Add(Me.Label18)
        Me.XtraTabPage4.Controls.Add(Me.Label20)
        Me.XtraTabPage4.Controls.Add(Me.TaxMultiColumnComboBox)
        Me.XtraTabPage4.Controls.Add(Me.Label19)
        Me.XtraTabPage4.Controls.Add(Me.DefaultDiscountMultiTypeTextBox)
        Me.XtraTabPage4.Enabled = True
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(974, 630)
        Me.XtraTabPage4.Text = "Penjualan"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(3, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 13)
        Me.Label17.TabIndex = 90
        Me.Label17.Text = "Level Harga"
        '
        'TaxCalcTypeNo2RadioButton
        '
        Me.TaxCalcTypeNo2RadioButton.AutoSize = True
        Me.TaxCalcTypeNo2RadioButton.Location = New System.Drawing.Point(422, 36)
        Me.TaxCalcTypeNo2RadioButton.Name = "TaxCalcTypeNo2RadioButton"
        Me.TaxCalcTypeNo2RadioButton.Size = New System.Drawing.Size(116, 17)
        Me.TaxCalcTypeNo2RadioButton.TabIndex = 3
        Me.TaxCalcTypeNo2RadioButton.Text = "Dengan Pajak Item"
        Me.TaxCalcTypeNo2RadioButton.UseVisualStyleBackColor = True
        '
        'SalesPriceLevelMultiColumnComboBox
        '
        Me.SalesPriceLevelMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesPriceLevelMultiColumnComboBox.AllowNotChoose = False
        Me.SalesPriceLevelMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesPriceLevelMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesPriceLevelMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesPriceLevelMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesPriceLevelMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesPriceLevelMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesPriceLevelMultiColumnComboBox.CueText = Nothing
        Me.SalesPriceLevelMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesPriceLevelMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SalesPriceLevelMultiColumnComboBox.FormattingEnabled = True
        Me.SalesPriceLevelMultiColumnComboBox.IntegralHeight = False
        Me.SalesPriceLevelMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesPriceLevelMultiColumnComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.SalesPriceLevelMultiColumnComboBox.Location = New System.Drawing.Point(89, 7)
        Me.SalesPriceLevelMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesPriceLevelMultiColumnComboBox.Name = "SalesPriceLevelMultiColumnComboBox"
        Me.SalesPriceLevelMultiColumnComboBox.ShowErrorProvider = False
        Me.SalesPriceLevelMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesPriceLevelMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.SalesPriceLevelMultiColumnComboBox.TabIndex = 0
        '
        'TaxCalcTypeNo1RadioButton
        '
        Me.TaxCalcTypeNo1RadioButton.AutoSize = True
        Me.TaxCalcTypeNo1RadioButton.Checked = True
        Me.TaxCalcTypeNo1RadioButton.Location = New System.Drawing.Point(303, 35)
        Me.TaxCalcTypeNo1RadioButton.Name = "TaxCalcTypeNo1RadioButton"
        Me.TaxCalcTypeNo1RadioButton.Size = New System.Drawing.Size(106, 17)
        Me.TaxCalcTypeNo1RadioButton.TabIndex = 2
        Me.TaxCalcTypeNo1RadioButton.TabStop = True
        Me.TaxCalcTypeNo1RadioButton.Text = "Dengan Pajak Ini"
        Me.TaxCalcTypeNo1RadioButton.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(3, 38)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 13)
        Me.Label18.TabIndex = 92
        Me.Label18.Text = "Pajak"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(302, 66)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(18, 13)
        Me.Label20.TabIndex = 95
        Me.Label20.Text = "%"
        '
        'TaxMultiColumnComboBox
        '
        Me.TaxMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.TaxMultiColumnComboBox.AllowNotChoose = False
        Me.TaxMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TaxMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TaxMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TaxMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.TaxMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.TaxMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TaxMultiColumnComboBox.CueText = Nothing
        Me.TaxMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TaxMultiColumnComboBox.FormattingEnabled = True
        Me.TaxMultiColumnComboBox.IntegralHeight = False
        Me.TaxMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TaxMultiColumnComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.TaxMultiColumnComboBox.Location = New System.Drawing.Point(89, 35)
        Me.TaxMultiColumnComboBox.MessageBoxTitle = ""
        Me.TaxMultiColumnComboBox.Name = "TaxMultiColumnComboBox"
        Me.TaxMultiColumnComboBox.ShowVerticalGridline = True
        Me.TaxMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.TaxMultiColumnComboBox.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(3, 66)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 13)
        Me.Label19.TabIndex = 94
        Me.Label19.Text = "Diskon"
        '
        'DefaultDiscountMultiTypeTextBox
        '
        Me.DefaultDiscountMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.DefaultDiscountMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DefaultDiscountMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DefaultDiscountMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DefaultDiscountMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DefaultDiscountMultiTypeTextBox.CueText = ""
        Me.DefaultDiscountMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DefaultDiscountMultiTypeTextBox.DefaultValue = ""
        Me.DefaultDiscountMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DefaultDiscountMultiTypeTextBox.FormatOnLostFocus = True
        Me.DefaultDiscountMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DefaultDiscountMultiTypeTextBox.Location = New System.Drawing.Point(90, 63)
        Me.DefaultDiscountMultiTypeTextBox.MessageBoxTitle = ""
        Me.DefaultDiscountMultiTypeTextBox.MustFill = True
        Me.DefaultDiscountMultiTypeTextBox.Name = "DefaultDiscountMultiTypeTextBox"
        Me.DefaultDiscountMultiTypeTextBox.Reformat = True
        Me.DefaultDiscountMultiTypeTextBox.ShowErrorProvider = False
        Me.DefaultDiscountMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.DefaultDiscountMultiTypeTextBox.TabIndex = 4
        Me.DefaultDiscountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Percentage
        '
        'UserXtraTabPage
        '
        Me.UserXtraTabPage.Controls.Add(Me.Panel3)
        Me.UserXtraTabPage.Enabled = True
        Me.UserXtraTabPage.Name = "UserXtraTabPage"
        Me.UserXtraTabPage.Size = New System.Drawing.Size(974, 630)
        Me.UserXtraTabPage.Text = "User"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label37)
        Me.Panel3.Controls.Add(Me.Label38)
        Me.Panel3.Controls.Add(Me.UsernameMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.Label39)
        Me.Panel3.Controls.Add(Me.PasswordMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.ConfirmationMultiTypeTextBox)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(974, 630)
        Me.Panel3.TabIndex = 0
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Location = New System.Drawing.Point(3, 61)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(56, 13)
        Me.Label37.TabIndex = 90
        Me.Label37.Text = "Konfirmasi"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(3, 9)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(55, 13)
        Me.Label38.TabIndex = 88
        Me.Label38.Text = "Username"
        '
        'UsernameMultiTypeTextBox
        '
        Me.UsernameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.UsernameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UsernameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.UsernameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UsernameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UsernameMultiTypeTextBox.CueText = ""
        Me.UsernameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UsernameMultiTypeTextBox.DefaultValue = ""
        Me.UsernameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UsernameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UsernameMultiTypeTextBox.Location = New System.Drawing.Point(79, 6)
        Me.UsernameMultiTypeTextBox.MaxLength = 15
        Me.UsernameMultiTypeTextBox.MessageBoxTitle = ""
        Me.UsernameMultiTypeTextBox.MustFill = False
        Me.UsernameMultiTypeTextBox.Name = "UsernameMultiTypeTextBox"
        Me.UsernameMultiTypeTextBox.Reformat = True
        Me.UsernameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.UsernameMultiTypeTextBox.TabIndex = 0
        Me.UsernameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Alphanumeric
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(3, 35)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 13)
        Me.Label39.TabIndex = 89
        Me.Label39.Text = "Password"
        '
        'PasswordMultiTypeTextBox
        '
        Me.PasswordMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.PasswordMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PasswordMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.PasswordMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PasswordMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PasswordMultiTypeTextBox.CueText = ""
        Me.PasswordMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PasswordMultiTypeTextBox.DefaultValue = ""
        Me.PasswordMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PasswordMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PasswordMultiTypeTextBox.Location = New System.Drawing.Point(79, 32)
        Me.PasswordMultiTypeTextBox.MaxLength = 15
        Me.PasswordMultiTypeTextBox.MessageBoxTitle = ""
        Me.PasswordMultiTypeTextBox.MustFill = False
        Me.PasswordMultiTypeTextBox.Name = "PasswordMultiTypeTextBox"
        Me.PasswordMultiTypeTextBox.Reformat = True
        Me.PasswordMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PasswordMultiTypeTextBox.TabIndex = 1
        Me.PasswordMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.PasswordMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'ConfirmationMultiTypeTextBox
        '
        Me.ConfirmationMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.ConfirmationMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ConfirmationMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ConfirmationMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ConfirmationMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ConfirmationMultiTypeTextBox.CueText = ""
        Me.ConfirmationMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ConfirmationMultiTypeTextBox.DefaultValue = ""
        Me.ConfirmationMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ConfirmationMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ConfirmationMultiTypeTextBox.Location = New System.Drawing.Point(79, 58)
        Me.ConfirmationMultiTypeTextBox.MaxLength = 15
        Me.ConfirmationMultiTypeTextBox.MessageBoxTitle = ""
        Me.ConfirmationMultiTypeTextBox.MustFill = False
        Me.ConfirmationMultiTypeTextBox.Name = "ConfirmationMultiTypeTextBox"
        Me.ConfirmationMultiTypeTextBox.Reformat = True
        Me.ConfirmationMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ConfirmationMultiTypeTextBox.TabIndex = 2
        Me.ConfirmationMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.ConfirmationMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'CustomerDetailTabPage
        '
        Me.CustomerDetailTabPage.Controls.Add(Me.VDataGridView1)
        Me.CustomerDetailTabPage.Enabled = True
        Me.CustomerDetailTabPage.Name = "CustomerDetailTabPage"
        Me.CustomerDetailTabPage.Size = New System.Drawing.Size(974, 630)
        Me.CustomerDetailTabPage.Text = "Kontak"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToOrderColumns = True
        Me.VDataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FirstNameColumn, Me.LastNameColumn, Me.PositionNameColumn, Me.ContactBisnis1Column, Me.ContactExt1Column, Me.ContactBisnis2Column, Me.ContactExt2Column, Me.HpColumn, Me.FaxColumn, Me.PagerColumn, Me.PhoneHomeColumn, Me.EmailColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.ReadOnly = True
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(974, 630)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 4
        '
        'FirstNameColumn
        '
        Me.FirstNameColumn.HeaderText = "Nama Depan"
        Me.FirstNameColumn.Name = "FirstNameColumn"
        Me.FirstNameColumn.ReadOnly = True
        '
        'LastNameColumn
        '
        Me.LastNameColumn.HeaderText = "Nama Belakang"
        Me.LastNameColumn.Name = "LastNameColumn"
        Me.LastNameColumn.ReadOnly = True
        Me.LastNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'PositionNameColumn
        '
        Me.PositionNameColumn.HeaderText = "Jabatan"
        Me.PositionNameColumn.Name = "PositionNameColumn"
        Me.PositionNameColumn.ReadOnly = True
        '
        'ContactBisnis1Column
        '
        Me.ContactBisnis1Column.HeaderText = "Bisnis 1"
        Me.ContactBisnis1Column.Name = "ContactBisnis1Column"
        Me.ContactBisnis1Column.ReadOnly = True
        '
        'ContactExt1Column
        '
        Me.ContactExt1Column.HeaderText = "Ext 1"
        Me.ContactExt1Column.Name = "ContactExt1Column"
        Me.ContactExt1Column.ReadOnly = True
        '
        'ContactBisnis2Column
        '
        Me.ContactBisnis2Column.HeaderText = "Bisnis 2"
        Me.ContactBisnis2Column.Name = "ContactBisnis2Column"
        Me.ContactBisnis2Column.ReadOnly = True
        '
        'ContactExt2Column
        '
        Me.ContactExt2Column.HeaderText = "Ext 2"
        Me.ContactExt2Column.Name = "ContactExt2Column"
        Me.ContactExt2Column.ReadOnly = True
        '
        'HpColumn
        '
        Me.HpColumn.HeaderText = "Hp"
        Me.HpColumn.Name = "HpColumn"
        Me.HpColumn.ReadOnly = True
        '
        'FaxColumn
        '
        Me.FaxColumn.HeaderText = "Fax"
        Me.FaxColumn.Name = "FaxColumn"
        Me.FaxColumn.ReadOnly = True
        '
        'PagerColumn
        '
        Me.PagerColumn.HeaderText = "Pager"
        Me.PagerColumn.Name = "PagerColumn"
        Me.PagerColumn.ReadOnly = True
        '
        'PhoneHomeColumn
        '
        Me.PhoneHomeColumn.HeaderText = "Rumah"
        Me.PhoneHomeColumn.Name = "PhoneHomeColumn"
        Me.PhoneHomeColumn.ReadOnly = True
        '
        'EmailColumn
        '
        Me.EmailColumn.HeaderText = "Email"
        Me.EmailColumn.Name = "EmailColumn"
        Me.EmailColumn.ReadOnly = True
        '
        'KolomLainXtraTabPage
        '
        Me.KolomLainXtraTabPage.Controls.Add(Me.KolomLainPanel)
        Me.KolomLainXtraTabPage.Controls.Add(Me.SetupButton)
        Me.KolomLainXtraTabPage.Enabled = True
        Me.KolomLainXtraTabPage.Name = "KolomLainXtraTabPage"
        Me.KolomLainXtraTabPage.Size = New System.Drawing.Size(974, 630)
        Me.KolomLainXtraTabPage.Text = "Kolom Lain"
        '
        'KolomLainPanel
        '
        Me.KolomLainPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KolomLainPanel.AutoScroll = True
        Me.KolomLainPanel.Location = New System.Drawing.Point(3, 44)
        Me.KolomLainPanel.Name = "KolomLainPanel"
        Me.KolomLainPanel.Size = New System.Drawing.Size(968, 577)
        Me.KolomLainPanel.TabIndex = 6
        '
        'SetupButton
        '
        Me.SetupButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetupButton.Location = New System.Drawing.Point(896, 3)
        Me.SetupButton.Name = "SetupButton"
        Me.SetupButton.Size = New System.Drawing.Size(75, 36)
        Me.SetupButton.TabIndex = 0
        Me.SetupButton.Text = "Setup Kolom"
        Me.SetupButton.UseVisualStyleBackColor = True
        '
        'CustomerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(996, 702)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pelanggan"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
