Partial Class POSSalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.FeeValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TotalDiscMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TotalFeeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.AmountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.POSStatusMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ServiceTaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ServiceTaxValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Disc2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CardNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ReturnMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PaidAmountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BankAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.UpdatePostMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseOrderNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseOrderDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RINoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RIDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.QtyReturnColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PriceColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.DiscountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsTaxableColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TaxValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubTotalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WarehouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SerialNumberColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.IDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TherapystNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VoucherNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.PaymentMethodNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PaymentMethodNameColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.CardNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PaidAmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PercentageFeeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FeeValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RefMultiColumnComboBox1 = New IxroRel.Control.MultiColumnComboBox()
        Me.GuestContactTextBox = New System.Windows.Forms.TextBox()
        Me.GuestAddressTextBox = New System.Windows.Forms.TextBox()
        Me.GuestNameTextBox = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FeeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MethodePaymenComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.GrandTotalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TaxValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PPNLabel = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DiscountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SubTotalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.IsTaxableCheckBox = New System.Windows.Forms.CheckBox()
        Me.RateMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SupplierMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.SalesDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DiscountValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.DeliveryCostMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SalesmanMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.XtraTabPage3.SuspendLayout()
        Me.XtraTabPage4.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(817, 685)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 32
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(898, 685)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 33
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'FeeValueMultiTypeTextBox
        '
        Me.FeeValueMultiTypeTextBox.AcceptButton = Nothing
        Me.FeeValueMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FeeValueMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FeeValueMultiTypeTextBox.CancelButton = Nothing
        Me.FeeValueMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FeeValueMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.FeeValueMultiTypeTextBox.CueText = ""
        Me.FeeValueMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FeeValueMultiTypeTextBox.DefaultValue = ""
        Me.FeeValueMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FeeValueMultiTypeTextBox.FormatOnLostFocus = True
        Me.FeeValueMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FeeValueMultiTypeTextBox.Location = New System.Drawing.Point(712, 99)
        Me.FeeValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.FeeValueMultiTypeTextBox.MustFill = False
        Me.FeeValueMultiTypeTextBox.Name = "FeeValueMultiTypeTextBox"
        Me.FeeValueMultiTypeTextBox.ReadOnly = True
        Me.FeeValueMultiTypeTextBox.Reformat = True
        Me.FeeValueMultiTypeTextBox.Size = New System.Drawing.Size(245, 21)
        Me.FeeValueMultiTypeTextBox.TabIndex = 11
        Me.FeeValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.FeeValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(594, 102)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(54, 13)
        Me.Label27.TabIndex = 190
        Me.Label27.Text = "Fee Value"
        '
        'TotalDiscMultiTypeTextBox
        '
        Me.TotalDiscMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalDiscMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TotalDiscMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TotalDiscMultiTypeTextBox.CancelButton = Nothing
        Me.TotalDiscMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalDiscMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TotalDiscMultiTypeTextBox.CueText = ""
        Me.TotalDiscMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalDiscMultiTypeTextBox.DefaultValue = ""
        Me.TotalDiscMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalDiscMultiTypeTextBox.FormatOnLostFocus = True
        Me.TotalDiscMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalDiscMultiTypeTextBox.Location = New System.Drawing.Point(122, 473)
        Me.TotalDiscMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalDiscMultiTypeTextBox.MustFill = False
        Me.TotalDiscMultiTypeTextBox.Name = "TotalDiscMultiTypeTextBox"
        Me.TotalDiscMultiTypeTextBox.ReadOnly = True
        Me.TotalDiscMultiTypeTextBox.Reformat = True
        Me.TotalDiscMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.TotalDiscMultiTypeTextBox.TabIndex = 17
        Me.TotalDiscMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalDiscMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(14, 477)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(105, 13)
        Me.Label26.TabIndex = 188
        Me.Label26.Text = "Disc Pembayaran"
        '
        'TotalFeeMultiTypeTextBox
        '
        Me.TotalFeeMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalFeeMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TotalFeeMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TotalFeeMultiTypeTextBox.CancelButton = Nothing
        Me.TotalFeeMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalFeeMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TotalFeeMultiTypeTextBox.CueText = ""
        Me.TotalFeeMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalFeeMultiTypeTextBox.DefaultValue = ""
        Me.TotalFeeMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalFeeMultiTypeTextBox.FormatOnLostFocus = True
        Me.TotalFeeMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalFeeMultiTypeTextBox.Location = New System.Drawing.Point(122, 446)
        Me.TotalFeeMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalFeeMultiTypeTextBox.MustFill = False
        Me.TotalFeeMultiTypeTextBox.Name = "TotalFeeMultiTypeTextBox"
        Me.TotalFeeMultiTypeTextBox.ReadOnly = True
        Me.TotalFeeMultiTypeTextBox.Reformat = True
        Me.TotalFeeMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.TotalFeeMultiTypeTextBox.TabIndex = 16
        Me.TotalFeeMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalFeeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(14, 450)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(59, 13)
        Me.Label25.TabIndex = 186
        Me.Label25.Text = "Total Fee"
        '
        'AmountMultiTypeTextBox
        '
        Me.AmountMultiTypeTextBox.AcceptButton = Nothing
        Me.AmountMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AmountMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AmountMultiTypeTextBox.CancelButton = Nothing
        Me.AmountMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AmountMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.AmountMultiTypeTextBox.CueText = ""
        Me.AmountMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AmountMultiTypeTextBox.DefaultValue = ""
        Me.AmountMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AmountMultiTypeTextBox.FormatOnLostFocus = True
        Me.AmountMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AmountMultiTypeTextBox.Location = New System.Drawing.Point(712, 128)
        Me.AmountMultiTypeTextBox.MessageBoxTitle = ""
        Me.AmountMultiTypeTextBox.MustFill = False
        Me.AmountMultiTypeTextBox.Name = "AmountMultiTypeTextBox"
        Me.AmountMultiTypeTextBox.ReadOnly = True
        Me.AmountMultiTypeTextBox.Reformat = True
        Me.AmountMultiTypeTextBox.Size = New System.Drawing.Size(245, 21)
        Me.AmountMultiTypeTextBox.TabIndex = 12
        Me.AmountMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.AmountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(594, 131)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(40, 13)
        Me.Label24.TabIndex = 184
        Me.Label24.Text = "Jumlah"
        '
        'POSStatusMultiColumnComboBox
        '
        Me.POSStatusMultiColumnComboBox.AcceptButton = Nothing
        Me.POSStatusMultiColumnComboBox.AllowNotChoose = False
        Me.POSStatusMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.POSStatusMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.POSStatusMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.POSStatusMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.POSStatusMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.POSStatusMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.POSStatusMultiColumnComboBox.CueText = Nothing
        Me.POSStatusMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.POSStatusMultiColumnComboBox.Enabled = False
        Me.POSStatusMultiColumnComboBox.FormattingEnabled = True
        Me.POSStatusMultiColumnComboBox.IntegralHeight = False
        Me.POSStatusMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.POSStatusMultiColumnComboBox.Location = New System.Drawing.Point(123, 163)
        Me.POSStatusMultiColumnComboBox.MessageBoxTitle = ""
        Me.POSStatusMultiColumnComboBox.Name = "POSStatusMultiColumnComboBox"
        Me.POSStatusMultiColumnComboBox.ShowVerticalGridline = True
        Me.POSStatusMultiColumnComboBox.Size = New System.Drawing.Size(245, 22)
        Me.POSStatusMultiColumnComboBox.TabIndex = 7
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(7, 166)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(38, 13)
        Me.Label23.TabIndex = 182
        Me.Label23.Text = "Status"
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(718, 491)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 13)
        Me.Label21.TabIndex = 180
        Me.Label21.Text = "% ="
        '
        'ServiceTaxMultiTypeTextBox
        '
        Me.ServiceTaxMultiTypeTextBox.AcceptButton = Nothing
        Me.ServiceTaxMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ServiceTaxMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ServiceTaxMultiTypeTextBox.CancelButton = Nothing
        Me.ServiceTaxMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ServiceTaxMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ServiceTaxMultiTypeTextBox.CueText = ""
        Me.ServiceTaxMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ServiceTaxMultiTypeTextBox.DefaultValue = ""
        Me.ServiceTaxMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ServiceTaxMultiTypeTextBox.FormatOnLostFocus = True
        Me.ServiceTaxMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ServiceTaxMultiTypeTextBox.Location = New System.Drawing.Point(659, 487)
        Me.ServiceTaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.ServiceTaxMultiTypeTextBox.MustFill = False
        Me.ServiceTaxMultiTypeTextBox.Name = "ServiceTaxMultiTypeTextBox"
        Me.ServiceTaxMultiTypeTextBox.ReadOnly = True
        Me.ServiceTaxMultiTypeTextBox.Reformat = True
        Me.ServiceTaxMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.ServiceTaxMultiTypeTextBox.TabIndex = 24
        Me.ServiceTaxMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ServiceTaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'ServiceTaxValueMultiTypeTextBox
        '
        Me.ServiceTaxValueMultiTypeTextBox.AcceptButton = Nothing
        Me.ServiceTaxValueMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ServiceTaxValueMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ServiceTaxValueMultiTypeTextBox.CancelButton = Nothing
        Me.ServiceTaxValueMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ServiceTaxValueMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ServiceTaxValueMultiTypeTextBox.CueText = ""
        Me.ServiceTaxValueMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ServiceTaxValueMultiTypeTextBox.DefaultValue = ""
        Me.ServiceTaxValueMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ServiceTaxValueMultiTypeTextBox.FormatOnLostFocus = True
        Me.ServiceTaxValueMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ServiceTaxValueMultiTypeTextBox.Location = New System.Drawing.Point(751, 487)
        Me.ServiceTaxValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.ServiceTaxValueMultiTypeTextBox.MustFill = False
        Me.ServiceTaxValueMultiTypeTextBox.Name = "ServiceTaxValueMultiTypeTextBox"
        Me.ServiceTaxValueMultiTypeTextBox.ReadOnly = True
        Me.ServiceTaxValueMultiTypeTextBox.Reformat = True
        Me.ServiceTaxValueMultiTypeTextBox.Size = New System.Drawing.Size(196, 21)
        Me.ServiceTaxValueMultiTypeTextBox.TabIndex = 25
        Me.ServiceTaxValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ServiceTaxValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(559, 491)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(73, 13)
        Me.Label22.TabIndex = 179
        Me.Label22.Text = "Service Tax"
        '
        'Disc2MultiTypeTextBox
        '
        Me.Disc2MultiTypeTextBox.AcceptButton = Nothing
        Me.Disc2MultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Disc2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Disc2MultiTypeTextBox.CancelButton = Nothing
        Me.Disc2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Disc2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.Disc2MultiTypeTextBox.CueText = ""
        Me.Disc2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Disc2MultiTypeTextBox.DefaultValue = ""
        Me.Disc2MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Disc2MultiTypeTextBox.FormatOnLostFocus = True
        Me.Disc2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Disc2MultiTypeTextBox.Location = New System.Drawing.Point(659, 458)
        Me.Disc2MultiTypeTextBox.MessageBoxTitle = ""
        Me.Disc2MultiTypeTextBox.MustFill = False
        Me.Disc2MultiTypeTextBox.Name = "Disc2MultiTypeTextBox"
        Me.Disc2MultiTypeTextBox.Reformat = True
        Me.Disc2MultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.Disc2MultiTypeTextBox.TabIndex = 23
        Me.Disc2MultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Disc2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(559, 462)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 13)
        Me.Label19.TabIndex = 175
        Me.Label19.Text = "Disc 2"
        '
        'CardNoMultiTypeTextBox
        '
        Me.CardNoMultiTypeTextBox.AcceptButton = Nothing
        Me.CardNoMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CardNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CardNoMultiTypeTextBox.CancelButton = Nothing
        Me.CardNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CardNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.CardNoMultiTypeTextBox.CueText = ""
        Me.CardNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CardNoMultiTypeTextBox.DefaultValue = ""
        Me.CardNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CardNoMultiTypeTextBox.FormatOnLostFocus = True
        Me.CardNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CardNoMultiTypeTextBox.Location = New System.Drawing.Point(712, 40)
        Me.CardNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.CardNoMultiTypeTextBox.MustFill = False
        Me.CardNoMultiTypeTextBox.Name = "CardNoMultiTypeTextBox"
        Me.CardNoMultiTypeTextBox.ReadOnly = True
        Me.CardNoMultiTypeTextBox.Reformat = True
        Me.CardNoMultiTypeTextBox.Size = New System.Drawing.Size(245, 21)
        Me.CardNoMultiTypeTextBox.TabIndex = 9
        Me.CardNoMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CardNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(594, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 174
        Me.Label8.Text = "Card No"
        '
        'ReturnMultiTypeTextBox
        '
        Me.ReturnMultiTypeTextBox.AcceptButton = Nothing
        Me.ReturnMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ReturnMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ReturnMultiTypeTextBox.CancelButton = Nothing
        Me.ReturnMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ReturnMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ReturnMultiTypeTextBox.CueText = ""
        Me.ReturnMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ReturnMultiTypeTextBox.DefaultValue = ""
        Me.ReturnMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReturnMultiTypeTextBox.FormatOnLostFocus = True
        Me.ReturnMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ReturnMultiTypeTextBox.Location = New System.Drawing.Point(122, 502)
        Me.ReturnMultiTypeTextBox.MessageBoxTitle = ""
        Me.ReturnMultiTypeTextBox.MustFill = False
        Me.ReturnMultiTypeTextBox.Name = "ReturnMultiTypeTextBox"
        Me.ReturnMultiTypeTextBox.ReadOnly = True
        Me.ReturnMultiTypeTextBox.Reformat = True
        Me.ReturnMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.ReturnMultiTypeTextBox.TabIndex = 18
        Me.ReturnMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ReturnMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 506)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 172
        Me.Label5.Text = "Kembalian"
        '
        'PaidAmountMultiTypeTextBox
        '
        Me.PaidAmountMultiTypeTextBox.AcceptButton = Nothing
        Me.PaidAmountMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PaidAmountMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PaidAmountMultiTypeTextBox.CancelButton = Nothing
        Me.PaidAmountMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PaidAmountMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PaidAmountMultiTypeTextBox.CueText = ""
        Me.PaidAmountMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PaidAmountMultiTypeTextBox.DefaultValue = ""
        Me.PaidAmountMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PaidAmountMultiTypeTextBox.FormatOnLostFocus = True
        Me.PaidAmountMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PaidAmountMultiTypeTextBox.Location = New System.Drawing.Point(124, 396)
        Me.PaidAmountMultiTypeTextBox.MessageBoxTitle = ""
        Me.PaidAmountMultiTypeTextBox.MustFill = False
        Me.PaidAmountMultiTypeTextBox.Name = "PaidAmountMultiTypeTextBox"
        Me.PaidAmountMultiTypeTextBox.ReadOnly = True
        Me.PaidAmountMultiTypeTextBox.Reformat = True
        Me.PaidAmountMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.PaidAmountMultiTypeTextBox.TabIndex = 15
        Me.PaidAmountMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PaidAmountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 400)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 169
        Me.Label4.Text = "Jumlah Bayar"
        '
        'BankAccountMultiColumnComboBox
        '
        Me.BankAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.BankAccountMultiColumnComboBox.AllowNotChoose = False
        Me.BankAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BankAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BankAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BankAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.BankAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.BankAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BankAccountMultiColumnComboBox.CueText = Nothing
        Me.BankAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BankAccountMultiColumnComboBox.FormattingEnabled = True
        Me.BankAccountMultiColumnComboBox.IntegralHeight = False
        Me.BankAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BankAccountMultiColumnComboBox.Location = New System.Drawing.Point(124, 99)
        Me.BankAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.BankAccountMultiColumnComboBox.Name = "BankAccountMultiColumnComboBox"
        Me.BankAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.BankAccountMultiColumnComboBox.Size = New System.Drawing.Size(245, 22)
        Me.BankAccountMultiColumnComboBox.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 103)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 13)
        Me.Label9.TabIndex = 167
        Me.Label9.Text = "Bank Account"
        '
        'UpdatePostMultiColumnComboBox
        '
        Me.UpdatePostMultiColumnComboBox.AcceptButton = Nothing
        Me.UpdatePostMultiColumnComboBox.AllowNotChoose = False
        Me.UpdatePostMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.UpdatePostMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.UpdatePostMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.UpdatePostMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UpdatePostMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.UpdatePostMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UpdatePostMultiColumnComboBox.CueText = Nothing
        Me.UpdatePostMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.UpdatePostMultiColumnComboBox.Enabled = False
        Me.UpdatePostMultiColumnComboBox.FormattingEnabled = True
        Me.UpdatePostMultiColumnComboBox.IntegralHeight = False
        Me.UpdatePostMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.UpdatePostMultiColumnComboBox.Location = New System.Drawing.Point(123, 133)
        Me.UpdatePostMultiColumnComboBox.MessageBoxTitle = ""
        Me.UpdatePostMultiColumnComboBox.Name = "UpdatePostMultiColumnComboBox"
        Me.UpdatePostMultiColumnComboBox.ShowVerticalGridline = True
        Me.UpdatePostMultiColumnComboBox.Size = New System.Drawing.Size(245, 22)
        Me.UpdatePostMultiColumnComboBox.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 165
        Me.Label3.Text = "Update Pos Type"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DetailNoColumn, Me.ProductNoColumn, Me.PurchaseOrderNoColumn, Me.PurchaseOrderDetailNoColumn, Me.RINoColumn, Me.RIDetailNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.QtyReturnColumn, Me.UnitColumn, Me.PriceColumn, Me.DiscountColumn, Me.DiscountValueColumn, Me.IsTaxableColumn, Me.TaxValueColumn, Me.SubTotalColumn, Me.WarehouseColumn, Me.SerialNumberColumn, Me.IDColumn, Me.TherapystNoColumn, Me.VoucherNoColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(947, 171)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 10
        '
        'DetailNoColumn
        '
        Me.DetailNoColumn.HeaderText = "Detail No"
        Me.DetailNoColumn.Name = "DetailNoColumn"
        Me.DetailNoColumn.ReadOnly = True
        Me.DetailNoColumn.Visible = False
        '
        'ProductNoColumn
        '
        Me.ProductNoColumn.HeaderText = "NoProduct"
        Me.ProductNoColumn.Name = "ProductNoColumn"
        Me.ProductNoColumn.ReadOnly = True
        Me.ProductNoColumn.Visible = False
        '
        'PurchaseOrderNoColumn
        '
        Me.PurchaseOrderNoColumn.HeaderText = "PO No"
        Me.PurchaseOrderNoColumn.Name = "PurchaseOrderNoColumn"
        Me.PurchaseOrderNoColumn.ReadOnly = True
        Me.PurchaseOrderNoColumn.Visible = False
        '
        'PurchaseOrderDetailNoColumn
        '
        Me.PurchaseOrderDetailNoColumn.HeaderText = "PO Detail No"
        Me.PurchaseOrderDetailNoColumn.Name = "PurchaseOrderDetailNoColumn"
        Me.PurchaseOrderDetailNoColumn.ReadOnly = True
        Me.PurchaseOrderDetailNoColumn.Visible = False
        '
        'RINoColumn
        '
        Me.RINoColumn.HeaderText = "No RI"
        Me.RINoColumn.Name = "RINoColumn"
        Me.RINoColumn.ReadOnly = True
        Me.RINoColumn.Visible = False
        '
        'RIDetailNoColumn
        '
        Me.RIDetailNoColumn.HeaderText = "RI Detail No"
        Me.RIDetailNoColumn.Name = "RIDetailNoColumn"
        Me.RIDetailNoColumn.ReadOnly = True
        Me.RIDetailNoColumn.Visible = False
        '
        'ProductIDColumn
        '
        Me.ProductIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ProductIDColumn.ButtonText = "..."
        Me.ProductIDColumn.HeaderText = "No Produk"
        Me.ProductIDColumn.MaxLength = 32767
        Me.ProductIDColumn.Name = "ProductIDColumn"
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'ProductNameColumn
        '
        Me.ProductNameColumn.HeaderText = "Nama Produk"
        Me.ProductNameColumn.Name = "ProductNameColumn"
        '
        'QtyColumn
        '
        Me.QtyColumn.HeaderText = "Qty"
        Me.QtyColumn.Name = "QtyColumn"
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'QtyReturnColumn
        '
        Me.QtyReturnColumn.HeaderText = "QtyReturn"
        Me.QtyReturnColumn.Name = "QtyReturnColumn"
        Me.QtyReturnColumn.ReadOnly = True
        Me.QtyReturnColumn.Visible = False
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'PriceColumn
        '
        DataGridViewCellStyle3.NullValue = "0"
        Me.PriceColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.PriceColumn.HeaderText = "Harga / Unit"
        Me.PriceColumn.Name = "PriceColumn"
        Me.PriceColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'DiscountColumn
        '
        Me.DiscountColumn.HeaderText = "Disc"
        Me.DiscountColumn.Name = "DiscountColumn"
        '
        'DiscountValueColumn
        '
        Me.DiscountValueColumn.HeaderText = "Nilai Disc"
        Me.DiscountValueColumn.Name = "DiscountValueColumn"
        '
        'IsTaxableColumn
        '
        Me.IsTaxableColumn.HeaderText = "Pajak"
        Me.IsTaxableColumn.Name = "IsTaxableColumn"
        Me.IsTaxableColumn.ReadOnly = True
        '
        'TaxValueColumn
        '
        Me.TaxValueColumn.HeaderText = "Tax"
        Me.TaxValueColumn.Name = "TaxValueColumn"
        Me.TaxValueColumn.ReadOnly = True
        Me.TaxValueColumn.Visible = False
        '
        'SubTotalColumn
        '
        Me.SubTotalColumn.HeaderText = "Total"
        Me.SubTotalColumn.Name = "SubTotalColumn"
        Me.SubTotalColumn.ReadOnly = True
        '
        'WarehouseColumn
        '
        Me.WarehouseColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WarehouseColumn.HeaderText = "Gudang"
        Me.WarehouseColumn.Name = "WarehouseColumn"
        Me.WarehouseColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SerialNumberColumn
        '
        Me.SerialNumberColumn.HeaderText = "Serial Number"
        Me.SerialNumberColumn.Name = "SerialNumberColumn"
        Me.SerialNumberColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SerialNumberColumn.Text = "SN"
        Me.SerialNumberColumn.UseColumnTextForButtonValue = True
        '
        'IDColumn
        '
        Me.IDColumn.HeaderText = "No Ref"
        Me.IDColumn.Name = "IDColumn"
        Me.IDColumn.ReadOnly = True
        '
        'TherapystNoColumn
        '
        Me.TherapystNoColumn.HeaderText = "Therapyst No"
        Me.TherapystNoColumn.Name = "TherapystNoColumn"
        Me.TherapystNoColumn.ReadOnly = True
        Me.TherapystNoColumn.Visible = False
        '
        'VoucherNoColumn
        '
        Me.VoucherNoColumn.HeaderText = "Voucher No"
        Me.VoucherNoColumn.Name = "VoucherNoColumn"
        Me.VoucherNoColumn.ReadOnly = True
        Me.VoucherNoColumn.Visible = False
        '
        'VDataGridView2
        '
        Me.VDataGridView2.AllowUserToAddRows = False
        Me.VDataGridView2.AllowUserToDeleteRows = False
        Me.VDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PaymentMethodNoColumn, Me.PaymentMethodNameColumn, Me.CardNoColumn, Me.PaidAmountColumn, Me.PercentageFeeColumn, Me.FeeValueColumn})
        Me.VDataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.ReadOnly = True
        Me.VDataGridView2.RowHeadersVisible = False
        Me.VDataGridView2.RowHeadersWidth = 45
        Me.VDataGridView2.Size = New System.Drawing.Size(947, 171)
        Me.VDataGridView2.StartFromZero = True
        Me.VDataGridView2.TabIndex = 11
        '
        'PaymentMethodNoColumn
        '
        Me.PaymentMethodNoColumn.HeaderText = "Column1"
        Me.PaymentMethodNoColumn.Name = "PaymentMethodNoColumn"
        Me.PaymentMethodNoColumn.ReadOnly = True
        Me.PaymentMethodNoColumn.Visible = False
        '
        'PaymentMethodNameColumn
        '
        Me.PaymentMethodNameColumn.HeaderText = "Metode"
        Me.PaymentMethodNameColumn.Name = "PaymentMethodNameColumn"
        Me.PaymentMethodNameColumn.ReadOnly = True
        '
        'CardNoColumn
        '
        Me.CardNoColumn.HeaderText = "No Kartu"
        Me.CardNoColumn.Name = "CardNoColumn"
        Me.CardNoColumn.ReadOnly = True
        Me.CardNoColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CardNoColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PaidAmountColumn
        '
        Me.PaidAmountColumn.HeaderText = "Jumlah Bayar"
        Me.PaidAmountColumn.Name = "PaidAmountColumn"
        Me.PaidAmountColumn.ReadOnly = True
        Me.PaidAmountColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PaidAmountColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PercentageFeeColumn
        '
        Me.PercentageFeeColumn.HeaderText = "% Fee"
        Me.PercentageFeeColumn.Name = "PercentageFeeColumn"
        Me.PercentageFeeColumn.ReadOnly = True
        Me.PercentageFeeColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PercentageFeeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FeeValueColumn
        '
        Me.FeeValueColumn.HeaderText = "Fee"
        Me.FeeValueColumn.Name = "FeeValueColumn"
        Me.FeeValueColumn.ReadOnly = True
        Me.FeeValueColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FeeValueColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'RefMultiColumnComboBox1
        '
        Me.RefMultiColumnComboBox1.AcceptButton = Nothing
        Me.RefMultiColumnComboBox1.AllowNotChoose = False
        Me.RefMultiColumnComboBox1.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RefMultiColumnComboBox1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RefMultiColumnComboBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RefMultiColumnComboBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RefMultiColumnComboBox1.CancelButton = Me.CloseButton
        Me.RefMultiColumnComboBox1.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RefMultiColumnComboBox1.CueText = Nothing
        Me.RefMultiColumnComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RefMultiColumnComboBox1.Enabled = False
        Me.RefMultiColumnComboBox1.FormattingEnabled = True
        Me.RefMultiColumnComboBox1.IntegralHeight = False
        Me.RefMultiColumnComboBox1.ItemBackgroundColor = System.Drawing.Color.White
        Me.RefMultiColumnComboBox1.Location = New System.Drawing.Point(87, 95)
        Me.RefMultiColumnComboBox1.MessageBoxTitle = ""
        Me.RefMultiColumnComboBox1.Name = "RefMultiColumnComboBox1"
        Me.RefMultiColumnComboBox1.ShowVerticalGridline = True
        Me.RefMultiColumnComboBox1.Size = New System.Drawing.Size(180, 22)
        Me.RefMultiColumnComboBox1.TabIndex = 7
        '
        'GuestContactTextBox
        '
        Me.GuestContactTextBox.Location = New System.Drawing.Point(87, 64)
        Me.GuestContactTextBox.Name = "GuestContactTextBox"
        Me.GuestContactTextBox.ReadOnly = True
        Me.GuestContactTextBox.Size = New System.Drawing.Size(180, 21)
        Me.GuestContactTextBox.TabIndex = 6
        '
        'GuestAddressTextBox
        '
        Me.GuestAddressTextBox.Location = New System.Drawing.Point(87, 36)
        Me.GuestAddressTextBox.Name = "GuestAddressTextBox"
        Me.GuestAddressTextBox.ReadOnly = True
        Me.GuestAddressTextBox.Size = New System.Drawing.Size(180, 21)
        Me.GuestAddressTextBox.TabIndex = 5
        '
        'GuestNameTextBox
        '
        Me.GuestNameTextBox.Location = New System.Drawing.Point(87, 7)
        Me.GuestNameTextBox.Name = "GuestNameTextBox"
        Me.GuestNameTextBox.ReadOnly = True
        Me.GuestNameTextBox.Size = New System.Drawing.Size(180, 21)
        Me.GuestNameTextBox.TabIndex = 4
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 98)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 13)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Ref"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 67)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(31, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Telp."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 38)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 13)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Alamat"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Nama"
        '
        'FeeTextBox
        '
        Me.FeeTextBox.AcceptButton = Nothing
        Me.FeeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FeeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FeeTextBox.CancelButton = Nothing
        Me.FeeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FeeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.FeeTextBox.CueText = ""
        Me.FeeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FeeTextBox.DefaultValue = ""
        Me.FeeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FeeTextBox.FormatOnLostFocus = True
        Me.FeeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FeeTextBox.Location = New System.Drawing.Point(712, 69)
        Me.FeeTextBox.MessageBoxTitle = ""
        Me.FeeTextBox.MustFill = False
        Me.FeeTextBox.Name = "FeeTextBox"
        Me.FeeTextBox.ReadOnly = True
        Me.FeeTextBox.Reformat = True
        Me.FeeTextBox.Size = New System.Drawing.Size(245, 21)
        Me.FeeTextBox.TabIndex = 10
        Me.FeeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.FeeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(594, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 13)
        Me.Label2.TabIndex = 160
        Me.Label2.Text = "Fee"
        '
        'MethodePaymenComboBox
        '
        Me.MethodePaymenComboBox.AcceptButton = Nothing
        Me.MethodePaymenComboBox.AllowNotChoose = False
        Me.MethodePaymenComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.MethodePaymenComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MethodePaymenComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MethodePaymenComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.MethodePaymenComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MethodePaymenComboBox.CancelButton = Me.CloseButton
        Me.MethodePaymenComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MethodePaymenComboBox.CueText = Nothing
        Me.MethodePaymenComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.MethodePaymenComboBox.Enabled = False
        Me.MethodePaymenComboBox.FormattingEnabled = True
        Me.MethodePaymenComboBox.IntegralHeight = False
        Me.MethodePaymenComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.MethodePaymenComboBox.Location = New System.Drawing.Point(712, 10)
        Me.MethodePaymenComboBox.MessageBoxTitle = ""
        Me.MethodePaymenComboBox.Name = "MethodePaymenComboBox"
        Me.MethodePaymenComboBox.ShowVerticalGridline = True
        Me.MethodePaymenComboBox.Size = New System.Drawing.Size(245, 22)
        Me.MethodePaymenComboBox.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(594, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 158
        Me.Label1.Text = "Payment Methode No"
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(375, 41)
        Me.BrowseSupplierButton.Name = "BrowseSupplierButton"
        Me.BrowseSupplierButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSupplierButton.TabIndex = 2
        Me.BrowseSupplierButton.Text = "..."
        Me.BrowseSupplierButton.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(718, 523)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 13)
        Me.Label14.TabIndex = 145
        Me.Label14.Text = "% ="
        '
        'TaxMultiTypeTextBox
        '
        Me.TaxMultiTypeTextBox.AcceptButton = Nothing
        Me.TaxMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TaxMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TaxMultiTypeTextBox.CancelButton = Nothing
        Me.TaxMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TaxMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TaxMultiTypeTextBox.CueText = ""
        Me.TaxMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TaxMultiTypeTextBox.DefaultValue = ""
        Me.TaxMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TaxMultiTypeTextBox.FormatOnLostFocus = True
        Me.TaxMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TaxMultiTypeTextBox.Location = New System.Drawing.Point(659, 519)
        Me.TaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxMultiTypeTextBox.MustFill = False
        Me.TaxMultiTypeTextBox.Name = "TaxMultiTypeTextBox"
        Me.TaxMultiTypeTextBox.ReadOnly = True
        Me.TaxMultiTypeTextBox.Reformat = True
        Me.TaxMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.TaxMultiTypeTextBox.TabIndex = 26
        Me.TaxMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'GrandTotalMultiTypeTextBox
        '
        Me.GrandTotalMultiTypeTextBox.AcceptButton = Nothing
        Me.GrandTotalMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrandTotalMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.GrandTotalMultiTypeTextBox.CancelButton = Nothing
        Me.GrandTotalMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.GrandTotalMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.GrandTotalMultiTypeTextBox.CueText = ""
        Me.GrandTotalMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.GrandTotalMultiTypeTextBox.DefaultValue = ""
        Me.GrandTotalMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GrandTotalMultiTypeTextBox.FormatOnLostFocus = True
        Me.GrandTotalMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.GrandTotalMultiTypeTextBox.Location = New System.Drawing.Point(660, 576)
        Me.GrandTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.GrandTotalMultiTypeTextBox.MustFill = False
        Me.GrandTotalMultiTypeTextBox.Name = "GrandTotalMultiTypeTextBox"
        Me.GrandTotalMultiTypeTextBox.ReadOnly = True
        Me.GrandTotalMultiTypeTextBox.Reformat = True
        Me.GrandTotalMultiTypeTextBox.Size = New System.Drawing.Size(289, 21)
        Me.GrandTotalMultiTypeTextBox.TabIndex = 29
        Me.GrandTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GrandTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(560, 579)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 142
        Me.Label13.Text = "Grand Total"
        '
        'TaxValueMultiTypeTextBox
        '
        Me.TaxValueMultiTypeTextBox.AcceptButton = Nothing
        Me.TaxValueMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TaxValueMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TaxValueMultiTypeTextBox.CancelButton = Nothing
        Me.TaxValueMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TaxValueMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TaxValueMultiTypeTextBox.CueText = ""
        Me.TaxValueMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TaxValueMultiTypeTextBox.DefaultValue = ""
        Me.TaxValueMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TaxValueMultiTypeTextBox.FormatOnLostFocus = True
        Me.TaxValueMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TaxValueMultiTypeTextBox.Location = New System.Drawing.Point(751, 519)
        Me.TaxValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxValueMultiTypeTextBox.MustFill = False
        Me.TaxValueMultiTypeTextBox.Name = "TaxValueMultiTypeTextBox"
        Me.TaxValueMultiTypeTextBox.ReadOnly = True
        Me.TaxValueMultiTypeTextBox.Reformat = True
        Me.TaxValueMultiTypeTextBox.Size = New System.Drawing.Size(196, 21)
        Me.TaxValueMultiTypeTextBox.TabIndex = 27
        Me.TaxValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'PPNLabel
        '
        Me.PPNLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PPNLabel.AutoSize = True
        Me.PPNLabel.BackColor = System.Drawing.Color.Transparent
        Me.PPNLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPNLabel.Location = New System.Drawing.Point(559, 523)
        Me.PPNLabel.Name = "PPNLabel"
        Me.PPNLabel.Size = New System.Drawing.Size(28, 13)
        Me.PPNLabel.TabIndex = 140
        Me.PPNLabel.Text = "PPN"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(718, 433)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 138
        Me.Label12.Text = "% ="
        '
        'DiscountMultiTypeTextBox
        '
        Me.DiscountMultiTypeTextBox.AcceptButton = Nothing
        Me.DiscountMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DiscountMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DiscountMultiTypeTextBox.CancelButton = Nothing
        Me.DiscountMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DiscountMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.DiscountMultiTypeTextBox.CueText = ""
        Me.DiscountMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DiscountMultiTypeTextBox.DefaultValue = ""
        Me.DiscountMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DiscountMultiTypeTextBox.FormatOnLostFocus = True
        Me.DiscountMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DiscountMultiTypeTextBox.Location = New System.Drawing.Point(659, 429)
        Me.DiscountMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountMultiTypeTextBox.MustFill = False
        Me.DiscountMultiTypeTextBox.Name = "DiscountMultiTypeTextBox"
        Me.DiscountMultiTypeTextBox.Reformat = True
        Me.DiscountMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.DiscountMultiTypeTextBox.TabIndex = 21
        Me.DiscountMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiscountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Percentage_WithoutSign
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(559, 433)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 136
        Me.Label11.Text = "Disc"
        '
        'SubTotalMultiTypeTextBox
        '
        Me.SubTotalMultiTypeTextBox.AcceptButton = Nothing
        Me.SubTotalMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubTotalMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SubTotalMultiTypeTextBox.CancelButton = Nothing
        Me.SubTotalMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SubTotalMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.SubTotalMultiTypeTextBox.CueText = ""
        Me.SubTotalMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SubTotalMultiTypeTextBox.DefaultValue = ""
        Me.SubTotalMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SubTotalMultiTypeTextBox.FormatOnLostFocus = True
        Me.SubTotalMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SubTotalMultiTypeTextBox.Location = New System.Drawing.Point(659, 400)
        Me.SubTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.SubTotalMultiTypeTextBox.MustFill = False
        Me.SubTotalMultiTypeTextBox.Name = "SubTotalMultiTypeTextBox"
        Me.SubTotalMultiTypeTextBox.ReadOnly = True
        Me.SubTotalMultiTypeTextBox.Reformat = True
        Me.SubTotalMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.SubTotalMultiTypeTextBox.TabIndex = 20
        Me.SubTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SubTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(559, 404)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 134
        Me.Label10.Text = "Sub Total"
        '
        'IsTaxableCheckBox
        '
        Me.IsTaxableCheckBox.AutoSize = True
        Me.IsTaxableCheckBox.Location = New System.Drawing.Point(428, 73)
        Me.IsTaxableCheckBox.Name = "IsTaxableCheckBox"
        Me.IsTaxableCheckBox.Size = New System.Drawing.Size(52, 17)
        Me.IsTaxableCheckBox.TabIndex = 4
        Me.IsTaxableCheckBox.Text = "Pajak"
        Me.IsTaxableCheckBox.UseVisualStyleBackColor = True
        '
        'RateMultiTypeTextBox
        '
        Me.RateMultiTypeTextBox.AcceptButton = Nothing
        Me.RateMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RateMultiTypeTextBox.CancelButton = Nothing
        Me.RateMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RateMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.RateMultiTypeTextBox.CueText = ""
        Me.RateMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RateMultiTypeTextBox.DefaultValue = ""
        Me.RateMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RateMultiTypeTextBox.FormatOnLostFocus = True
        Me.RateMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RateMultiTypeTextBox.Location = New System.Drawing.Point(124, 70)
        Me.RateMultiTypeTextBox.MessageBoxTitle = ""
        Me.RateMultiTypeTextBox.MustFill = False
        Me.RateMultiTypeTextBox.Name = "RateMultiTypeTextBox"
        Me.RateMultiTypeTextBox.Reformat = True
        Me.RateMultiTypeTextBox.Size = New System.Drawing.Size(245, 21)
        Me.RateMultiTypeTextBox.TabIndex = 3
        Me.RateMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RateMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(5, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 122
        Me.Label7.Text = "Rate"
        '
        'SupplierMultiColumnComboBox
        '
        Me.SupplierMultiColumnComboBox.AcceptButton = Nothing
        Me.SupplierMultiColumnComboBox.AllowNotChoose = False
        Me.SupplierMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SupplierMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SupplierMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SupplierMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SupplierMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SupplierMultiColumnComboBox.CueText = Nothing
        Me.SupplierMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SupplierMultiColumnComboBox.FormattingEnabled = True
        Me.SupplierMultiColumnComboBox.IntegralHeight = False
        Me.SupplierMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SupplierMultiColumnComboBox.Location = New System.Drawing.Point(123, 40)
        Me.SupplierMultiColumnComboBox.MessageBoxTitle = ""
        Me.SupplierMultiColumnComboBox.Name = "SupplierMultiColumnComboBox"
        Me.SupplierMultiColumnComboBox.ShowVerticalGridline = True
        Me.SupplierMultiColumnComboBox.Size = New System.Drawing.Size(246, 22)
        Me.SupplierMultiColumnComboBox.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(5, 46)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 13)
        Me.Label20.TabIndex = 111
        Me.Label20.Text = "Customer"
        '
        'SalesDateTimePicker
        '
        Me.SalesDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.SalesDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.SalesDateTimePicker.Location = New System.Drawing.Point(123, 12)
        Me.SalesDateTimePicker.Name = "SalesDateTimePicker"
        Me.SalesDateTimePicker.Size = New System.Drawing.Size(246, 21)
        Me.SalesDateTimePicker.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Sales Date"
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(123, 531)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(287, 66)
        Me.DescriptionMultiTypeTextBox.TabIndex = 19
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(11, 662)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 46)
        Me.InfoLabel.TabIndex = 30
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(976, 726)
        Me.Panel1.TabIndex = 31
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 4)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(976, 636)
        Me.XtraTabControl1.TabIndex = 11
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(970, 608)
        Me.XtraTabPage1.Text = "Penjualan"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.DiscountValueMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.TotalDiscMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.XtraTabControl2)
        Me.Panel2.Controls.Add(Me.ServiceTaxMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.FeeValueMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ServiceTaxValueMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.GrandTotalMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TotalFeeMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.DeliveryCostMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Disc2MultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.SalesmanMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.MethodePaymenComboBox)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.POSStatusMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.FeeTextBox)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.TaxMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ReturnMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.CardNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.AmountMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.SubTotalMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.PaidAmountMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TaxValueMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.PPNLabel)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DiscountMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.SalesDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.SupplierMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.RateMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.IsTaxableCheckBox)
        Me.Panel2.Controls.Add(Me.BankAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.BrowseSupplierButton)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.UpdatePostMultiColumnComboBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(970, 608)
        Me.Panel2.TabIndex = 0
        '
        'DiscountValueMultiTypeTextBox
        '
        Me.DiscountValueMultiTypeTextBox.AcceptButton = Nothing
        Me.DiscountValueMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DiscountValueMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DiscountValueMultiTypeTextBox.CancelButton = Nothing
        Me.DiscountValueMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DiscountValueMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.DiscountValueMultiTypeTextBox.CueText = ""
        Me.DiscountValueMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DiscountValueMultiTypeTextBox.DefaultValue = ""
        Me.DiscountValueMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DiscountValueMultiTypeTextBox.FormatOnLostFocus = True
        Me.DiscountValueMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DiscountValueMultiTypeTextBox.Location = New System.Drawing.Point(751, 431)
        Me.DiscountValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountValueMultiTypeTextBox.MustFill = False
        Me.DiscountValueMultiTypeTextBox.Name = "DiscountValueMultiTypeTextBox"
        Me.DiscountValueMultiTypeTextBox.Reformat = False
        Me.DiscountValueMultiTypeTextBox.Size = New System.Drawing.Size(196, 21)
        Me.DiscountValueMultiTypeTextBox.TabIndex = 22
        Me.DiscountValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiscountValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(10, 191)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage3
        Me.XtraTabControl2.Size = New System.Drawing.Size(953, 199)
        Me.XtraTabControl2.TabIndex = 14
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage3, Me.XtraTabPage4, Me.XtraTabPage2})
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.VDataGridView1)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(947, 171)
        Me.XtraTabPage3.Text = "Item"
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.VDataGridView2)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(947, 171)
        Me.XtraTabPage4.Text = "Pembayaran"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.RefMultiColumnComboBox1)
        Me.XtraTabPage2.Controls.Add(Me.Label15)
        Me.XtraTabPage2.Controls.Add(Me.GuestContactTextBox)
        Me.XtraTabPage2.Controls.Add(Me.Label16)
        Me.XtraTabPage2.Controls.Add(Me.GuestAddressTextBox)
        Me.XtraTabPage2.Controls.Add(Me.Label17)
        Me.XtraTabPage2.Controls.Add(Me.GuestNameTextBox)
        Me.XtraTabPage2.Controls.Add(Me.Label18)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(947, 171)
        Me.XtraTabPage2.Text = "Guest Info"
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(594, 160)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(52, 13)
        Me.Label30.TabIndex = 158
        Me.Label30.Text = "Salesman"
        '
        'DeliveryCostMultiTypeTextBox
        '
        Me.DeliveryCostMultiTypeTextBox.AcceptButton = Nothing
        Me.DeliveryCostMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeliveryCostMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DeliveryCostMultiTypeTextBox.CancelButton = Nothing
        Me.DeliveryCostMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DeliveryCostMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.DeliveryCostMultiTypeTextBox.CueText = ""
        Me.DeliveryCostMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DeliveryCostMultiTypeTextBox.DefaultValue = ""
        Me.DeliveryCostMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DeliveryCostMultiTypeTextBox.FormatOnLostFocus = True
        Me.DeliveryCostMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DeliveryCostMultiTypeTextBox.Location = New System.Drawing.Point(660, 546)
        Me.DeliveryCostMultiTypeTextBox.MessageBoxTitle = ""
        Me.DeliveryCostMultiTypeTextBox.MustFill = False
        Me.DeliveryCostMultiTypeTextBox.Name = "DeliveryCostMultiTypeTextBox"
        Me.DeliveryCostMultiTypeTextBox.Reformat = True
        Me.DeliveryCostMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.DeliveryCostMultiTypeTextBox.TabIndex = 28
        Me.DeliveryCostMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DeliveryCostMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'SalesmanMultiColumnComboBox
        '
        Me.SalesmanMultiColumnComboBox.AcceptButton = Nothing
        Me.SalesmanMultiColumnComboBox.AllowNotChoose = False
        Me.SalesmanMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesmanMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SalesmanMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesmanMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesmanMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesmanMultiColumnComboBox.CancelButton = Nothing
        Me.SalesmanMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesmanMultiColumnComboBox.CueText = Nothing
        Me.SalesmanMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesmanMultiColumnComboBox.FormattingEnabled = True
        Me.SalesmanMultiColumnComboBox.IntegralHeight = False
        Me.SalesmanMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesmanMultiColumnComboBox.Location = New System.Drawing.Point(712, 157)
        Me.SalesmanMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesmanMultiColumnComboBox.Name = "SalesmanMultiColumnComboBox"
        Me.SalesmanMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesmanMultiColumnComboBox.Size = New System.Drawing.Size(245, 22)
        Me.SalesmanMultiColumnComboBox.TabIndex = 13
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(560, 550)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(82, 13)
        Me.Label29.TabIndex = 175
        Me.Label29.Text = "Delivery Cost"
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(14, 534)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(73, 13)
        Me.Label28.TabIndex = 172
        Me.Label28.Text = "Keterangan"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Enabled = False
        Me.NextButton.Location = New System.Drawing.Point(736, 685)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 31
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'SplitButton2
        '
        Me.SplitButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitButton2.ClickedImage = "Clicked"
        Me.SplitButton2.DisabledImage = "Disabled"
        Me.SplitButton2.FocusedImage = "Focused"
        Me.SplitButton2.HoverImage = "Hover"
        Me.SplitButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton2.ImageKey = "Normal"
        Me.SplitButton2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SavePrintToolStripMenuItem})
        Me.SplitButton2.Location = New System.Drawing.Point(598, 685)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 30
        Me.SplitButton2.Text = "Preview"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Enabled = False
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save & Print"
        '
        'POSSalesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(976, 726)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "POSSalesForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Penjualan"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.XtraTabPage3.ResumeLayout(False)
        Me.XtraTabPage4.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
