Partial Class PurchaseForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.BrowsePOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowseRIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowseDPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FakturPajakDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.NoFakturPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.KodeFakturPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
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
        Me.WeightColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.ShippingCostColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.TotalShippingCostColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.IsShippingCostApplyToItemColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IsShippingCostApplyToSupplierColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseHistoryColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.DPVDataGridView = New IxroRel.Control.VDataGridView()
        Me.DPNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPAmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPLeftColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPUsedColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.ExpenseVDataGridView = New IxroRel.Control.VDataGridView()
        Me.AccountNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AccountIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.AccountNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExpenseAmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.IsApplyToSupplierColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IsApplyToItemColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MemoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.GetClipboardButton = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.PurchaseDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.TotalShippingCostMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TermsMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.FreightMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.ValidateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.AddDPButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.ShipViaMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.RealizeAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ShipDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.TotalExpenseMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.AddCustomerButton = New System.Windows.Forms.Button()
        Me.DPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.FOBMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.OtherAccountLabel = New System.Windows.Forms.Label()
        Me.IsUpdateQtyShippedCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.OtherAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.TaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GrandTotalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PurchaseNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.TaxValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.PPNLabel = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.DiscountValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SupplierMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.BarcodeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DiscountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CurrencyMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.SubTotalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.RateMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.APAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.IsTaxableCheckBox = New System.Windows.Forms.CheckBox()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.InvoiceNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaidButton = New System.Windows.Forms.Button()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.DPVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage4.SuspendLayout()
        CType(Me.ExpenseVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(817, 701)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 41
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(898, 701)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 42
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'BrowsePOToolStripMenuItem
        '
        Me.BrowsePOToolStripMenuItem.Name = "BrowsePOToolStripMenuItem"
        Me.BrowsePOToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.BrowsePOToolStripMenuItem.Text = "Pilih PO"
        '
        'BrowseRIToolStripMenuItem
        '
        Me.BrowseRIToolStripMenuItem.Name = "BrowseRIToolStripMenuItem"
        Me.BrowseRIToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.BrowseRIToolStripMenuItem.Text = "Pilih RI"
        '
        'BrowseDPToolStripMenuItem
        '
        Me.BrowseDPToolStripMenuItem.Name = "BrowseDPToolStripMenuItem"
        Me.BrowseDPToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.BrowseDPToolStripMenuItem.Text = "Pilih DP"
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(11, 692)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 38)
        Me.InfoLabel.TabIndex = 30
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.PaidButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(976, 742)
        Me.Panel1.TabIndex = 31
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(976, 686)
        Me.XtraTabControl1.TabIndex = 202
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(970, 658)
        Me.XtraTabPage1.Text = "Pembelian"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.FakturPajakDateTimePicker)
        Me.Panel2.Controls.Add(Me.NoFakturPajakMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.KodeFakturPajakMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.XtraTabControl2)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.GetClipboardButton)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.PurchaseDateTimePicker)
        Me.Panel2.Controls.Add(Me.TotalShippingCostMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.TermsMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.FreightMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.ValidateCheckBox)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.AddDPButton)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.DescriptionLabel)
        Me.Panel2.Controls.Add(Me.ShipViaMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.RealizeAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.ShipDateDateTimePicker)
        Me.Panel2.Controls.Add(Me.TotalExpenseMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.AddCustomerButton)
        Me.Panel2.Controls.Add(Me.DPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.FOBMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.OtherAccountLabel)
        Me.Panel2.Controls.Add(Me.IsUpdateQtyShippedCheckBox)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.OtherAccountNoMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.TaxMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.GrandTotalMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.PurchaseNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TaxValueMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.AddButton)
        Me.Panel2.Controls.Add(Me.PPNLabel)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.DiscountValueMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.SupplierMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.BarcodeMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.DiscountMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.CurrencyMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.SubTotalMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.RateMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.APAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.IsTaxableCheckBox)
        Me.Panel2.Controls.Add(Me.BrowseSupplierButton)
        Me.Panel2.Controls.Add(Me.InvoiceNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.SplitButton1)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(970, 658)
        Me.Panel2.TabIndex = 0
        '
        'FakturPajakDateTimePicker
        '
        Me.FakturPajakDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FakturPajakDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FakturPajakDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FakturPajakDateTimePicker.Location = New System.Drawing.Point(270, 496)
        Me.FakturPajakDateTimePicker.Name = "FakturPajakDateTimePicker"
        Me.FakturPajakDateTimePicker.Size = New System.Drawing.Size(137, 21)
        Me.FakturPajakDateTimePicker.TabIndex = 24
        '
        'NoFakturPajakMultiTypeTextBox
        '
        Me.NoFakturPajakMultiTypeTextBox.AcceptButton = Nothing
        Me.NoFakturPajakMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NoFakturPajakMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NoFakturPajakMultiTypeTextBox.CancelButton = Nothing
        Me.NoFakturPajakMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NoFakturPajakMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.NoFakturPajakMultiTypeTextBox.CueText = ""
        Me.NoFakturPajakMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NoFakturPajakMultiTypeTextBox.DefaultValue = ""
        Me.NoFakturPajakMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NoFakturPajakMultiTypeTextBox.FormatOnLostFocus = True
        Me.NoFakturPajakMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NoFakturPajakMultiTypeTextBox.Location = New System.Drawing.Point(160, 496)
        Me.NoFakturPajakMultiTypeTextBox.MessageBoxTitle = ""
        Me.NoFakturPajakMultiTypeTextBox.MustFill = False
        Me.NoFakturPajakMultiTypeTextBox.Name = "NoFakturPajakMultiTypeTextBox"
        Me.NoFakturPajakMultiTypeTextBox.Reformat = True
        Me.NoFakturPajakMultiTypeTextBox.Size = New System.Drawing.Size(104, 21)
        Me.NoFakturPajakMultiTypeTextBox.TabIndex = 23
        Me.NoFakturPajakMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'KodeFakturPajakMultiTypeTextBox
        '
        Me.KodeFakturPajakMultiTypeTextBox.AcceptButton = Nothing
        Me.KodeFakturPajakMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.KodeFakturPajakMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.KodeFakturPajakMultiTypeTextBox.CancelButton = Nothing
        Me.KodeFakturPajakMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.KodeFakturPajakMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.KodeFakturPajakMultiTypeTextBox.CueText = ""
        Me.KodeFakturPajakMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.KodeFakturPajakMultiTypeTextBox.DefaultValue = ""
        Me.KodeFakturPajakMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KodeFakturPajakMultiTypeTextBox.FormatOnLostFocus = True
        Me.KodeFakturPajakMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.KodeFakturPajakMultiTypeTextBox.Location = New System.Drawing.Point(104, 497)
        Me.KodeFakturPajakMultiTypeTextBox.MessageBoxTitle = ""
        Me.KodeFakturPajakMultiTypeTextBox.MustFill = False
        Me.KodeFakturPajakMultiTypeTextBox.Name = "KodeFakturPajakMultiTypeTextBox"
        Me.KodeFakturPajakMultiTypeTextBox.Reformat = True
        Me.KodeFakturPajakMultiTypeTextBox.Size = New System.Drawing.Size(50, 21)
        Me.KodeFakturPajakMultiTypeTextBox.TabIndex = 22
        Me.KodeFakturPajakMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 502)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(59, 13)
        Me.Label29.TabIndex = 206
        Me.Label29.Text = "No FP Std"
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(6, 186)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage2
        Me.XtraTabControl2.Size = New System.Drawing.Size(957, 305)
        Me.XtraTabControl2.TabIndex = 21
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4})
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.VDataGridView1)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(951, 277)
        Me.XtraTabPage2.Text = "Item"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DetailNoColumn, Me.ProductNoColumn, Me.PurchaseOrderNoColumn, Me.PurchaseOrderDetailNoColumn, Me.RINoColumn, Me.RIDetailNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.QtyReturnColumn, Me.UnitColumn, Me.PriceColumn, Me.DiscountColumn, Me.DiscountValueColumn, Me.IsTaxableColumn, Me.TaxValueColumn, Me.SubTotalColumn, Me.WarehouseColumn, Me.SerialNumberColumn, Me.WeightColumn, Me.ShippingCostColumn, Me.TotalShippingCostColumn, Me.DescriptionColumn, Me.IsShippingCostApplyToItemColumn, Me.IsShippingCostApplyToSupplierColumn, Me.IDColumn, Me.PurchaseHistoryColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(951, 277)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 21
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
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.[Double]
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
        DataGridViewCellStyle1.NullValue = "0"
        Me.PriceColumn.DefaultCellStyle = DataGridViewCellStyle1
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
        Me.DiscountValueColumn.HeaderText = "Disc Value"
        Me.DiscountValueColumn.Name = "DiscountValueColumn"
        Me.DiscountValueColumn.ReadOnly = True
        Me.DiscountValueColumn.Visible = False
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
        'WeightColumn
        '
        DataGridViewCellStyle2.NullValue = "0"
        Me.WeightColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.WeightColumn.HeaderText = "Berat (Kg)"
        Me.WeightColumn.Name = "WeightColumn"
        Me.WeightColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.[Double]
        '
        'ShippingCostColumn
        '
        DataGridViewCellStyle3.NullValue = "0"
        Me.ShippingCostColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.ShippingCostColumn.HeaderText = "Biaya Angkut"
        Me.ShippingCostColumn.Name = "ShippingCostColumn"
        Me.ShippingCostColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'TotalShippingCostColumn
        '
        Me.TotalShippingCostColumn.HeaderText = "Total OA"
        Me.TotalShippingCostColumn.Name = "TotalShippingCostColumn"
        Me.TotalShippingCostColumn.ReadOnly = True
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.HeaderText = "Catatan"
        Me.DescriptionColumn.Name = "DescriptionColumn"
        Me.DescriptionColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DescriptionColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'IsShippingCostApplyToItemColumn
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = "True"
        Me.IsShippingCostApplyToItemColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.IsShippingCostApplyToItemColumn.HeaderText = "Apply To Item"
        Me.IsShippingCostApplyToItemColumn.Name = "IsShippingCostApplyToItemColumn"
        Me.IsShippingCostApplyToItemColumn.Visible = False
        '
        'IsShippingCostApplyToSupplierColumn
        '
        Me.IsShippingCostApplyToSupplierColumn.HeaderText = "Apply To Supplier"
        Me.IsShippingCostApplyToSupplierColumn.Name = "IsShippingCostApplyToSupplierColumn"
        Me.IsShippingCostApplyToSupplierColumn.Visible = False
        '
        'IDColumn
        '
        Me.IDColumn.HeaderText = "No Ref"
        Me.IDColumn.Name = "IDColumn"
        Me.IDColumn.ReadOnly = True
        '
        'PurchaseHistoryColumn
        '
        Me.PurchaseHistoryColumn.HeaderText = "Purchase History"
        Me.PurchaseHistoryColumn.Name = "PurchaseHistoryColumn"
        Me.PurchaseHistoryColumn.ReadOnly = True
        Me.PurchaseHistoryColumn.Visible = False
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.DPVDataGridView)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(951, 277)
        Me.XtraTabPage3.Text = "DP"
        '
        'DPVDataGridView
        '
        Me.DPVDataGridView.AllowUserToAddRows = False
        Me.DPVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DPVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DPNoColumn, Me.DPIDColumn, Me.DPDateColumn, Me.DPAmountColumn, Me.DPLeftColumn, Me.DPUsedColumn})
        Me.DPVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DPVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.DPVDataGridView.Name = "DPVDataGridView"
        Me.DPVDataGridView.RowHeadersVisible = False
        Me.DPVDataGridView.RowHeadersWidth = 45
        Me.DPVDataGridView.Size = New System.Drawing.Size(951, 277)
        Me.DPVDataGridView.StartFromZero = True
        Me.DPVDataGridView.TabIndex = 13
        '
        'DPNoColumn
        '
        Me.DPNoColumn.HeaderText = "DP NO"
        Me.DPNoColumn.Name = "DPNoColumn"
        Me.DPNoColumn.ReadOnly = True
        Me.DPNoColumn.Visible = False
        '
        'DPIDColumn
        '
        Me.DPIDColumn.HeaderText = "No DP"
        Me.DPIDColumn.Name = "DPIDColumn"
        Me.DPIDColumn.ReadOnly = True
        '
        'DPDateColumn
        '
        Me.DPDateColumn.HeaderText = "Tanggal"
        Me.DPDateColumn.Name = "DPDateColumn"
        Me.DPDateColumn.ReadOnly = True
        '
        'DPAmountColumn
        '
        Me.DPAmountColumn.HeaderText = "Jumlah"
        Me.DPAmountColumn.Name = "DPAmountColumn"
        Me.DPAmountColumn.ReadOnly = True
        '
        'DPLeftColumn
        '
        Me.DPLeftColumn.HeaderText = "Sisa DP"
        Me.DPLeftColumn.Name = "DPLeftColumn"
        Me.DPLeftColumn.ReadOnly = True
        '
        'DPUsedColumn
        '
        Me.DPUsedColumn.HeaderText = "DP yg dipakai"
        Me.DPUsedColumn.Name = "DPUsedColumn"
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.ExpenseVDataGridView)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(951, 277)
        Me.XtraTabPage4.Text = "Biaya"
        '
        'ExpenseVDataGridView
        '
        Me.ExpenseVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExpenseVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AccountNoColumn, Me.AccountIDColumn, Me.AccountNameColumn, Me.ExpenseAmountColumn, Me.IsApplyToSupplierColumn, Me.IsApplyToItemColumn, Me.MemoColumn})
        Me.ExpenseVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpenseVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.ExpenseVDataGridView.Name = "ExpenseVDataGridView"
        Me.ExpenseVDataGridView.RowHeadersVisible = False
        Me.ExpenseVDataGridView.RowHeadersWidth = 45
        Me.ExpenseVDataGridView.Size = New System.Drawing.Size(951, 277)
        Me.ExpenseVDataGridView.StartFromZero = True
        Me.ExpenseVDataGridView.TabIndex = 10
        '
        'AccountNoColumn
        '
        Me.AccountNoColumn.HeaderText = "No Akun"
        Me.AccountNoColumn.Name = "AccountNoColumn"
        Me.AccountNoColumn.ReadOnly = True
        Me.AccountNoColumn.Visible = False
        '
        'AccountIDColumn
        '
        Me.AccountIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AccountIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.AccountIDColumn.ButtonText = "..."
        Me.AccountIDColumn.HeaderText = "No Akun"
        Me.AccountIDColumn.MaxLength = 32767
        Me.AccountIDColumn.Name = "AccountIDColumn"
        Me.AccountIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'AccountNameColumn
        '
        Me.AccountNameColumn.HeaderText = "Nama Akun"
        Me.AccountNameColumn.Name = "AccountNameColumn"
        Me.AccountNameColumn.ReadOnly = True
        '
        'ExpenseAmountColumn
        '
        Me.ExpenseAmountColumn.HeaderText = "Jumlah"
        Me.ExpenseAmountColumn.Name = "ExpenseAmountColumn"
        Me.ExpenseAmountColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'IsApplyToSupplierColumn
        '
        Me.IsApplyToSupplierColumn.HeaderText = "Apply To Supplier"
        Me.IsApplyToSupplierColumn.Name = "IsApplyToSupplierColumn"
        '
        'IsApplyToItemColumn
        '
        Me.IsApplyToItemColumn.HeaderText = "Apply To Items"
        Me.IsApplyToItemColumn.Name = "IsApplyToItemColumn"
        '
        'MemoColumn
        '
        Me.MemoColumn.HeaderText = "Memo"
        Me.MemoColumn.Name = "MemoColumn"
        Me.MemoColumn.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(625, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Tanggal"
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(387, 591)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(248, 58)
        Me.DescriptionMultiTypeTextBox.TabIndex = 30
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'GetClipboardButton
        '
        Me.GetClipboardButton.Location = New System.Drawing.Point(337, 152)
        Me.GetClipboardButton.Name = "GetClipboardButton"
        Me.GetClipboardButton.Size = New System.Drawing.Size(128, 23)
        Me.GetClipboardButton.TabIndex = 14
        Me.GetClipboardButton.Text = "Get From Clipboard"
        Me.GetClipboardButton.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(312, 593)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(73, 13)
        Me.Label28.TabIndex = 201
        Me.Label28.Text = "Keterangan"
        '
        'PurchaseDateTimePicker
        '
        Me.PurchaseDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PurchaseDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.PurchaseDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.PurchaseDateTimePicker.Location = New System.Drawing.Point(714, 3)
        Me.PurchaseDateTimePicker.Name = "PurchaseDateTimePicker"
        Me.PurchaseDateTimePicker.Size = New System.Drawing.Size(249, 21)
        Me.PurchaseDateTimePicker.TabIndex = 15
        '
        'TotalShippingCostMultiTypeTextBox
        '
        Me.TotalShippingCostMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalShippingCostMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalShippingCostMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TotalShippingCostMultiTypeTextBox.CancelButton = Nothing
        Me.TotalShippingCostMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalShippingCostMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TotalShippingCostMultiTypeTextBox.CueText = ""
        Me.TotalShippingCostMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalShippingCostMultiTypeTextBox.DefaultValue = ""
        Me.TotalShippingCostMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalShippingCostMultiTypeTextBox.FormatOnLostFocus = True
        Me.TotalShippingCostMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalShippingCostMultiTypeTextBox.Location = New System.Drawing.Point(731, 515)
        Me.TotalShippingCostMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalShippingCostMultiTypeTextBox.MustFill = False
        Me.TotalShippingCostMultiTypeTextBox.Name = "TotalShippingCostMultiTypeTextBox"
        Me.TotalShippingCostMultiTypeTextBox.ReadOnly = True
        Me.TotalShippingCostMultiTypeTextBox.Reformat = True
        Me.TotalShippingCostMultiTypeTextBox.Size = New System.Drawing.Size(232, 21)
        Me.TotalShippingCostMultiTypeTextBox.TabIndex = 31
        Me.TotalShippingCostMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalShippingCostMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(625, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = "Terms"
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(648, 519)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(55, 13)
        Me.Label21.TabIndex = 193
        Me.Label21.Text = "Total OA"
        '
        'TermsMultiColumnComboBox
        '
        Me.TermsMultiColumnComboBox.AcceptButton = Nothing
        Me.TermsMultiColumnComboBox.AllowNotChoose = False
        Me.TermsMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TermsMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TermsMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TermsMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TermsMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TermsMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.TermsMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TermsMultiColumnComboBox.CueText = Nothing
        Me.TermsMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TermsMultiColumnComboBox.FormattingEnabled = True
        Me.TermsMultiColumnComboBox.IntegralHeight = False
        Me.TermsMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TermsMultiColumnComboBox.Location = New System.Drawing.Point(714, 31)
        Me.TermsMultiColumnComboBox.MessageBoxTitle = ""
        Me.TermsMultiColumnComboBox.Name = "TermsMultiColumnComboBox"
        Me.TermsMultiColumnComboBox.ShowVerticalGridline = True
        Me.TermsMultiColumnComboBox.Size = New System.Drawing.Size(62, 22)
        Me.TermsMultiColumnComboBox.TabIndex = 16
        '
        'FreightMultiColumnComboBox
        '
        Me.FreightMultiColumnComboBox.AcceptButton = Nothing
        Me.FreightMultiColumnComboBox.AllowNotChoose = False
        Me.FreightMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FreightMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FreightMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FreightMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FreightMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.FreightMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FreightMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FreightMultiColumnComboBox.CueText = Nothing
        Me.FreightMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FreightMultiColumnComboBox.FormattingEnabled = True
        Me.FreightMultiColumnComboBox.IntegralHeight = False
        Me.FreightMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FreightMultiColumnComboBox.Location = New System.Drawing.Point(105, 522)
        Me.FreightMultiColumnComboBox.MessageBoxTitle = ""
        Me.FreightMultiColumnComboBox.Name = "FreightMultiColumnComboBox"
        Me.FreightMultiColumnComboBox.ShowVerticalGridline = True
        Me.FreightMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.FreightMultiColumnComboBox.TabIndex = 25
        '
        'ValidateCheckBox
        '
        Me.ValidateCheckBox.AutoSize = True
        Me.ValidateCheckBox.Location = New System.Drawing.Point(444, 34)
        Me.ValidateCheckBox.Name = "ValidateCheckBox"
        Me.ValidateCheckBox.Size = New System.Drawing.Size(81, 17)
        Me.ValidateCheckBox.TabIndex = 3
        Me.ValidateCheckBox.Text = "Sudah Valid"
        Me.ValidateCheckBox.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 526)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 13)
        Me.Label19.TabIndex = 191
        Me.Label19.Text = "Freight Account"
        '
        'AddDPButton
        '
        Me.AddDPButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddDPButton.Location = New System.Drawing.Point(279, 557)
        Me.AddDPButton.Name = "AddDPButton"
        Me.AddDPButton.Size = New System.Drawing.Size(29, 23)
        Me.AddDPButton.TabIndex = 27
        Me.AddDPButton.Text = "+"
        Me.AddDPButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(625, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 125
        Me.Label4.Text = "Ship Via"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(337, 519)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(287, 54)
        Me.DescriptionLabel.TabIndex = 184
        '
        'ShipViaMultiColumnComboBox
        '
        Me.ShipViaMultiColumnComboBox.AcceptButton = Nothing
        Me.ShipViaMultiColumnComboBox.AllowNotChoose = False
        Me.ShipViaMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ShipViaMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShipViaMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ShipViaMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ShipViaMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ShipViaMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ShipViaMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ShipViaMultiColumnComboBox.CueText = Nothing
        Me.ShipViaMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ShipViaMultiColumnComboBox.FormattingEnabled = True
        Me.ShipViaMultiColumnComboBox.IntegralHeight = False
        Me.ShipViaMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ShipViaMultiColumnComboBox.Location = New System.Drawing.Point(714, 61)
        Me.ShipViaMultiColumnComboBox.MessageBoxTitle = ""
        Me.ShipViaMultiColumnComboBox.Name = "ShipViaMultiColumnComboBox"
        Me.ShipViaMultiColumnComboBox.ShowVerticalGridline = True
        Me.ShipViaMultiColumnComboBox.Size = New System.Drawing.Size(249, 22)
        Me.ShipViaMultiColumnComboBox.TabIndex = 18
        '
        'RealizeAccountMultiColumnComboBox
        '
        Me.RealizeAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.RealizeAccountMultiColumnComboBox.AllowNotChoose = False
        Me.RealizeAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RealizeAccountMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RealizeAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RealizeAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RealizeAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.RealizeAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.RealizeAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RealizeAccountMultiColumnComboBox.CueText = Nothing
        Me.RealizeAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RealizeAccountMultiColumnComboBox.FormattingEnabled = True
        Me.RealizeAccountMultiColumnComboBox.IntegralHeight = False
        Me.RealizeAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.RealizeAccountMultiColumnComboBox.Location = New System.Drawing.Point(103, 619)
        Me.RealizeAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.RealizeAccountMultiColumnComboBox.Name = "RealizeAccountMultiColumnComboBox"
        Me.RealizeAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.RealizeAccountMultiColumnComboBox.Size = New System.Drawing.Size(203, 22)
        Me.RealizeAccountMultiColumnComboBox.TabIndex = 29
        Me.RealizeAccountMultiColumnComboBox.Visible = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(625, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 127
        Me.Label5.Text = "Ship Date"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 623)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(71, 13)
        Me.Label16.TabIndex = 164
        Me.Label16.Text = "Selisih Kurs"
        Me.Label16.Visible = False
        '
        'ShipDateDateTimePicker
        '
        Me.ShipDateDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShipDateDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ShipDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ShipDateDateTimePicker.Location = New System.Drawing.Point(714, 91)
        Me.ShipDateDateTimePicker.Name = "ShipDateDateTimePicker"
        Me.ShipDateDateTimePicker.Size = New System.Drawing.Size(249, 21)
        Me.ShipDateDateTimePicker.TabIndex = 19
        '
        'TotalExpenseMultiTypeTextBox
        '
        Me.TotalExpenseMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalExpenseMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TotalExpenseMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TotalExpenseMultiTypeTextBox.CancelButton = Nothing
        Me.TotalExpenseMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalExpenseMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TotalExpenseMultiTypeTextBox.CueText = ""
        Me.TotalExpenseMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalExpenseMultiTypeTextBox.DefaultValue = ""
        Me.TotalExpenseMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalExpenseMultiTypeTextBox.FormatOnLostFocus = True
        Me.TotalExpenseMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalExpenseMultiTypeTextBox.Location = New System.Drawing.Point(104, 590)
        Me.TotalExpenseMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalExpenseMultiTypeTextBox.MustFill = False
        Me.TotalExpenseMultiTypeTextBox.Name = "TotalExpenseMultiTypeTextBox"
        Me.TotalExpenseMultiTypeTextBox.Reformat = True
        Me.TotalExpenseMultiTypeTextBox.Size = New System.Drawing.Size(202, 21)
        Me.TotalExpenseMultiTypeTextBox.TabIndex = 28
        Me.TotalExpenseMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalExpenseMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(782, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = "FOB"
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(5, 594)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 13)
        Me.Label18.TabIndex = 160
        Me.Label18.Text = "Total Biaya"
        '
        'AddCustomerButton
        '
        Me.AddCustomerButton.Location = New System.Drawing.Point(305, 64)
        Me.AddCustomerButton.Name = "AddCustomerButton"
        Me.AddCustomerButton.Size = New System.Drawing.Size(29, 23)
        Me.AddCustomerButton.TabIndex = 6
        Me.AddCustomerButton.Text = "+"
        Me.AddCustomerButton.UseVisualStyleBackColor = True
        '
        'DPMultiTypeTextBox
        '
        Me.DPMultiTypeTextBox.AcceptButton = Nothing
        Me.DPMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DPMultiTypeTextBox.CancelButton = Nothing
        Me.DPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.DPMultiTypeTextBox.CueText = ""
        Me.DPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DPMultiTypeTextBox.DefaultValue = ""
        Me.DPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DPMultiTypeTextBox.FormatOnLostFocus = True
        Me.DPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DPMultiTypeTextBox.Location = New System.Drawing.Point(104, 557)
        Me.DPMultiTypeTextBox.MessageBoxTitle = ""
        Me.DPMultiTypeTextBox.MustFill = False
        Me.DPMultiTypeTextBox.Name = "DPMultiTypeTextBox"
        Me.DPMultiTypeTextBox.ReadOnly = True
        Me.DPMultiTypeTextBox.Reformat = True
        Me.DPMultiTypeTextBox.Size = New System.Drawing.Size(173, 21)
        Me.DPMultiTypeTextBox.TabIndex = 26
        Me.DPMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'FOBMultiColumnComboBox
        '
        Me.FOBMultiColumnComboBox.AcceptButton = Nothing
        Me.FOBMultiColumnComboBox.AllowNotChoose = False
        Me.FOBMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FOBMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FOBMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FOBMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FOBMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.FOBMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FOBMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FOBMultiColumnComboBox.CueText = Nothing
        Me.FOBMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FOBMultiColumnComboBox.FormattingEnabled = True
        Me.FOBMultiColumnComboBox.IntegralHeight = False
        Me.FOBMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FOBMultiColumnComboBox.Location = New System.Drawing.Point(815, 30)
        Me.FOBMultiColumnComboBox.MessageBoxTitle = ""
        Me.FOBMultiColumnComboBox.Name = "FOBMultiColumnComboBox"
        Me.FOBMultiColumnComboBox.ShowVerticalGridline = True
        Me.FOBMultiColumnComboBox.Size = New System.Drawing.Size(148, 22)
        Me.FOBMultiColumnComboBox.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 561)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(22, 13)
        Me.Label17.TabIndex = 158
        Me.Label17.Text = "DP"
        '
        'OtherAccountLabel
        '
        Me.OtherAccountLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OtherAccountLabel.AutoSize = True
        Me.OtherAccountLabel.BackColor = System.Drawing.Color.Transparent
        Me.OtherAccountLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherAccountLabel.Location = New System.Drawing.Point(625, 124)
        Me.OtherAccountLabel.Name = "OtherAccountLabel"
        Me.OtherAccountLabel.Size = New System.Drawing.Size(53, 13)
        Me.OtherAccountLabel.TabIndex = 162
        Me.OtherAccountLabel.Text = "Akun Lain"
        '
        'IsUpdateQtyShippedCheckBox
        '
        Me.IsUpdateQtyShippedCheckBox.AutoSize = True
        Me.IsUpdateQtyShippedCheckBox.Checked = True
        Me.IsUpdateQtyShippedCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IsUpdateQtyShippedCheckBox.Location = New System.Drawing.Point(324, 100)
        Me.IsUpdateQtyShippedCheckBox.Name = "IsUpdateQtyShippedCheckBox"
        Me.IsUpdateQtyShippedCheckBox.Size = New System.Drawing.Size(145, 17)
        Me.IsUpdateQtyShippedCheckBox.TabIndex = 9
        Me.IsUpdateQtyShippedCheckBox.Text = "Barang Langsung Diambil"
        Me.IsUpdateQtyShippedCheckBox.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(791, 607)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 13)
        Me.Label14.TabIndex = 145
        Me.Label14.Text = "% ="
        '
        'OtherAccountNoMultiColumnComboBox
        '
        Me.OtherAccountNoMultiColumnComboBox.AcceptButton = Nothing
        Me.OtherAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.OtherAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.OtherAccountNoMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OtherAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.OtherAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.OtherAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.OtherAccountNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.OtherAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.OtherAccountNoMultiColumnComboBox.CueText = Nothing
        Me.OtherAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.OtherAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.OtherAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.OtherAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.OtherAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(714, 120)
        Me.OtherAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.OtherAccountNoMultiColumnComboBox.Name = "OtherAccountNoMultiColumnComboBox"
        Me.OtherAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.OtherAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(249, 22)
        Me.OtherAccountNoMultiColumnComboBox.TabIndex = 20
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
        Me.TaxMultiTypeTextBox.Location = New System.Drawing.Point(732, 603)
        Me.TaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxMultiTypeTextBox.MustFill = False
        Me.TaxMultiTypeTextBox.Name = "TaxMultiTypeTextBox"
        Me.TaxMultiTypeTextBox.ReadOnly = True
        Me.TaxMultiTypeTextBox.Reformat = True
        Me.TaxMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.TaxMultiTypeTextBox.TabIndex = 35
        Me.TaxMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No Pembelian"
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
        Me.GrandTotalMultiTypeTextBox.Location = New System.Drawing.Point(731, 632)
        Me.GrandTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.GrandTotalMultiTypeTextBox.MustFill = False
        Me.GrandTotalMultiTypeTextBox.Name = "GrandTotalMultiTypeTextBox"
        Me.GrandTotalMultiTypeTextBox.ReadOnly = True
        Me.GrandTotalMultiTypeTextBox.Reformat = True
        Me.GrandTotalMultiTypeTextBox.Size = New System.Drawing.Size(232, 21)
        Me.GrandTotalMultiTypeTextBox.TabIndex = 37
        Me.GrandTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GrandTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(272, 107)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 183
        Me.Label25.Text = "Barcode"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(648, 636)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 142
        Me.Label13.Text = "Grand Total"
        '
        'PurchaseNoMultiTypeTextBox
        '
        Me.PurchaseNoMultiTypeTextBox.AcceptButton = Nothing
        Me.PurchaseNoMultiTypeTextBox.AllowTextEmpty = False
        Me.PurchaseNoMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PurchaseNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.PurchaseNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PurchaseNoMultiTypeTextBox.CueText = ""
        Me.PurchaseNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PurchaseNoMultiTypeTextBox.DefaultValue = ""
        Me.PurchaseNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PurchaseNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PurchaseNoMultiTypeTextBox.Location = New System.Drawing.Point(97, 6)
        Me.PurchaseNoMultiTypeTextBox.MaxLength = 100
        Me.PurchaseNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.PurchaseNoMultiTypeTextBox.MustFill = True
        Me.PurchaseNoMultiTypeTextBox.Name = "PurchaseNoMultiTypeTextBox"
        Me.PurchaseNoMultiTypeTextBox.Reformat = True
        Me.PurchaseNoMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.PurchaseNoMultiTypeTextBox.TabIndex = 0
        Me.PurchaseNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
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
        Me.TaxValueMultiTypeTextBox.Location = New System.Drawing.Point(822, 603)
        Me.TaxValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxValueMultiTypeTextBox.MustFill = False
        Me.TaxValueMultiTypeTextBox.Name = "TaxValueMultiTypeTextBox"
        Me.TaxValueMultiTypeTextBox.ReadOnly = True
        Me.TaxValueMultiTypeTextBox.Reformat = True
        Me.TaxValueMultiTypeTextBox.Size = New System.Drawing.Size(141, 21)
        Me.TaxValueMultiTypeTextBox.TabIndex = 36
        Me.TaxValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(471, 123)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(29, 23)
        Me.AddButton.TabIndex = 12
        Me.AddButton.Text = "+"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'PPNLabel
        '
        Me.PPNLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PPNLabel.AutoSize = True
        Me.PPNLabel.BackColor = System.Drawing.Color.Transparent
        Me.PPNLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPNLabel.Location = New System.Drawing.Point(648, 607)
        Me.PPNLabel.Name = "PPNLabel"
        Me.PPNLabel.Size = New System.Drawing.Size(28, 13)
        Me.PPNLabel.TabIndex = 140
        Me.PPNLabel.Text = "PPN"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 66)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 13)
        Me.Label20.TabIndex = 111
        Me.Label20.Text = "Supplier"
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
        Me.DiscountValueMultiTypeTextBox.Location = New System.Drawing.Point(822, 574)
        Me.DiscountValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountValueMultiTypeTextBox.MustFill = False
        Me.DiscountValueMultiTypeTextBox.Name = "DiscountValueMultiTypeTextBox"
        Me.DiscountValueMultiTypeTextBox.Reformat = True
        Me.DiscountValueMultiTypeTextBox.Size = New System.Drawing.Size(141, 21)
        Me.DiscountValueMultiTypeTextBox.TabIndex = 34
        Me.DiscountValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiscountValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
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
        Me.SupplierMultiColumnComboBox.Location = New System.Drawing.Point(97, 63)
        Me.SupplierMultiColumnComboBox.MessageBoxTitle = ""
        Me.SupplierMultiColumnComboBox.Name = "SupplierMultiColumnComboBox"
        Me.SupplierMultiColumnComboBox.ShowVerticalGridline = True
        Me.SupplierMultiColumnComboBox.Size = New System.Drawing.Size(167, 22)
        Me.SupplierMultiColumnComboBox.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(791, 578)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 138
        Me.Label12.Text = "% ="
        '
        'BarcodeMultiTypeTextBox
        '
        Me.BarcodeMultiTypeTextBox.AcceptButton = Me.AddButton
        Me.BarcodeMultiTypeTextBox.AllowTextEmpty = False
        Me.BarcodeMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BarcodeMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.BarcodeMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BarcodeMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BarcodeMultiTypeTextBox.CueText = ""
        Me.BarcodeMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BarcodeMultiTypeTextBox.DefaultValue = ""
        Me.BarcodeMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BarcodeMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BarcodeMultiTypeTextBox.Location = New System.Drawing.Point(275, 123)
        Me.BarcodeMultiTypeTextBox.MaxLength = 100
        Me.BarcodeMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeMultiTypeTextBox.MustFill = False
        Me.BarcodeMultiTypeTextBox.Name = "BarcodeMultiTypeTextBox"
        Me.BarcodeMultiTypeTextBox.Reformat = True
        Me.BarcodeMultiTypeTextBox.ShowErrorProvider = False
        Me.BarcodeMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.BarcodeMultiTypeTextBox.TabIndex = 11
        Me.BarcodeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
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
        Me.DiscountMultiTypeTextBox.Location = New System.Drawing.Point(732, 574)
        Me.DiscountMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountMultiTypeTextBox.MustFill = False
        Me.DiscountMultiTypeTextBox.Name = "DiscountMultiTypeTextBox"
        Me.DiscountMultiTypeTextBox.Reformat = True
        Me.DiscountMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.DiscountMultiTypeTextBox.TabIndex = 33
        Me.DiscountMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiscountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Percent
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(379, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Mata Uang"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(648, 578)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 136
        Me.Label11.Text = "Disc"
        '
        'CurrencyMultiColumnComboBox
        '
        Me.CurrencyMultiColumnComboBox.AcceptButton = Nothing
        Me.CurrencyMultiColumnComboBox.AllowNotChoose = False
        Me.CurrencyMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CurrencyMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CurrencyMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CurrencyMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CurrencyMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.CurrencyMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CurrencyMultiColumnComboBox.CueText = Nothing
        Me.CurrencyMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CurrencyMultiColumnComboBox.Enabled = False
        Me.CurrencyMultiColumnComboBox.FormattingEnabled = True
        Me.CurrencyMultiColumnComboBox.IntegralHeight = False
        Me.CurrencyMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CurrencyMultiColumnComboBox.Location = New System.Drawing.Point(444, 65)
        Me.CurrencyMultiColumnComboBox.MessageBoxTitle = ""
        Me.CurrencyMultiColumnComboBox.Name = "CurrencyMultiColumnComboBox"
        Me.CurrencyMultiColumnComboBox.ShowVerticalGridline = True
        Me.CurrencyMultiColumnComboBox.Size = New System.Drawing.Size(62, 22)
        Me.CurrencyMultiColumnComboBox.TabIndex = 7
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
        Me.SubTotalMultiTypeTextBox.Location = New System.Drawing.Point(731, 545)
        Me.SubTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.SubTotalMultiTypeTextBox.MustFill = False
        Me.SubTotalMultiTypeTextBox.Name = "SubTotalMultiTypeTextBox"
        Me.SubTotalMultiTypeTextBox.ReadOnly = True
        Me.SubTotalMultiTypeTextBox.Reformat = True
        Me.SubTotalMultiTypeTextBox.Size = New System.Drawing.Size(232, 21)
        Me.SubTotalMultiTypeTextBox.TabIndex = 32
        Me.SubTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SubTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(6, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 122
        Me.Label7.Text = "Rate"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(648, 549)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 134
        Me.Label10.Text = "Sub Total"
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
        Me.RateMultiTypeTextBox.Location = New System.Drawing.Point(98, 93)
        Me.RateMultiTypeTextBox.MessageBoxTitle = ""
        Me.RateMultiTypeTextBox.MustFill = False
        Me.RateMultiTypeTextBox.Name = "RateMultiTypeTextBox"
        Me.RateMultiTypeTextBox.Reformat = True
        Me.RateMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.RateMultiTypeTextBox.TabIndex = 8
        Me.RateMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RateMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.[Double]
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 127)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 132
        Me.Label9.Text = "A/P Account"
        '
        'APAccountMultiColumnComboBox
        '
        Me.APAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.APAccountMultiColumnComboBox.AllowNotChoose = False
        Me.APAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.APAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.APAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.APAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.APAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.APAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.APAccountMultiColumnComboBox.CueText = Nothing
        Me.APAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.APAccountMultiColumnComboBox.FormattingEnabled = True
        Me.APAccountMultiColumnComboBox.IntegralHeight = False
        Me.APAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.APAccountMultiColumnComboBox.Location = New System.Drawing.Point(98, 123)
        Me.APAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.APAccountMultiColumnComboBox.Name = "APAccountMultiColumnComboBox"
        Me.APAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.APAccountMultiColumnComboBox.Size = New System.Drawing.Size(167, 22)
        Me.APAccountMultiColumnComboBox.TabIndex = 10
        '
        'IsTaxableCheckBox
        '
        Me.IsTaxableCheckBox.AutoSize = True
        Me.IsTaxableCheckBox.Location = New System.Drawing.Point(506, 124)
        Me.IsTaxableCheckBox.Name = "IsTaxableCheckBox"
        Me.IsTaxableCheckBox.Size = New System.Drawing.Size(52, 17)
        Me.IsTaxableCheckBox.TabIndex = 13
        Me.IsTaxableCheckBox.Text = "Pajak"
        Me.IsTaxableCheckBox.UseVisualStyleBackColor = True
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(270, 64)
        Me.BrowseSupplierButton.Name = "BrowseSupplierButton"
        Me.BrowseSupplierButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSupplierButton.TabIndex = 5
        Me.BrowseSupplierButton.Text = "..."
        Me.BrowseSupplierButton.UseVisualStyleBackColor = True
        '
        'InvoiceNoMultiTypeTextBox
        '
        Me.InvoiceNoMultiTypeTextBox.AcceptButton = Nothing
        Me.InvoiceNoMultiTypeTextBox.AllowTextEmpty = False
        Me.InvoiceNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.InvoiceNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.InvoiceNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.InvoiceNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.InvoiceNoMultiTypeTextBox.CueText = ""
        Me.InvoiceNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.InvoiceNoMultiTypeTextBox.DefaultValue = ""
        Me.InvoiceNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InvoiceNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.InvoiceNoMultiTypeTextBox.Location = New System.Drawing.Point(97, 35)
        Me.InvoiceNoMultiTypeTextBox.MaxLength = 100
        Me.InvoiceNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.InvoiceNoMultiTypeTextBox.MustFill = False
        Me.InvoiceNoMultiTypeTextBox.Name = "InvoiceNoMultiTypeTextBox"
        Me.InvoiceNoMultiTypeTextBox.Reformat = True
        Me.InvoiceNoMultiTypeTextBox.ShowErrorProvider = False
        Me.InvoiceNoMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.InvoiceNoMultiTypeTextBox.TabIndex = 2
        Me.InvoiceNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SplitButton1
        '
        Me.SplitButton1.ClickedImage = "Clicked"
        Me.SplitButton1.DisabledImage = "Disabled"
        Me.SplitButton1.FocusedImage = "Focused"
        Me.SplitButton1.HoverImage = "Hover"
        Me.SplitButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton1.ImageKey = "Normal"
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowsePOToolStripMenuItem, Me.BrowseRIToolStripMenuItem, Me.BrowseDPToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(346, 5)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = Me.BrowsePOToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton1.TabIndex = 1
        Me.SplitButton1.Text = "Pilih PO"
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 38)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 147
        Me.Label15.Text = "No Invoice"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(658, 701)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 39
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
        Me.SplitButton2.Location = New System.Drawing.Point(520, 701)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 38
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
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save & Print"
        '
        'PaidButton
        '
        Me.PaidButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PaidButton.Location = New System.Drawing.Point(736, 701)
        Me.PaidButton.Name = "PaidButton"
        Me.PaidButton.Size = New System.Drawing.Size(75, 23)
        Me.PaidButton.TabIndex = 40
        Me.PaidButton.Text = "Bayar"
        Me.PaidButton.UseVisualStyleBackColor = True
        '
        'BranchMultiColumnComboBox
        '
        Me.BranchMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.BranchMultiColumnComboBox.AllowNotChoose = False
        Me.BranchMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BranchMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BranchMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BranchMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BranchMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.BranchMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.BranchMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BranchMultiColumnComboBox.CueText = Nothing
        Me.BranchMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BranchMultiColumnComboBox.FormattingEnabled = True
        Me.BranchMultiColumnComboBox.IntegralHeight = False
        Me.BranchMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(714, 148)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(249, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 215
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(625, 151)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 216
        Me.Label32.Text = "Cabang"
        '
        'PurchaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(976, 742)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PurchaseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pembelian"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        CType(Me.DPVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage4.ResumeLayout(False)
        CType(Me.ExpenseVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
