Partial Class ProductForm
	Inherits DevExpress.XtraEditors.XtraForm

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart4()
		Me.InventoryLabel.Text = "Akun Persediaan"
		Me.LanguageVDataGridView.AllowUserToAddRows = False
		Me.LanguageVDataGridView.AllowUserToDeleteRows = False
		Me.LanguageVDataGridView.BackgroundColor = System.Drawing.Color.White
		Me.LanguageVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.LanguageVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LanguageNoColumn, Me.LanguageNameColumn, Me.ProductNameColumn})
		Me.LanguageVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
		Me.LanguageVDataGridView.Location = New System.Drawing.Point(0, 0)
		Me.LanguageVDataGridView.Name = "LanguageVDataGridView"
		Me.LanguageVDataGridView.RowHeadersVisible = False
		Me.LanguageVDataGridView.RowHeadersWidth = 45
		Me.LanguageVDataGridView.Size = New System.Drawing.Size(948, 638)
		Me.LanguageVDataGridView.StartFromZero = True
		Me.LanguageVDataGridView.TabIndex = 10
		'
		'LanguageNoColumn
		'
		Me.LanguageNoColumn.HeaderText = "No Language"
		Me.LanguageNoColumn.Name = "LanguageNoColumn"
		Me.LanguageNoColumn.ReadOnly = True
		Me.LanguageNoColumn.Visible = False
		'
		'LanguageNameColumn
		'
		Me.LanguageNameColumn.HeaderText = "Bahasa"
		Me.LanguageNameColumn.Name = "LanguageNameColumn"
		Me.LanguageNameColumn.ReadOnly = True
		'
		'ProductNameColumn
		'
		Me.ProductNameColumn.HeaderText = "Nama Produk"
		Me.ProductNameColumn.Name = "ProductNameColumn"
		Me.ProductNameColumn.Width = 300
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
		Me.Panel1.Size = New System.Drawing.Size(958, 733)
		Me.Panel1.TabIndex = 34
		'
		'XtraTabControl1
		'
		Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.XtraTabControl1.Location = New System.Drawing.Point(4, 3)
		Me.XtraTabControl1.Name = "XtraTabControl1"
		Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
		Me.XtraTabControl1.Size = New System.Drawing.Size(954, 666)
		Me.XtraTabControl1.TabIndex = 138
		Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4, Me.ProductPhotosXtraTabPage, Me.KolomLainXtraTabPage, Me.InvalidateDiskonXtraTabPage})
		'
		'XtraTabPage1
		'
		Me.XtraTabPage1.Controls.Add(Me.Panel2)
		Me.XtraTabPage1.Name = "XtraTabPage1"
		Me.XtraTabPage1.Size = New System.Drawing.Size(948, 638)
		Me.XtraTabPage1.Text = "Data Produk"
		'
		'Panel2
		'
		Me.Panel2.AutoScroll = True
		Me.Panel2.Controls.Add(Me.KombinasiGroupBox)
		Me.Panel2.Controls.Add(Me.DimensionGroupBox)
		Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.Label1)
		Me.Panel2.Controls.Add(Me.Label40)
		Me.Panel2.Controls.Add(Me.IsSuspendCheckBox)
		Me.Panel2.Controls.Add(Me.BufferQtyMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.Label7)
		Me.Panel2.Controls.Add(Me.estimateddayLabel)
		Me.Panel2.Controls.Add(Me.CategoryIDMultiColumnComboBox)
		Me.Panel2.Controls.Add(Me.Label42)
		Me.Panel2.Controls.Add(Me.EstimateddayMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.BarcodeNoMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.MaxticketLabel)
		Me.Panel2.Controls.Add(Me.ProductNameMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.MaxticketMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.ProductIDMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.POSOrderStatusNoMultiColumnComboBox)
		Me.Panel2.Controls.Add(Me.SMSIDMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.Label36)
		Me.Panel2.Controls.Add(Me.MinimumStockMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.CaptureButton)
		Me.Panel2.Controls.Add(Me.UnitNameMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.InvPartTypeMultiColumnComboBox)
		Me.Panel2.Controls.Add(Me.ActiveDaysMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.InvPartTypeLabel)
		Me.Panel2.Controls.Add(Me.Label4)
		Me.Panel2.Controls.Add(Me.AddWarehouseButton)
		Me.Panel2.Controls.Add(Me.Label2)
		Me.Panel2.Controls.Add(Me.BrowseParentButton)
		Me.Panel2.Controls.Add(Me.Label35)
		Me.Panel2.Controls.Add(Me.AddBrandButton)
		Me.Panel2.Controls.Add(Me.Label6)
		Me.Panel2.Controls.Add(Me.AddCategoryButton)
		Me.Panel2.Controls.Add(Me.GroupBox2)
		Me.Panel2.Controls.Add(Me.OutOfOrderCheckBox)
		Me.Panel2.Controls.Add(Me.IsRecurringCheckBox)
		Me.Panel2.Controls.Add(Me.DeleteButton)
		Me.Panel2.Controls.Add(Me.GramLabel)
		Me.Panel2.Controls.Add(Me.BrowseImageButton)
		Me.Panel2.Controls.Add(Me.WeightLabel)
		Me.Panel2.Controls.Add(Me.Label8)
		Me.Panel2.Controls.Add(Me.WeightMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.Label10)
		Me.Panel2.Controls.Add(Me.ProductParentMultiColumnComboBox)
		Me.Panel2.Controls.Add(Me.GroupBox3)
		Me.Panel2.Controls.Add(Me.Label41)
		Me.Panel2.Controls.Add(Me.BrowseUnitsButton)
		Me.Panel2.Controls.Add(Me.BrandNoMultiColumnComboBox)
		Me.Panel2.Controls.Add(Me.Label20)
		Me.Panel2.Controls.Add(Me.Label32)
		Me.Panel2.Controls.Add(Me.WarehouseMultiColumnComboBox)
		Me.Panel2.Controls.Add(Me.Label31)
		Me.Panel2.Controls.Add(Me.PictureBox1)
		Me.Panel2.Controls.Add(Me.DefaultUnitMultiTypeTextBox)
		Me.Panel2.Controls.Add(Me.Label21)
		Me.Panel2.Controls.Add(Me.Label29)
		Me.Panel2.Controls.Add(Me.MultiTypeTextBox2)
		Me.Panel2.Controls.Add(Me.Label30)
		Me.Panel2.Controls.Add(Me.MultiTypeTextBox1)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel2.Location = New System.Drawing.Point(0, 0)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(948, 638)
		Me.Panel2.TabIndex = 0
		'
		'KombinasiGroupBox
		'
		Me.KombinasiGroupBox.Controls.Add(Me.KombinasiPanel)
		Me.KombinasiGroupBox.Location = New System.Drawing.Point(666, 430)
		Me.KombinasiGroupBox.Name = "KombinasiGroupBox"
		Me.KombinasiGroupBox.Size = New System.Drawing.Size(275, 191)
		Me.KombinasiGroupBox.TabIndex = 140
		Me.KombinasiGroupBox.TabStop = False
		Me.KombinasiGroupBox.Text = "Saldo Kombinasi"
		'
		'KombinasiPanel
		'
		Me.KombinasiPanel.AutoScroll = True
		Me.KombinasiPanel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.KombinasiPanel.Location = New System.Drawing.Point(3, 17)
		Me.KombinasiPanel.Name = "KombinasiPanel"
		Me.KombinasiPanel.Size = New System.Drawing.Size(269, 171)
		Me.KombinasiPanel.TabIndex = 46
		'
		'DimensionGroupBox
		'
		Me.DimensionGroupBox.Controls.Add(Me.Label45)
		Me.DimensionGroupBox.Controls.Add(Me.Label44)
		Me.DimensionGroupBox.Controls.Add(Me.Label43)
		Me.DimensionGroupBox.Controls.Add(Me.HeightMultiTypeTextBox)
		Me.DimensionGroupBox.Controls.Add(Me.WidthMultiTypeTextBox)
		Me.DimensionGroupBox.Controls.Add(Me.LengthMultiTypeTextBox)
		Me.DimensionGroupBox.Location = New System.Drawing.Point(713, 259)
		Me.DimensionGroupBox.Name = "DimensionGroupBox"
		Me.DimensionGroupBox.Size = New System.Drawing.Size(187, 106)
		Me.DimensionGroupBox.TabIndex = 138
		Me.DimensionGroupBox.TabStop = False
		Me.DimensionGroupBox.Text = "Dimensi"
		'
		'Label45
		'
		Me.Label45.AutoSize = True
		Me.Label45.BackColor = System.Drawing.Color.Transparent
		Me.Label45.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label45.Location = New System.Drawing.Point(6, 68)
		Me.Label45.Name = "Label45"
		Me.Label45.Size = New System.Drawing.Size(35, 13)
		Me.Label45.TabIndex = 120
		Me.Label45.Text = "Tinggi"
		'
		'Label44
		'
		Me.Label44.AutoSize = True
		Me.Label44.BackColor = System.Drawing.Color.Transparent
		Me.Label44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label44.Location = New System.Drawing.Point(6, 41)
		Me.Label44.Name = "Label44"
		Me.Label44.Size = New System.Drawing.Size(34, 13)
		Me.Label44.TabIndex = 120
		Me.Label44.Text = "Lebar"
		'
		'Label43
		'
		Me.Label43.AutoSize = True
		Me.Label43.BackColor = System.Drawing.Color.Transparent
		Me.Label43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label43.Location = New System.Drawing.Point(6, 14)
		Me.Label43.Name = "Label43"
		Me.Label43.Size = New System.Drawing.Size(46, 13)
		Me.Label43.TabIndex = 120
		Me.Label43.Text = "Panjang"
		'
		'HeightMultiTypeTextBox
		'
		Me.HeightMultiTypeTextBox.AcceptButton = Nothing
		Me.HeightMultiTypeTextBox.BackColor = System.Drawing.Color.White
		Me.HeightMultiTypeTextBox.CancelButton = Nothing
		Me.HeightMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
		Me.HeightMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
		Me.HeightMultiTypeTextBox.CueText = ""
		Me.HeightMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HeightMultiTypeTextBox.DefaultValue = ""
		Me.HeightMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
		Me.HeightMultiTypeTextBox.FormatOnLostFocus = True
		Me.HeightMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
		Me.HeightMultiTypeTextBox.Location = New System.Drawing.Point(58, 65)
		Me.HeightMultiTypeTextBox.MessageBoxTitle = ""
		Me.HeightMultiTypeTextBox.MustFill = True
		Me.HeightMultiTypeTextBox.Name = "HeightMultiTypeTextBox"
		Me.HeightMultiTypeTextBox.Reformat = True
		Me.HeightMultiTypeTextBox.ShowErrorProvider = False
		Me.HeightMultiTypeTextBox.Size = New System.Drawing.Size(101, 21)
		Me.HeightMultiTypeTextBox.TabIndex = 34
		Me.HeightMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.HeightMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericTextField
		'
		'WidthMultiTypeTextBox
		'
		Me.WidthMultiTypeTextBox.AcceptButton = Nothing
		Me.WidthMultiTypeTextBox.BackColor = System.Drawing.Color.White
		Me.WidthMultiTypeTextBox.CancelButton = Nothing
		Me.WidthMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
		Me.WidthMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
		Me.WidthMultiTypeTextBox.CueText = ""
		Me.WidthMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.WidthMultiTypeTextBox.DefaultValue = ""
		Me.WidthMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
		Me.WidthMultiTypeTextBox.FormatOnLostFocus = True
		Me.WidthMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
		Me.WidthMultiTypeTextBox.Location = New System.Drawing.Point(58, 38)
		Me.WidthMultiTypeTextBox.MessageBoxTitle = ""
		Me.WidthMultiTypeTextBox.MustFill = True
		Me.WidthMultiTypeTextBox.Name = "WidthMultiTypeTextBox"
		Me.WidthMultiTypeTextBox.Reformat = True
		Me.WidthMultiTypeTextBox.ShowErrorProvider = False
		Me.WidthMultiTypeTextBox.Size = New System.Drawing.Size(101, 21)
		Me.WidthMultiTypeTextBox.TabIndex = 33
		Me.WidthMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.WidthMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericTextField
		'
		'LengthMultiTypeTextBox
		'
		Me.LengthMultiTypeTextBox.AcceptButton = Nothing
		Me.LengthMultiTypeTextBox.BackColor = System.Drawing.Color.White
		Me.LengthMultiTypeTextBox.CancelButton = Nothing
		Me.LengthMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
		Me.LengthMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
		Me.LengthMultiTypeTextBox.CueText = ""
		Me.LengthMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.LengthMultiTypeTextBox.DefaultValue = ""
		Me.LengthMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
		Me.LengthMultiTypeTextBox.FormatOnLostFocus = True
		Me.LengthMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
		Me.LengthMultiTypeTextBox.Location = New System.Drawing.Point(58, 11)
		Me.LengthMultiTypeTextBox.MessageBoxTitle = ""
		Me.LengthMultiTypeTextBox.MustFill = True
		Me.LengthMultiTypeTextBox.Name = "LengthMultiTypeTextBox"
		Me.LengthMultiTypeTextBox.Reformat = True
		Me.LengthMultiTypeTextBox.ShowErrorProvider = False
		Me.LengthMultiTypeTextBox.Size = New System.Drawing.Size(101, 21)
		Me.LengthMultiTypeTextBox.TabIndex = 32
		Me.LengthMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.LengthMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericTextField
		'
		'Label42
		'
		Me.Label42.AutoSize = True
		Me.Label42.BackColor = System.Drawing.Color.Transparent
		Me.Label42.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label42.Location = New System.Drawing.Point(694, 33)
		Me.Label42.Name = "Label42"
		Me.Label42.Size = New System.Drawing.Size(63, 13)
		Me.Label42.TabIndex = 129
		Me.Label42.Text = "Keterangan"
		'
		'OutOfOrderCheckBox
		'
		Me.OutOfOrderCheckBox.AutoSize = True
		Me.OutOfOrderCheckBox.Location = New System.Drawing.Point(359, 404)
		Me.OutOfOrderCheckBox.Name = "OutOfOrderCheckBox"
		Me.OutOfOrderCheckBox.Size = New System.Drawing.Size(113, 17)
		Me.OutOfOrderCheckBox.TabIndex = 27
		Me.OutOfOrderCheckBox.Text = "POS Out Of Order"
		Me.OutOfOrderCheckBox.UseVisualStyleBackColor = True
		'
		'XtraTabPage2
		'
		Me.XtraTabPage2.Controls.Add(Me.Panel3)
		Me.XtraTabPage2.Name = "XtraTabPage2"
		Me.XtraTabPage2.Size = New System.Drawing.Size(948, 638)
		Me.XtraTabPage2.Text = "Penjualan Dan Komisi"
		'
		'Panel3
		'
		Me.Panel3.Controls.Add(Me.Label49)
		Me.Panel3.Controls.Add(Me.SalesOrderPriceMultiTypeTextBox)
		Me.Panel3.Controls.Add(Me.PurchasePriceTypeGroupBox)
		Me.Panel3.Controls.Add(Me.SalesPriceTypeGroupBox)
		Me.Panel3.Controls.Add(Me.Label15)
		Me.Panel3.Controls.Add(Me.TaxMultiColumnComboBox)
		Me.Panel3.Controls.Add(Me.SalesPriceMultiTypeTextBox)
		Me.Panel3.Controls.Add(Me.Label39)
		Me.Panel3.Controls.Add(Me.PercentageCommissionMultiTypeTextBox)
		Me.Panel3.Controls.Add(Me.DiscountTypeMultiColumnComboBox)
		Me.Panel3.Controls.Add(Me.CommissionUnitPriceMultiTypeTextBox)
		Me.Panel3.Controls.Add(Me.Label34)
		Me.Panel3.Controls.Add(Me.Label16)
		Me.Panel3.Controls.Add(Me.SalesDiscountMultiTypeTextBox)
		Me.Panel3.Controls.Add(Me.Label17)
		Me.Panel3.Controls.Add(Me.UseDefaultFormulaCheckBox)
		Me.Panel3.Controls.Add(Me.Label18)
		Me.Panel3.Controls.Add(Me.FormulaEditorButton)
		Me.Panel3.Controls.Add(Me.BrowseSalesPriceButton)
		Me.Panel3.Controls.Add(Me.FormulaMultiTypeTextBox)
		Me.Panel3.Controls.Add(Me.GroupBox4)
		Me.Panel3.Controls.Add(Me.UseFormulaCheckBox)
		Me.Panel3.Controls.Add(Me.Label19)
		Me.Panel3.Controls.Add(Me.GroupBox1)
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel3.Location = New System.Drawing.Point(0, 0)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(948, 638)
		Me.Panel3.TabIndex = 0
		'
		'Label49
		'
		Me.Label49.AutoSize = True
		Me.Label49.BackColor = System.Drawing.Color.Transparent
		Me.Label49.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label49.Location = New System.Drawing.Point(13, 44)
		Me.Label49.Name = "Label49"
		Me.Label49.Size = New System.Drawing.Size(53, 13)
		Me.Label49.TabIndex = 171
		Me.Label49.Text = "Harga SO"
		'
		'SalesOrderPriceMultiTypeTextBox
		'
		Me.SalesOrderPriceMultiTypeTextBox.AcceptButton = Me.NextButton
		Me.SalesOrderPriceMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.SalesOrderPriceMultiTypeTextBox.CancelButton = Me.CloseButton
		Me.SalesOrderPriceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
		Me.SalesOrderPriceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
		Me.SalesOrderPriceMultiTypeTextBox.CueText = ""
		Me.SalesOrderPriceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SalesOrderPriceMultiTypeTextBox.DefaultValue = ""
		Me.SalesOrderPriceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.SalesOrderPriceMultiTypeTextBox.FormatOnLostFocus = True
		Me.SalesOrderPriceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
		Me.SalesOrderPriceMultiTypeTextBox.Location = New System.Drawing.Point(109, 41)
		Me.SalesOrderPriceMultiTypeTextBox.MessageBoxTitle = ""
		Me.SalesOrderPriceMultiTypeTextBox.MustFill = True
		Me.SalesOrderPriceMultiTypeTextBox.Name = "SalesOrderPriceMultiTypeTextBox"
		Me.SalesOrderPriceMultiTypeTextBox.Reformat = True
		Me.SalesOrderPriceMultiTypeTextBox.ShowErrorProvider = False
		Me.SalesOrderPriceMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
		Me.SalesOrderPriceMultiTypeTextBox.TabIndex = 170
		Me.SalesOrderPriceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.SalesOrderPriceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericTextField
		'
		'PurchasePriceTypeGroupBox
		'
		Me.PurchasePriceTypeGroupBox.Controls.Add(Me.Label47)
		Me.PurchasePriceTypeGroupBox.Controls.Add(Me.PurchasePriceByDateRadioButton)
		Me.PurchasePriceTypeGroupBox.Controls.Add(Me.PurchasePriceLastPurchaseRadioButton)
		Me.PurchasePriceTypeGroupBox.Controls.Add(Me.PurchasePriceByMarginRadioButton)
		Me.PurchasePriceTypeGroupBox.Controls.Add(Me.PurchaseNoneRadioButton)
		Me.PurchasePriceTypeGroupBox.Controls.Add(Me.PurchasePriceFixPriceRadioButton)
		Me.PurchasePriceTypeGroupBox.Controls.Add(Me.LossMarginMultiTypeTextBox)
		Me.PurchasePriceTypeGroupBox.Location = New System.Drawing.Point(499, 266)
		Me.PurchasePriceTypeGroupBox.Name = "PurchasePriceTypeGroupBox"
		Me.PurchasePriceTypeGroupBox.Size = New System.Drawing.Size(370, 144)
		Me.PurchasePriceTypeGroupBox.TabIndex = 169
		Me.PurchasePriceTypeGroupBox.TabStop = False
		Me.PurchasePriceTypeGroupBox.Text = "Purchase Price Type"
		'
		'Label47
		'
		Me.Label47.AutoSize = True
		Me.Label47.Location = New System.Drawing.Point(154, 45)
		Me.Label47.Name = "Label47"
		Me.Label47.Size = New System.Drawing.Size(63, 13)
		Me.Label47.TabIndex = 4
		Me.Label47.Text = "Loss Margin"
		'
		'PurchasePriceByDateRadioButton
		'
		Me.PurchasePriceByDateRadioButton.AutoSize = True
		Me.PurchasePriceByDateRadioButton.Location = New System.Drawing.Point(17, 110)
		Me.PurchasePriceByDateRadioButton.Name = "PurchasePriceByDateRadioButton"
		Me.PurchasePriceByDateRadioButton.Size = New System.Drawing.Size(63, 17)
		Me.PurchasePriceByDateRadioButton.TabIndex = 0
		Me.PurchasePriceByDateRadioButton.Text = "By Date"
		Me.PurchasePriceByDateRadioButton.UseVisualStyleBackColor = True
		Me.PurchasePriceByDateRadioButton.Visible = False
		'
		'PurchasePriceLastPurchaseRadioButton
		'
		Me.PurchasePriceLastPurchaseRadioButton.AutoSize = True
		Me.PurchasePriceLastPurchaseRadioButton.Location = New System.Drawing.Point(17, 66)
		Me.PurchasePriceLastPurchaseRadioButton.Name = "PurchasePriceLastPurchaseRadioButton"
		Me.PurchasePriceLastPurchaseRadioButton.Size = New System.Drawing.Size(215, 17)
		Me.PurchasePriceLastPurchaseRadioButton.TabIndex = 0
		Me.PurchasePriceLastPurchaseRadioButton.Text = "Purchase Terakhir Berdasarkan Supplier"
		Me.PurchasePriceLastPurchaseRadioButton.UseVisualStyleBackColor = True
		'
		'PurchasePriceByMarginRadioButton
		'
		Me.PurchasePriceByMarginRadioButton.AutoSize = True
		Me.PurchasePriceByMarginRadioButton.Location = New System.Drawing.Point(18, 43)
		Me.PurchasePriceByMarginRadioButton.Name = "PurchasePriceByMarginRadioButton"
		Me.PurchasePriceByMarginRadioButton.Size = New System.Drawing.Size(72, 17)
		Me.PurchasePriceByMarginRadioButton.TabIndex = 0
		Me.PurchasePriceByMarginRadioButton.Text = "By Margin"
		Me.PurchasePriceByMarginRadioButton.UseVisualStyleBackColor = True
		'
		'PurchaseNoneRadioButton
		'
		Me.PurchaseNoneRadioButton.AutoSize = True
		Me.PurchaseNoneRadioButton.Location = New System.Drawing.Point(17, 89)
		Me.PurchaseNoneRadioButton.Name = "PurchaseNoneRadioButton"
		Me.PurchaseNoneRadioButton.Size = New System.Drawing.Size(50, 17)
		Me.PurchaseNoneRadioButton.TabIndex = 0
		Me.PurchaseNoneRadioButton.Text = "None"
		Me.PurchaseNoneRadioButton.UseVisualStyleBackColor = True
		'
		'PurchasePriceFixPriceRadioButton
		'
		Me.PurchasePriceFixPriceRadioButton.AutoSize = True
		Me.PurchasePriceFixPriceRadioButton.Checked = True
		Me.PurchasePriceFixPriceRadioButton.Location = New System.Drawing.Point(18, 20)
		Me.PurchasePriceFixPriceRadioButton.Name = "PurchasePriceFixPriceRadioButton"
		Me.PurchasePriceFixPriceRadioButton.Size = New System.Drawing.Size(111, 17)
		Me.PurchasePriceFixPriceRadioButton.TabIndex = 0
		Me.PurchasePriceFixPriceRadioButton.TabStop = True
		Me.PurchasePriceFixPriceRadioButton.Text = "Purchase Terakhir"
		Me.PurchasePriceFixPriceRadioButton.UseVisualStyleBackColor = True
		'
		'LossMarginMultiTypeTextBox
		'
		Me.LossMarginMultiTypeTextBox.AcceptButton = Nothing
		Me.LossMarginMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LossMarginMultiTypeTextBox.CancelButton = Nothing
		Me.LossMarginMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
		Me.LossMarginMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
		Me.LossMarginMultiTypeTextBox.CueText = ""
		Me.LossMarginMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.LossMarginMultiTypeTextBox.DefaultValue = ""
		Me.LossMarginMultiTypeTextBox.Enabled = False
		Me.LossMarginMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LossMarginMultiTypeTextBox.FormatOnLostFocus = True
		Me.LossMarginMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
		Me.LossMarginMultiTypeTextBox.Location = New System.Drawing.Point(228, 42)
		Me.LossMarginMultiTypeTextBox.MessageBoxTitle = ""
		Me.LossMarginMultiTypeTextBox.MustFill = True
		Me.LossMarginMultiTypeTextBox.Name = "LossMarginMultiTypeTextBox"
		Me.LossMarginMultiTypeTextBox.Reformat = True
		Me.LossMarginMultiTypeTextBox.ShowErrorProvider = False
		Me.LossMarginMultiTypeTextBox.Size = New System.Drawing.Size(120, 21)
		Me.LossMarginMultiTypeTextBox.TabIndex = 3
		Me.LossMarginMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.LossMarginMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PercentageField
		'
		'SalesPriceTypeGroupBox
		'
		Me.SalesPriceTypeGroupBox.Controls.Add(Me.Label46)
		Me.SalesPriceTypeGroupBox.Controls.Add(Me.SalesPriceByDateRadioButton)
		Me.SalesPriceTypeGroupBox.Controls.Add(Me.SalesPriceLastSalesRadioButton)
		Me.SalesPriceTypeGroupBox.Controls.Add(Me.SalesPriceByMarginRadioButton)
		Me.SalesPriceTypeGroupBox.Controls.Add(Me.SalesNoneRadioButton)
		Me.SalesPriceTypeGroupBox.Controls.Add(Me.SalesPriceFixPriceRadioButton)
		Me.SalesPriceTypeGroupBox.Controls.Add(Me.ProfitMarginMultiTypeTextBox)
		Me.SalesPriceTypeGroupBox.Location = New System.Drawing.Point(499, 123)
		Me.SalesPriceTypeGroupBox.Name = "SalesPriceTypeGroupBox"
		Me.SalesPriceTypeGroupBox.Size = New System.Drawing.Size(365, 131)
		Me.SalesPriceTypeGroupBox.TabIndex = 169
		Me.SalesPriceTypeGroupBox.TabStop = False
		Me.SalesPriceTypeGroupBox.Text = "Sales Price Type"
		'
		'Label46
		'
		Me.Label46.AutoSize = True
		Me.Label46.Location = New System.Drawing.Point(154, 45)
		Me.Label46.Name = "Label46"
		Me.Label46.Size = New System.Drawing.Size(68, 13)
		Me.Label46.TabIndex = 4
		Me.Label46.Text = "Profit Margin"
		'
		'SalesPriceByDateRadioButton
		'
		Me.SalesPriceByDateRadioButton.AutoSize = True
		Me.SalesPriceByDateRadioButton.Location = New System.Drawing.Point(17, 89)
		Me.SalesPriceByDateRadioButton.Name = "SalesPriceByDateRadioButton"
		Me.SalesPriceByDateRadioButton.Size = New System.Drawing.Size(63, 17)
		Me.SalesPriceByDateRadioButton.TabIndex = 0
		Me.SalesPriceByDateRadioButton.Text = "By Date"
		Me.SalesPriceByDateRadioButton.UseVisualStyleBackColor = True
		'
		'SalesPriceLastSalesRadioButton
		'
		Me.SalesPriceLastSalesRadioButton.AutoSize = True
		Me.SalesPriceLastSalesRadioButton.Location = New System.Drawing.Point(17, 66)
		Me.SalesPriceLastSalesRadioButton.Name = "SalesPriceLastSalesRadioButton"
		Me.SalesPriceLastSalesRadioButton.Size = New System.Drawing.Size(92, 17)
		Me.SalesPriceLastSalesRadioButton.TabIndex = 0
		Me.SalesPriceLastSalesRadioButton.Text = "Sales Terakhir"
		Me.SalesPriceLastSalesRadioButton.UseVisualStyleBackColor = True
		'
		'SalesPriceByMarginRadioButton
		'
		Me.SalesPriceByMarginRadioButton.AutoSize = True
		Me.SalesPriceByMarginRadioButton.Location = New System.Drawing.Point(18, 43)
		Me.SalesPriceByMarginRadioButton.Name = "SalesPriceByMarginRadioButton"
		Me.SalesPriceByMarginRadioButton.Size = New System.Drawing.Size(72, 17)
		Me.SalesPriceByMarginRadioButton.TabIndex = 0
		Me.SalesPriceByMarginRadioButton.Text = "By Margin"
		Me.SalesPriceByMarginRadioButton.UseVisualStyleBackColor = True
		'
		'SalesNoneRadioButton
		'
		Me.SalesNoneRadioButton.AutoSize = True
		Me.SalesNoneRadioButton.Location = New System.Drawing.Point(17, 108)
		Me.SalesNoneRadioButton.Name = "SalesNoneRadioButton"
		Me.SalesNoneRadioButton.Size = New System.Drawing.Size(50, 17)
		Me.SalesNoneRadioButton.TabIndex = 0
		Me.SalesNoneRadioButton.Text = "None"
		Me.SalesNoneRadioButton.UseVisualStyleBackColor = True
		'
		'SalesPriceFixPriceRadioButton
		'
		Me.SalesPriceFixPriceRadioButton.AutoSize = True
		Me.SalesPriceFixPriceRadioButton.Checked = True
		Me.SalesPriceFixPriceRadioButton.Location = New System.Drawing.Point(18, 20)
		Me.SalesPriceFixPriceRadioButton.Name = "SalesPriceFixPriceRadioButton"
		Me.SalesPriceFixPriceRadioButton.Size = New System.Drawing.Size(71, 17)
		Me.SalesPriceFixPriceRadioButton.TabIndex = 0
		Me.SalesPriceFixPriceRadioButton.TabStop = True
		Me.SalesPriceFixPriceRadioButton.Text = "Harga Fix"
		Me.SalesPriceFixPriceRadioButton.UseVisualStyleBackColor = True
		'
		'ProfitMarginMultiTypeTextBox
		'
		Me.ProfitMarginMultiTypeTextBox.AcceptButton = Nothing
		Me.ProfitMarginMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ProfitMarginMultiTypeTextBox.CancelButton = Nothing
		Me.ProfitMarginMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
		Me.ProfitMarginMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
		Me.ProfitMarginMultiTypeTextBox.CueText = ""
		Me.ProfitMarginMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ProfitMarginMultiTypeTextBox.DefaultValue = ""
		Me.ProfitMarginMultiTypeTextBox.Enabled = False
		Me.ProfitMarginMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ProfitMarginMultiTypeTextBox.FormatOnLostFocus = True
		Me.ProfitMarginMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
		Me.ProfitMarginMultiTypeTextBox.Location = New System.Drawing.Point(228, 42)
		Me.ProfitMarginMultiTypeTextBox.MessageBoxTitle = ""
		Me.ProfitMarginMultiTypeTextBox.MustFill = True
		Me.ProfitMarginMultiTypeTextBox.Name = "ProfitMarginMultiTypeTextBox"
		Me.ProfitMarginMultiTypeTextBox.Reformat = True
		Me.ProfitMarginMultiTypeTextBox.ShowErrorProvider = False
		Me.ProfitMarginMultiTypeTextBox.Size = New System.Drawing.Size(120, 21)
		Me.ProfitMarginMultiTypeTextBox.TabIndex = 3
		Me.ProfitMarginMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ProfitMarginMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PercentageField
		'
		'XtraTabPage3
		'
		Me.XtraTabPage3.Controls.Add(Me.Panel4)
		Me.XtraTabPage3.Name = "XtraTabPage3"
		Me.XtraTabPage3.Size = New System.Drawing.Size(948, 638)
		Me.XtraTabPage3.Text = "Bahasa"
		'
		'Panel4
		'
		Me.Panel4.Controls.Add(Me.LanguageVDataGridView)
		Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel4.Location = New System.Drawing.Point(0, 0)
		Me.Panel4.Name = "Panel4"
		Me.Panel4.Size = New System.Drawing.Size(948, 638)
		Me.Panel4.TabIndex = 0
		'
		'XtraTabPage4
		'
		Me.XtraTabPage4.Controls.Add(Me.Panel5)
		Me.XtraTabPage4.Name = "XtraTabPage4"
		Me.XtraTabPage4.Size = New System.Drawing.Size(948, 638)
		Me.XtraTabPage4.Text = "Akun GL"
		'
		'Panel5
		'
		Me.Panel5.Controls.Add(Me.QtyMinusAccountNoMultiColumnComboBox)
		Me.Panel5.Controls.Add(Me.ProductionAccountMultiColumnComboBox)
		Me.Panel5.Controls.Add(Me.Label48)
		Me.Panel5.Controls.Add(Me.InventoryLabel)
		Me.Panel5.Controls.Add(Me.Label33)
		Me.Panel5.Controls.Add(Me.InventoryAccountNoMultiColumnComboBox)
		Me.Panel5.Controls.Add(Me.UnBilledGoodsAccountMultiColumnComboBox)
		Me.Panel5.Controls.Add(Me.Label22)
		Me.Panel5.Controls.Add(Me.PurchaseReturnAccountMultiColumnComboBox)
		Me.Panel5.Controls.Add(Me.Label23)
		Me.Panel5.Controls.Add(Me.COGSAccountMultiColumnComboBox)
		Me.Panel5.Controls.Add(Me.Label24)
		Me.Panel5.Controls.Add(Me.GoodsInTransitAccountMultiColumnComboBox)
		Me.Panel5.Controls.Add(Me.Label25)
		Me.Panel5.Controls.Add(Me.SalesDiscountAccountMultiColumnComboBox)
		Me.Panel5.Controls.Add(Me.Label26)
		Me.Panel5.Controls.Add(Me.SalesReturnAccountMultiColumnComboBox)
		Me.Panel5.Controls.Add(Me.Label27)
		Me.Panel5.Controls.Add(Me.SalesAccountMultiColumnComboBox)
		Me.Panel5.Controls.Add(Me.Label28)
		Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel5.Location = New System.Drawing.Point(0, 0)
		Me.Panel5.Name = "Panel5"
		Me.Panel5.Size = New System.Drawing.Size(948, 638)
		Me.Panel5.TabIndex = 0
		'
		'QtyMinusAccountNoMultiColumnComboBox
		'
		Me.QtyMinusAccountNoMultiColumnComboBox.AcceptButton = Nothing
		Me.QtyMinusAccountNoMultiColumnComboBox.AllowNotChoose = False
		Me.QtyMinusAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
		Me.QtyMinusAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.QtyMinusAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.QtyMinusAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.QtyMinusAccountNoMultiColumnComboBox.CancelButton = Nothing
		Me.QtyMinusAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
		Me.QtyMinusAccountNoMultiColumnComboBox.CueText = Nothing
		Me.QtyMinusAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
		Me.QtyMinusAccountNoMultiColumnComboBox.FormattingEnabled = True
		Me.QtyMinusAccountNoMultiColumnComboBox.IntegralHeight = False
		Me.QtyMinusAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
		Me.QtyMinusAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(170, 277)
		Me.QtyMinusAccountNoMultiColumnComboBox.MessageBoxTitle = ""
		Me.QtyMinusAccountNoMultiColumnComboBox.Name = "QtyMinusAccountNoMultiColumnComboBox"
		Me.QtyMinusAccountNoMultiColumnComboBox.ShowVerticalGridline = True
		Me.QtyMinusAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
		Me.QtyMinusAccountNoMultiColumnComboBox.TabIndex = 9
		'
		'Label48
		'
		Me.Label48.AutoSize = True
		Me.Label48.BackColor = System.Drawing.Color.Transparent
		Me.Label48.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label48.Location = New System.Drawing.Point(12, 281)
		Me.Label48.Name = "Label48"
		Me.Label48.Size = New System.Drawing.Size(140, 13)
		Me.Label48.TabIndex = 136
		Me.Label48.Text = "Akun Persediaan Terhutang"
		'
		'ProductPhotosXtraTabPage
		'
		Me.ProductPhotosXtraTabPage.Controls.Add(Me.ListView1)
		Me.ProductPhotosXtraTabPage.Name = "ProductPhotosXtraTabPage"
		Me.ProductPhotosXtraTabPage.Size = New System.Drawing.Size(948, 638)
		Me.ProductPhotosXtraTabPage.Text = "Gambar Lainnya"
		'
		'ListView1
		'
		Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
		Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ListView1.LargeImageList = Me.ImageList1
		Me.ListView1.Location = New System.Drawing.Point(0, 0)
		Me.ListView1.Name = "ListView1"
		Me.ListView1.Size = New System.Drawing.Size(948, 638)
		Me.ListView1.TabIndex = 0
		Me.ListView1.UseCompatibleStateImageBehavior = False
		'
		'ContextMenuStrip1
		'
		Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem})
		Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
		Me.ContextMenuStrip1.Size = New System.Drawing.Size(97, 26)
		'
		'AddToolStripMenuItem
		'
		Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
		Me.AddToolStripMenuItem.Size = New System.Drawing.Size(96, 22)
		Me.AddToolStripMenuItem.Text = "Add"
		'
		'ImageList1
		'
		Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
		Me.ImageList1.ImageSize = New System.Drawing.Size(128, 128)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		'
		'KolomLainXtraTabPage
		'
		Me.KolomLainXtraTabPage.Controls.Add(Me.KolomLainPanel)
		Me.KolomLainXtraTabPage.Controls.Add(Me.SetupButton)
		Me.KolomLainXtraTabPage.Name = "KolomLainXtraTabPage"
		Me.KolomLainXtraTabPage.Size = New System.Drawing.Size(948, 638)
		Me.KolomLainXtraTabPage.Text = "Kolom Lain"
		'
		'KolomLainPanel
		'
		Me.KolomLainPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.KolomLainPanel.AutoScroll = True
		Me.KolomLainPanel.Location = New System.Drawing.Point(8, 47)
		Me.KolomLainPanel.Name = "KolomLainPanel"
		Me.KolomLainPanel.Size = New System.Drawing.Size(937, 588)
		Me.KolomLainPanel.TabIndex = 2
		'
		'SetupButton
		'
		Me.SetupButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SetupButton.Location = New System.Drawing.Point(866, 3)
		Me.SetupButton.Name = "SetupButton"
		Me.SetupButton.Size = New System.Drawing.Size(75, 36)
		Me.SetupButton.TabIndex = 1
		Me.SetupButton.Text = "Setup Kolom"
		Me.SetupButton.UseVisualStyleBackColor = True
		'
		'InvalidateDiskonXtraTabPage
		'
		Me.InvalidateDiskonXtraTabPage.Controls.Add(Me.CustomerTypeGridControl)
		Me.InvalidateDiskonXtraTabPage.Name = "InvalidateDiskonXtraTabPage"
		Me.InvalidateDiskonXtraTabPage.Size = New System.Drawing.Size(948, 638)
		Me.InvalidateDiskonXtraTabPage.Text = "Invalidate Diskon"
		'
		'CustomerTypeGridControl
		'
		Me.CustomerTypeGridControl.Dock = System.Windows.Forms.DockStyle.Fill
		Me.CustomerTypeGridControl.Location = New System.Drawing.Point(0, 0)
		Me.CustomerTypeGridControl.MainView = Me.GridView1
		Me.CustomerTypeGridControl.Name = "CustomerTypeGridControl"
		Me.CustomerTypeGridControl.Size = New System.Drawing.Size(948, 638)
		Me.CustomerTypeGridControl.TabIndex = 124
		Me.CustomerTypeGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
		'
		'GridView1
		'
		Me.GridView1.GridControl = Me.CustomerTypeGridControl
		Me.GridView1.Name = "GridView1"
		Me.GridView1.OptionsBehavior.Editable = false
		Me.GridView1.OptionsLayout.Columns.StoreAllOptions = true
		Me.GridView1.OptionsLayout.StoreFormatRules = true
		Me.GridView1.OptionsMenu.ShowConditionalFormattingItem = true
		Me.GridView1.OptionsSelection.MultiSelect = true
		Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
		Me.GridView1.OptionsView.ColumnAutoWidth = false
		Me.GridView1.OptionsView.EnableAppearanceEvenRow = true
		Me.GridView1.OptionsView.EnableAppearanceOddRow = true
		Me.GridView1.OptionsView.ShowFooter = true
		Me.GridView1.OptionsView.ShowGroupPanel = false
		'
		'ProductForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(958, 733)
		Me.Controls.Add(Me.Panel1)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ProductForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Produk"
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox3.ResumeLayout(false)
		Me.GroupBox3.PerformLayout
		Me.GroupBox2.ResumeLayout(false)
		Me.GroupBox2.PerformLayout
		Me.GroupBox1.ResumeLayout(false)
		Me.GroupBox1.PerformLayout
		Me.GroupBox4.ResumeLayout(false)
		Me.GroupBox4.PerformLayout
		CType(Me.LanguageVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel1.ResumeLayout(false)
		CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.XtraTabControl1.ResumeLayout(false)
		Me.XtraTabPage1.ResumeLayout(false)
		Me.Panel2.ResumeLayout(false)
		Me.Panel2.PerformLayout
		Me.KombinasiGroupBox.ResumeLayout(false)
		Me.DimensionGroupBox.ResumeLayout(false)
		Me.DimensionGroupBox.PerformLayout
		Me.XtraTabPage2.ResumeLayout(false)
		Me.Panel3.ResumeLayout(false)
		Me.Panel3.PerformLayout
		Me.PurchasePriceTypeGroupBox.ResumeLayout(false)
		Me.PurchasePriceTypeGroupBox.PerformLayout
		Me.SalesPriceTypeGroupBox.ResumeLayout(false)
		Me.SalesPriceTypeGroupBox.PerformLayout
		Me.XtraTabPage3.ResumeLayout(false)
		Me.Panel4.ResumeLayout(false)
		Me.XtraTabPage4.ResumeLayout(false)
		Me.Panel5.ResumeLayout(false)
		Me.Panel5.PerformLayout
		Me.ProductPhotosXtraTabPage.ResumeLayout(false)
		Me.ContextMenuStrip1.ResumeLayout(false)
		Me.KolomLainXtraTabPage.ResumeLayout(false)
		Me.InvalidateDiskonXtraTabPage.ResumeLayout(false)
		CType(Me.CustomerTypeGridControl, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(false)

End Sub

End Class
