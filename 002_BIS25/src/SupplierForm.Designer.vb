Partial Class SupplierForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BirthDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BalanceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.AddressMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CompanyNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SupplierNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SupplierIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SupplierTypeIDMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PhoneMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.HPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.FaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.HP3MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.HP2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CaptureButton = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BrowseImageButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.AddSupplierTypeButton = New System.Windows.Forms.Button()
        Me.TKPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.AddCurrencyButton = New System.Windows.Forms.Button()
        Me.AddTermsButton = New System.Windows.Forms.Button()
        Me.TaxMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CurrencyMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TermsNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.OverdueDaysMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LimitBalanceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PurchaseDiscountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ForeignExchangeAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.PurchaseReturnAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.PurchaseAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DPAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.InventoryLabel = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.BankNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BankNameColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.BankAccountNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BankBranchNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BankAccountNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.KolomLainXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.KolomLainPanel = New System.Windows.Forms.Panel()
        Me.SetupButton = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.XtraTabPage3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.XtraTabPage4.SuspendLayout()
        Me.KolomLainXtraTabPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'BirthDateTimePicker
        '
        Me.BirthDateTimePicker.Checked = False
        Me.BirthDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.BirthDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.BirthDateTimePicker.Location = New System.Drawing.Point(142, 192)
        Me.BirthDateTimePicker.Name = "BirthDateTimePicker"
        Me.BirthDateTimePicker.ShowCheckBox = True
        Me.BirthDateTimePicker.Size = New System.Drawing.Size(207, 21)
        Me.BirthDateTimePicker.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 196)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Tanggal Lahir"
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
        Me.BalanceMultiTypeTextBox.Location = New System.Drawing.Point(142, 385)
        Me.BalanceMultiTypeTextBox.MessageBoxTitle = ""
        Me.BalanceMultiTypeTextBox.MustFill = False
        Me.BalanceMultiTypeTextBox.Name = "BalanceMultiTypeTextBox"
        Me.BalanceMultiTypeTextBox.ReadOnly = True
        Me.BalanceMultiTypeTextBox.Reformat = True
        Me.BalanceMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.BalanceMultiTypeTextBox.TabIndex = 14
        Me.BalanceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.BalanceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.StorageAndDiscountPurchaseAmount
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(456, 531)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 17
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(618, 531)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 19
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(537, 531)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 18
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 388)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "Saldo Piutang"
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(355, 16)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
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
        Me.AddressMultiTypeTextBox.Location = New System.Drawing.Point(142, 118)
        Me.AddressMultiTypeTextBox.MessageBoxTitle = ""
        Me.AddressMultiTypeTextBox.Multiline = True
        Me.AddressMultiTypeTextBox.MustFill = False
        Me.AddressMultiTypeTextBox.Name = "AddressMultiTypeTextBox"
        Me.AddressMultiTypeTextBox.Reformat = True
        Me.AddressMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressMultiTypeTextBox.Size = New System.Drawing.Size(206, 68)
        Me.AddressMultiTypeTextBox.TabIndex = 6
        Me.AddressMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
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
        Me.CompanyNameMultiTypeTextBox.Location = New System.Drawing.Point(142, 92)
        Me.CompanyNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CompanyNameMultiTypeTextBox.MustFill = False
        Me.CompanyNameMultiTypeTextBox.Name = "CompanyNameMultiTypeTextBox"
        Me.CompanyNameMultiTypeTextBox.Reformat = True
        Me.CompanyNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CompanyNameMultiTypeTextBox.TabIndex = 5
        Me.CompanyNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
        '
        'SupplierNameMultiTypeTextBox
        '
        Me.SupplierNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.SupplierNameMultiTypeTextBox.AllowTextEmpty = False
        Me.SupplierNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SupplierNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SupplierNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SupplierNameMultiTypeTextBox.CueText = ""
        Me.SupplierNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SupplierNameMultiTypeTextBox.DefaultValue = ""
        Me.SupplierNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SupplierNameMultiTypeTextBox.Location = New System.Drawing.Point(142, 39)
        Me.SupplierNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.SupplierNameMultiTypeTextBox.MustFill = True
        Me.SupplierNameMultiTypeTextBox.Name = "SupplierNameMultiTypeTextBox"
        Me.SupplierNameMultiTypeTextBox.Reformat = True
        Me.SupplierNameMultiTypeTextBox.ShowErrorProvider = False
        Me.SupplierNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.SupplierNameMultiTypeTextBox.TabIndex = 2
        Me.SupplierNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
        '
        'SupplierIDMultiTypeTextBox
        '
        Me.SupplierIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.SupplierIDMultiTypeTextBox.AllowTextEmpty = False
        Me.SupplierIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SupplierIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SupplierIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SupplierIDMultiTypeTextBox.CueText = ""
        Me.SupplierIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SupplierIDMultiTypeTextBox.DefaultValue = ""
        Me.SupplierIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SupplierIDMultiTypeTextBox.Location = New System.Drawing.Point(142, 14)
        Me.SupplierIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.SupplierIDMultiTypeTextBox.MustFill = True
        Me.SupplierIDMultiTypeTextBox.Name = "SupplierIDMultiTypeTextBox"
        Me.SupplierIDMultiTypeTextBox.Reformat = True
        Me.SupplierIDMultiTypeTextBox.ShowErrorProvider = False
        Me.SupplierIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.SupplierIDMultiTypeTextBox.TabIndex = 0
        Me.SupplierIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 121)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "Alamat"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Nama Perusahaan"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Nama Supplier"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "No Supplier"
        '
        'SupplierTypeIDMultiColumnComboBox
        '
        Me.SupplierTypeIDMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SupplierTypeIDMultiColumnComboBox.AllowNotChoose = False
        Me.SupplierTypeIDMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SupplierTypeIDMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SupplierTypeIDMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SupplierTypeIDMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierTypeIDMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SupplierTypeIDMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SupplierTypeIDMultiColumnComboBox.CueText = Nothing
        Me.SupplierTypeIDMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SupplierTypeIDMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SupplierTypeIDMultiColumnComboBox.FormattingEnabled = True
        Me.SupplierTypeIDMultiColumnComboBox.IntegralHeight = False
        Me.SupplierTypeIDMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SupplierTypeIDMultiColumnComboBox.Location = New System.Drawing.Point(142, 65)
        Me.SupplierTypeIDMultiColumnComboBox.MessageBoxTitle = ""
        Me.SupplierTypeIDMultiColumnComboBox.Name = "SupplierTypeIDMultiColumnComboBox"
        Me.SupplierTypeIDMultiColumnComboBox.ShowErrorProvider = False
        Me.SupplierTypeIDMultiColumnComboBox.ShowVerticalGridline = True
        Me.SupplierTypeIDMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.SupplierTypeIDMultiColumnComboBox.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 70
        Me.Label7.Text = "Tipe Supplier"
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
        Me.PhoneMultiTypeTextBox.Location = New System.Drawing.Point(142, 218)
        Me.PhoneMultiTypeTextBox.MessageBoxTitle = ""
        Me.PhoneMultiTypeTextBox.MustFill = False
        Me.PhoneMultiTypeTextBox.Name = "PhoneMultiTypeTextBox"
        Me.PhoneMultiTypeTextBox.Reformat = True
        Me.PhoneMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PhoneMultiTypeTextBox.TabIndex = 8
        Me.PhoneMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 221)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "Telepon"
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
        Me.HPMultiTypeTextBox.Location = New System.Drawing.Point(142, 244)
        Me.HPMultiTypeTextBox.MaxLength = 15
        Me.HPMultiTypeTextBox.MessageBoxTitle = ""
        Me.HPMultiTypeTextBox.MustFill = False
        Me.HPMultiTypeTextBox.Name = "HPMultiTypeTextBox"
        Me.HPMultiTypeTextBox.Reformat = True
        Me.HPMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HPMultiTypeTextBox.TabIndex = 9
        Me.HPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(15, 247)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 73
        Me.Label10.Text = "HP"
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
        Me.FaxMultiTypeTextBox.Location = New System.Drawing.Point(142, 331)
        Me.FaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.FaxMultiTypeTextBox.MustFill = False
        Me.FaxMultiTypeTextBox.Name = "FaxMultiTypeTextBox"
        Me.FaxMultiTypeTextBox.Reformat = True
        Me.FaxMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.FaxMultiTypeTextBox.TabIndex = 12
        Me.FaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(15, 334)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 13)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "Fax"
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
        Me.HP3MultiTypeTextBox.Location = New System.Drawing.Point(142, 302)
        Me.HP3MultiTypeTextBox.MaxLength = 15
        Me.HP3MultiTypeTextBox.MessageBoxTitle = ""
        Me.HP3MultiTypeTextBox.MustFill = False
        Me.HP3MultiTypeTextBox.Name = "HP3MultiTypeTextBox"
        Me.HP3MultiTypeTextBox.Reformat = True
        Me.HP3MultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HP3MultiTypeTextBox.TabIndex = 11
        Me.HP3MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(15, 305)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 13)
        Me.Label19.TabIndex = 172
        Me.Label19.Text = "HP 3"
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
        Me.HP2MultiTypeTextBox.Location = New System.Drawing.Point(142, 273)
        Me.HP2MultiTypeTextBox.MaxLength = 15
        Me.HP2MultiTypeTextBox.MessageBoxTitle = ""
        Me.HP2MultiTypeTextBox.MustFill = False
        Me.HP2MultiTypeTextBox.Name = "HP2MultiTypeTextBox"
        Me.HP2MultiTypeTextBox.Reformat = True
        Me.HP2MultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HP2MultiTypeTextBox.TabIndex = 10
        Me.HP2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(15, 276)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 13)
        Me.Label18.TabIndex = 170
        Me.Label18.Text = "HP 2"
        '
        'CaptureButton
        '
        Me.CaptureButton.Location = New System.Drawing.Point(512, 215)
        Me.CaptureButton.Name = "CaptureButton"
        Me.CaptureButton.Size = New System.Drawing.Size(58, 23)
        Me.CaptureButton.TabIndex = 16
        Me.CaptureButton.Text = "Capture"
        Me.CaptureButton.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(443, 16)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.TabIndex = 168
        Me.Label33.Text = "Photo"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(439, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(199, 174)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 165
        Me.PictureBox1.TabStop = False
        '
        'BrowseImageButton
        '
        Me.BrowseImageButton.Location = New System.Drawing.Point(576, 215)
        Me.BrowseImageButton.Name = "BrowseImageButton"
        Me.BrowseImageButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseImageButton.TabIndex = 17
        Me.BrowseImageButton.Text = "..."
        Me.BrowseImageButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(612, 215)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(26, 23)
        Me.DeleteButton.TabIndex = 18
        Me.DeleteButton.Text = "X"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'AddSupplierTypeButton
        '
        Me.AddSupplierTypeButton.Location = New System.Drawing.Point(355, 65)
        Me.AddSupplierTypeButton.Name = "AddSupplierTypeButton"
        Me.AddSupplierTypeButton.Size = New System.Drawing.Size(34, 23)
        Me.AddSupplierTypeButton.TabIndex = 4
        Me.AddSupplierTypeButton.Text = "+"
        Me.AddSupplierTypeButton.UseVisualStyleBackColor = True
        '
        'TKPMultiTypeTextBox
        '
        Me.TKPMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.TKPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TKPMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TKPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TKPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TKPMultiTypeTextBox.CueText = ""
        Me.TKPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TKPMultiTypeTextBox.DefaultValue = ""
        Me.TKPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TKPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TKPMultiTypeTextBox.Location = New System.Drawing.Point(142, 358)
        Me.TKPMultiTypeTextBox.MessageBoxTitle = ""
        Me.TKPMultiTypeTextBox.MustFill = False
        Me.TKPMultiTypeTextBox.Name = "TKPMultiTypeTextBox"
        Me.TKPMultiTypeTextBox.Reformat = True
        Me.TKPMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.TKPMultiTypeTextBox.TabIndex = 13
        Me.TKPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.StorageAndDiscountPurchaseAmount
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 366)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 13)
        Me.Label14.TabIndex = 95
        Me.Label14.Text = "TKP"
        '
        'AddCurrencyButton
        '
        Me.AddCurrencyButton.Location = New System.Drawing.Point(377, 37)
        Me.AddCurrencyButton.Name = "AddCurrencyButton"
        Me.AddCurrencyButton.Size = New System.Drawing.Size(34, 23)
        Me.AddCurrencyButton.TabIndex = 3
        Me.AddCurrencyButton.Text = "+"
        Me.AddCurrencyButton.UseVisualStyleBackColor = True
        '
        'AddTermsButton
        '
        Me.AddTermsButton.Location = New System.Drawing.Point(377, 9)
        Me.AddTermsButton.Name = "AddTermsButton"
        Me.AddTermsButton.Size = New System.Drawing.Size(34, 23)
        Me.AddTermsButton.TabIndex = 1
        Me.AddTermsButton.Text = "+"
        Me.AddTermsButton.UseVisualStyleBackColor = True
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
        Me.TaxMultiColumnComboBox.Location = New System.Drawing.Point(151, 123)
        Me.TaxMultiColumnComboBox.MessageBoxTitle = ""
        Me.TaxMultiColumnComboBox.Name = "TaxMultiColumnComboBox"
        Me.TaxMultiColumnComboBox.ShowVerticalGridline = True
        Me.TaxMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.TaxMultiColumnComboBox.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(10, 126)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 13)
        Me.Label15.TabIndex = 92
        Me.Label15.Text = "Pajak"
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
        Me.CurrencyMultiColumnComboBox.Location = New System.Drawing.Point(152, 39)
        Me.CurrencyMultiColumnComboBox.MessageBoxTitle = ""
        Me.CurrencyMultiColumnComboBox.Name = "CurrencyMultiColumnComboBox"
        Me.CurrencyMultiColumnComboBox.ShowErrorProvider = False
        Me.CurrencyMultiColumnComboBox.ShowVerticalGridline = True
        Me.CurrencyMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.CurrencyMultiColumnComboBox.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(12, 42)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 13)
        Me.Label12.TabIndex = 90
        Me.Label12.Text = "Mata Uang"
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
        Me.TermsNoMultiColumnComboBox.Location = New System.Drawing.Point(153, 11)
        Me.TermsNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.TermsNoMultiColumnComboBox.Name = "TermsNoMultiColumnComboBox"
        Me.TermsNoMultiColumnComboBox.ShowErrorProvider = False
        Me.TermsNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.TermsNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.TermsNoMultiColumnComboBox.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(12, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 88
        Me.Label16.Text = "Terms"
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
        Me.OverdueDaysMultiTypeTextBox.Location = New System.Drawing.Point(152, 96)
        Me.OverdueDaysMultiTypeTextBox.MessageBoxTitle = ""
        Me.OverdueDaysMultiTypeTextBox.MustFill = True
        Me.OverdueDaysMultiTypeTextBox.Name = "OverdueDaysMultiTypeTextBox"
        Me.OverdueDaysMultiTypeTextBox.Reformat = True
        Me.OverdueDaysMultiTypeTextBox.ShowErrorProvider = False
        Me.OverdueDaysMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.OverdueDaysMultiTypeTextBox.TabIndex = 5
        Me.OverdueDaysMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.OverdueDays
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(12, 99)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(123, 13)
        Me.Label13.TabIndex = 85
        Me.Label13.Text = "Lewat Hari Jatuh Tempo"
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
        Me.LimitBalanceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.LimitBalanceMultiTypeTextBox.Location = New System.Drawing.Point(153, 69)
        Me.LimitBalanceMultiTypeTextBox.MessageBoxTitle = ""
        Me.LimitBalanceMultiTypeTextBox.MustFill = True
        Me.LimitBalanceMultiTypeTextBox.Name = "LimitBalanceMultiTypeTextBox"
        Me.LimitBalanceMultiTypeTextBox.Reformat = True
        Me.LimitBalanceMultiTypeTextBox.ShowErrorProvider = False
        Me.LimitBalanceMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.LimitBalanceMultiTypeTextBox.TabIndex = 4
        Me.LimitBalanceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.CreditDebetCoaAmount
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "Limit Hutang"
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(142, 412)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(284, 79)
        Me.DescriptionMultiTypeTextBox.TabIndex = 15
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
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
        Me.PurchaseDiscountMultiColumnComboBox.Location = New System.Drawing.Point(170, 73)
        Me.PurchaseDiscountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseDiscountMultiColumnComboBox.Name = "PurchaseDiscountMultiColumnComboBox"
        Me.PurchaseDiscountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseDiscountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseDiscountMultiColumnComboBox.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 77)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(137, 13)
        Me.Label17.TabIndex = 148
        Me.Label17.Text = "Akun Disc Pembayaran"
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
        Me.ForeignExchangeAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 132)
        Me.ForeignExchangeAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.ForeignExchangeAccountMultiColumnComboBox.Name = "ForeignExchangeAccountMultiColumnComboBox"
        Me.ForeignExchangeAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.ForeignExchangeAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.ForeignExchangeAccountMultiColumnComboBox.TabIndex = 4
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
        Me.PurchaseReturnAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 102)
        Me.PurchaseReturnAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseReturnAccountMultiColumnComboBox.Name = "PurchaseReturnAccountMultiColumnComboBox"
        Me.PurchaseReturnAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseReturnAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseReturnAccountMultiColumnComboBox.TabIndex = 3
        '
        'PurchaseAccountMultiColumnComboBox
        '
        Me.PurchaseAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.PurchaseAccountMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PurchaseAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PurchaseAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseAccountMultiColumnComboBox.CueText = Nothing
        Me.PurchaseAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseAccountMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseAccountMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 43)
        Me.PurchaseAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseAccountMultiColumnComboBox.Name = "PurchaseAccountMultiColumnComboBox"
        Me.PurchaseAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseAccountMultiColumnComboBox.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(12, 136)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 13)
        Me.Label24.TabIndex = 140
        Me.Label24.Text = "Akun Selisih Kurs"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(12, 106)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(94, 13)
        Me.Label23.TabIndex = 139
        Me.Label23.Text = "Akun Retur Beli"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(12, 47)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(54, 13)
        Me.Label22.TabIndex = 138
        Me.Label22.Text = "Akun AP"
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
        Me.DPAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(170, 13)
        Me.DPAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.DPAccountNoMultiColumnComboBox.Name = "DPAccountNoMultiColumnComboBox"
        Me.DPAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.DPAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.DPAccountNoMultiColumnComboBox.TabIndex = 0
        '
        'InventoryLabel
        '
        Me.InventoryLabel.AutoSize = True
        Me.InventoryLabel.BackColor = System.Drawing.Color.Transparent
        Me.InventoryLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InventoryLabel.Location = New System.Drawing.Point(12, 17)
        Me.InventoryLabel.Name = "InventoryLabel"
        Me.InventoryLabel.Size = New System.Drawing.Size(54, 13)
        Me.InventoryLabel.TabIndex = 137
        Me.InventoryLabel.Text = "Akun DP"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToOrderColumns = True
        Me.VDataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BankNoColumn, Me.BankNameColumn, Me.BankAccountNoColumn, Me.BankBranchNameColumn, Me.BankAccountNameColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(684, 494)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 24
        '
        'BankNoColumn
        '
        Me.BankNoColumn.HeaderText = "NoBank"
        Me.BankNoColumn.Name = "BankNoColumn"
        Me.BankNoColumn.ReadOnly = True
        Me.BankNoColumn.Visible = False
        '
        'BankNameColumn
        '
        Me.BankNameColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BankNameColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.BankNameColumn.ButtonText = "..."
        Me.BankNameColumn.HeaderText = "Nama Bank"
        Me.BankNameColumn.MaxLength = 32767
        Me.BankNameColumn.Name = "BankNameColumn"
        Me.BankNameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.BankNameColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NonSpecialField
        '
        'BankAccountNoColumn
        '
        Me.BankAccountNoColumn.HeaderText = "No Rekening"
        Me.BankAccountNoColumn.Name = "BankAccountNoColumn"
        Me.BankAccountNoColumn.Width = 150
        '
        'BankBranchNameColumn
        '
        Me.BankBranchNameColumn.HeaderText = "Cabang Bank"
        Me.BankBranchNameColumn.Name = "BankBranchNameColumn"
        '
        'BankAccountNameColumn
        '
        Me.BankAccountNameColumn.HeaderText = "Atas Nama"
        Me.BankAccountNameColumn.Name = "BankAccountNameColumn"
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
        Me.Panel1.Size = New System.Drawing.Size(696, 578)
        Me.Panel1.TabIndex = 21
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(690, 522)
        Me.XtraTabControl1.TabIndex = 173
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4, Me.KolomLainXtraTabPage})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(684, 494)
        Me.XtraTabPage1.Text = "Data Supplier"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.HP3MultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.PhoneMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.HP2MultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.HPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.CaptureButton)
        Me.Panel2.Controls.Add(Me.BirthDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.BrowseImageButton)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DeleteButton)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.AddSupplierTypeButton)
        Me.Panel2.Controls.Add(Me.BalanceMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TKPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.FaxMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.AddressMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.SupplierTypeIDMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.CompanyNameMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.SupplierNameMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.SupplierIDMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(684, 494)
        Me.Panel2.TabIndex = 0
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(14, 415)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(63, 13)
        Me.Label20.TabIndex = 64
        Me.Label20.Text = "Keterangan"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.Panel3)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(684, 494)
        Me.XtraTabPage2.Text = "Term"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.AddCurrencyButton)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.AddTermsButton)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.TaxMultiColumnComboBox)
        Me.Panel3.Controls.Add(Me.LimitBalanceMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.CurrencyMultiColumnComboBox)
        Me.Panel3.Controls.Add(Me.OverdueDaysMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.TermsNoMultiColumnComboBox)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(684, 494)
        Me.Panel3.TabIndex = 0
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.Panel4)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(684, 494)
        Me.XtraTabPage3.Text = "Akun GL"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PurchaseDiscountMultiColumnComboBox)
        Me.Panel4.Controls.Add(Me.InventoryLabel)
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.DPAccountNoMultiColumnComboBox)
        Me.Panel4.Controls.Add(Me.ForeignExchangeAccountMultiColumnComboBox)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Controls.Add(Me.PurchaseReturnAccountMultiColumnComboBox)
        Me.Panel4.Controls.Add(Me.Label23)
        Me.Panel4.Controls.Add(Me.PurchaseAccountMultiColumnComboBox)
        Me.Panel4.Controls.Add(Me.Label24)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(684, 494)
        Me.Panel4.TabIndex = 0
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.VDataGridView1)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(684, 494)
        Me.XtraTabPage4.Text = "Rekening"
        '
        'KolomLainXtraTabPage
        '
        Me.KolomLainXtraTabPage.Controls.Add(Me.KolomLainPanel)
        Me.KolomLainXtraTabPage.Controls.Add(Me.SetupButton)
        Me.KolomLainXtraTabPage.Name = "KolomLainXtraTabPage"
        Me.KolomLainXtraTabPage.Size = New System.Drawing.Size(684, 494)
        Me.KolomLainXtraTabPage.Text = "Kolom Lain"
        '
        'KolomLainPanel
        '
        Me.KolomLainPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KolomLainPanel.AutoScroll = True
        Me.KolomLainPanel.Location = New System.Drawing.Point(8, 55)
        Me.KolomLainPanel.Name = "KolomLainPanel"
        Me.KolomLainPanel.Size = New System.Drawing.Size(672, 436)
        Me.KolomLainPanel.TabIndex = 7
        '
        'SetupButton
        '
        Me.SetupButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetupButton.Location = New System.Drawing.Point(605, 3)
        Me.SetupButton.Name = "SetupButton"
        Me.SetupButton.Size = New System.Drawing.Size(75, 36)
        Me.SetupButton.TabIndex = 3
        Me.SetupButton.Text = "Setup Kolom"
        Me.SetupButton.UseVisualStyleBackColor = True
        '
        'SupplierForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 578)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SupplierForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Supplier"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.XtraTabPage2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.XtraTabPage3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.XtraTabPage4.ResumeLayout(False)
        Me.KolomLainXtraTabPage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
