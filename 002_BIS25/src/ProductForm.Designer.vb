Partial Class ProductForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.BufferQtyMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.estimateddayLabel = New System.Windows.Forms.Label()
        Me.EstimateddayMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.MaxticketLabel = New System.Windows.Forms.Label()
        Me.MaxticketMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.POSOrderStatusNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.CaptureButton = New System.Windows.Forms.Button()
        Me.InvPartTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.InvPartTypeLabel = New System.Windows.Forms.Label()
        Me.AddWarehouseButton = New System.Windows.Forms.Button()
        Me.BrowseParentButton = New System.Windows.Forms.Button()
        Me.AddBrandButton = New System.Windows.Forms.Button()
        Me.AddCategoryButton = New System.Windows.Forms.Button()
        Me.IsRecurringCheckBox = New System.Windows.Forms.CheckBox()
        Me.GramLabel = New System.Windows.Forms.Label()
        Me.WeightLabel = New System.Windows.Forms.Label()
        Me.WeightMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ProductParentMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.BrandNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.DefaultUnitMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.MultiTypeTextBox1 = New IxroRel.Control.MultiTypeTextBox()
        Me.MultiTypeTextBox2 = New IxroRel.Control.MultiTypeTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.WarehouseMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.BrowseUnitsButton = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.OBMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.MultiOBButton = New System.Windows.Forms.Button()
        Me.SNButton = New System.Windows.Forms.Button()
        Me.OpeningWarehouseMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.OpeningBalanceDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.OpeningUnitPriceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OpeningQtyMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.OpeningBalanceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BrowseImageButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.UnitPriceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.QtyMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BalanceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ActiveDaysMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.UnitNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.MinimumStockMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SMSIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ProductIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ProductNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BarcodeNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CategoryIDMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.TaxMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.DiscountTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.SalesDiscountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.UseDefaultFormulaCheckBox = New System.Windows.Forms.CheckBox()
        Me.FormulaEditorButton = New System.Windows.Forms.Button()
        Me.FormulaMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.UseFormulaCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SalesCalculationMethod1RadioButton = New System.Windows.Forms.RadioButton()
        Me.SalesCalculationMethod4RadioButton = New System.Windows.Forms.RadioButton()
        Me.SalesCalculationMethod3RadioButton = New System.Windows.Forms.RadioButton()
        Me.SalesCalculationMethod2RadioButton = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.SetKombinasiButton = New System.Windows.Forms.Button()
        Me.VoucherControlRadioButton = New System.Windows.Forms.RadioButton()
        Me.MenitLabel = New System.Windows.Forms.Label()
        Me.KombinasiRadioButton = New System.Windows.Forms.RadioButton()
        Me.DurationMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.MassageRadioButton = New System.Windows.Forms.RadioButton()
        Me.NoControlRadioButton = New System.Windows.Forms.RadioButton()
        Me.SNControlRadioButton = New System.Windows.Forms.RadioButton()
        Me.ExpControlRadioButton = New System.Windows.Forms.RadioButton()
        Me.BrowseSalesPriceButton = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CommissionUnitPriceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PercentageCommissionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SalesPriceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ProductionAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.UnBilledGoodsAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.PurchaseReturnAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.COGSAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.GoodsInTransitAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.SalesDiscountAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.SalesReturnAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.SalesAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.InventoryAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.InventoryLabel = New System.Windows.Forms.Label()
        Me.LanguageVDataGridView = New IxroRel.Control.VDataGridView()
        Me.LanguageNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LanguageNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.KombinasiGroupBox = New System.Windows.Forms.GroupBox()
        Me.KombinasiPanel = New System.Windows.Forms.Panel()
        Me.DimensionGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.HeightMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.WidthMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.LengthMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.OutOfOrderCheckBox = New System.Windows.Forms.CheckBox()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.SalesOrderPriceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PurchasePriceTypeGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.PurchasePriceByDateRadioButton = New System.Windows.Forms.RadioButton()
        Me.PurchasePriceLastPurchaseRadioButton = New System.Windows.Forms.RadioButton()
        Me.PurchasePriceByMarginRadioButton = New System.Windows.Forms.RadioButton()
        Me.PurchaseNoneRadioButton = New System.Windows.Forms.RadioButton()
        Me.PurchasePriceFixPriceRadioButton = New System.Windows.Forms.RadioButton()
        Me.LossMarginMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SalesPriceTypeGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.SalesPriceByDateRadioButton = New System.Windows.Forms.RadioButton()
        Me.SalesPriceLastSalesRadioButton = New System.Windows.Forms.RadioButton()
        Me.SalesPriceByMarginRadioButton = New System.Windows.Forms.RadioButton()
        Me.SalesNoneRadioButton = New System.Windows.Forms.RadioButton()
        Me.SalesPriceFixPriceRadioButton = New System.Windows.Forms.RadioButton()
        Me.ProfitMarginMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.QtyMinusAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.ProductPhotosXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.KolomLainXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.KolomLainPanel = New System.Windows.Forms.Panel()
        Me.SetupButton = New System.Windows.Forms.Button()
        Me.InvalidateDiskonXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.CustomerTypeGridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.LanguageVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.KombinasiGroupBox.SuspendLayout()
        Me.DimensionGroupBox.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PurchasePriceTypeGroupBox.SuspendLayout()
        Me.SalesPriceTypeGroupBox.SuspendLayout()
        Me.XtraTabPage3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.XtraTabPage4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.ProductPhotosXtraTabPage.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.KolomLainXtraTabPage.SuspendLayout()
        Me.InvalidateDiskonXtraTabPage.SuspendLayout()
        CType(Me.CustomerTypeGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(799, 698)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 48
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(880, 698)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 49
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(353, 13)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 258)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Kode Barcode"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Nama Produk"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "No Produk"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 70
        Me.Label7.Text = "Kategori"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(353, 287)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(58, 13)
        Me.Label40.TabIndex = 137
        Me.Label40.Text = "Buffer Qty"
        '
        'BufferQtyMultiTypeTextBox
        '
        Me.BufferQtyMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.BufferQtyMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.BufferQtyMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.BufferQtyMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BufferQtyMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BufferQtyMultiTypeTextBox.CueText = ""
        Me.BufferQtyMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BufferQtyMultiTypeTextBox.DefaultValue = ""
        Me.BufferQtyMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.BufferQtyMultiTypeTextBox.FormatOnLostFocus = True
        Me.BufferQtyMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BufferQtyMultiTypeTextBox.Location = New System.Drawing.Point(428, 284)
        Me.BufferQtyMultiTypeTextBox.MessageBoxTitle = ""
        Me.BufferQtyMultiTypeTextBox.MustFill = True
        Me.BufferQtyMultiTypeTextBox.Name = "BufferQtyMultiTypeTextBox"
        Me.BufferQtyMultiTypeTextBox.Reformat = True
        Me.BufferQtyMultiTypeTextBox.ShowErrorProvider = False
        Me.BufferQtyMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.BufferQtyMultiTypeTextBox.TabIndex = 19
        Me.BufferQtyMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Type
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(718, 698)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 47
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'estimateddayLabel
        '
        Me.estimateddayLabel.AutoSize = True
        Me.estimateddayLabel.BackColor = System.Drawing.Color.Transparent
        Me.estimateddayLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.estimateddayLabel.Location = New System.Drawing.Point(7, 117)
        Me.estimateddayLabel.Name = "estimateddayLabel"
        Me.estimateddayLabel.Size = New System.Drawing.Size(76, 13)
        Me.estimateddayLabel.TabIndex = 135
        Me.estimateddayLabel.Text = "Estimated Day"
        '
        'EstimateddayMultiTypeTextBox
        '
        Me.EstimateddayMultiTypeTextBox.AcceptButton = Nothing
        Me.EstimateddayMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.EstimateddayMultiTypeTextBox.CancelButton = Nothing
        Me.EstimateddayMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.EstimateddayMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.EstimateddayMultiTypeTextBox.CueText = ""
        Me.EstimateddayMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EstimateddayMultiTypeTextBox.DefaultValue = ""
        Me.EstimateddayMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EstimateddayMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.EstimateddayMultiTypeTextBox.Location = New System.Drawing.Point(142, 114)
        Me.EstimateddayMultiTypeTextBox.MessageBoxTitle = ""
        Me.EstimateddayMultiTypeTextBox.MustFill = False
        Me.EstimateddayMultiTypeTextBox.Name = "EstimateddayMultiTypeTextBox"
        Me.EstimateddayMultiTypeTextBox.Reformat = True
        Me.EstimateddayMultiTypeTextBox.Size = New System.Drawing.Size(77, 21)
        Me.EstimateddayMultiTypeTextBox.TabIndex = 7
        Me.EstimateddayMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EstimateddayMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.UnitPrice
        '
        'MaxticketLabel
        '
        Me.MaxticketLabel.AutoSize = True
        Me.MaxticketLabel.BackColor = System.Drawing.Color.Transparent
        Me.MaxticketLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxticketLabel.Location = New System.Drawing.Point(256, 117)
        Me.MaxticketLabel.Name = "MaxticketLabel"
        Me.MaxticketLabel.Size = New System.Drawing.Size(58, 13)
        Me.MaxticketLabel.TabIndex = 133
        Me.MaxticketLabel.Text = "Max Ticket"
        Me.MaxticketLabel.Visible = False
        '
        'MaxticketMultiTypeTextBox
        '
        Me.MaxticketMultiTypeTextBox.AcceptButton = Nothing
        Me.MaxticketMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.MaxticketMultiTypeTextBox.CancelButton = Nothing
        Me.MaxticketMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MaxticketMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MaxticketMultiTypeTextBox.CueText = ""
        Me.MaxticketMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MaxticketMultiTypeTextBox.DefaultValue = ""
        Me.MaxticketMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MaxticketMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MaxticketMultiTypeTextBox.Location = New System.Drawing.Point(320, 114)
        Me.MaxticketMultiTypeTextBox.MessageBoxTitle = ""
        Me.MaxticketMultiTypeTextBox.MustFill = False
        Me.MaxticketMultiTypeTextBox.Name = "MaxticketMultiTypeTextBox"
        Me.MaxticketMultiTypeTextBox.Reformat = True
        Me.MaxticketMultiTypeTextBox.Size = New System.Drawing.Size(77, 21)
        Me.MaxticketMultiTypeTextBox.TabIndex = 8
        Me.MaxticketMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaxticketMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.UnitPrice
        Me.MaxticketMultiTypeTextBox.Visible = False
        '
        'POSOrderStatusNoMultiColumnComboBox
        '
        Me.POSOrderStatusNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.POSOrderStatusNoMultiColumnComboBox.AllowNotChoose = False
        Me.POSOrderStatusNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.POSOrderStatusNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.POSOrderStatusNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.POSOrderStatusNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.POSOrderStatusNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.POSOrderStatusNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.POSOrderStatusNoMultiColumnComboBox.CueText = Nothing
        Me.POSOrderStatusNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.POSOrderStatusNoMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.POSOrderStatusNoMultiColumnComboBox.FormattingEnabled = True
        Me.POSOrderStatusNoMultiColumnComboBox.IntegralHeight = False
        Me.POSOrderStatusNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.POSOrderStatusNoMultiColumnComboBox.Location = New System.Drawing.Point(142, 398)
        Me.POSOrderStatusNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.POSOrderStatusNoMultiColumnComboBox.Name = "POSOrderStatusNoMultiColumnComboBox"
        Me.POSOrderStatusNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.POSOrderStatusNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.POSOrderStatusNoMultiColumnComboBox.TabIndex = 26
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(7, 401)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(92, 13)
        Me.Label36.TabIndex = 129
        Me.Label36.Text = "Status Order POS"
        '
        'CaptureButton
        '
        Me.CaptureButton.Location = New System.Drawing.Point(519, 229)
        Me.CaptureButton.Name = "CaptureButton"
        Me.CaptureButton.Size = New System.Drawing.Size(58, 23)
        Me.CaptureButton.TabIndex = 28
        Me.CaptureButton.Text = "Capture"
        Me.CaptureButton.UseVisualStyleBackColor = True
        '
        'InvPartTypeMultiColumnComboBox
        '
        Me.InvPartTypeMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.InvPartTypeMultiColumnComboBox.AllowNotChoose = False
        Me.InvPartTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.InvPartTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.InvPartTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.InvPartTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.InvPartTypeMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.InvPartTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.InvPartTypeMultiColumnComboBox.CueText = Nothing
        Me.InvPartTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.InvPartTypeMultiColumnComboBox.FormattingEnabled = True
        Me.InvPartTypeMultiColumnComboBox.IntegralHeight = False
        Me.InvPartTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.InvPartTypeMultiColumnComboBox.Location = New System.Drawing.Point(141, 225)
        Me.InvPartTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.InvPartTypeMultiColumnComboBox.Name = "InvPartTypeMultiColumnComboBox"
        Me.InvPartTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.InvPartTypeMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.InvPartTypeMultiColumnComboBox.TabIndex = 15
        '
        'InvPartTypeLabel
        '
        Me.InvPartTypeLabel.AutoSize = True
        Me.InvPartTypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.InvPartTypeLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvPartTypeLabel.Location = New System.Drawing.Point(7, 228)
        Me.InvPartTypeLabel.Name = "InvPartTypeLabel"
        Me.InvPartTypeLabel.Size = New System.Drawing.Size(77, 13)
        Me.InvPartTypeLabel.TabIndex = 127
        Me.InvPartTypeLabel.Text = "Inv. Part Type"
        '
        'AddWarehouseButton
        '
        Me.AddWarehouseButton.Location = New System.Drawing.Point(353, 196)
        Me.AddWarehouseButton.Name = "AddWarehouseButton"
        Me.AddWarehouseButton.Size = New System.Drawing.Size(34, 23)
        Me.AddWarehouseButton.TabIndex = 14
        Me.AddWarehouseButton.Text = "+"
        Me.AddWarehouseButton.UseVisualStyleBackColor = True
        '
        'BrowseParentButton
        '
        Me.BrowseParentButton.Location = New System.Drawing.Point(353, 139)
        Me.BrowseParentButton.Name = "BrowseParentButton"
        Me.BrowseParentButton.Size = New System.Drawing.Size(34, 23)
        Me.BrowseParentButton.TabIndex = 10
        Me.BrowseParentButton.Text = "..."
        Me.BrowseParentButton.UseVisualStyleBackColor = True
        '
        'AddBrandButton
        '
        Me.AddBrandButton.Location = New System.Drawing.Point(353, 168)
        Me.AddBrandButton.Name = "AddBrandButton"
        Me.AddBrandButton.Size = New System.Drawing.Size(34, 23)
        Me.AddBrandButton.TabIndex = 12
        Me.AddBrandButton.Text = "+"
        Me.AddBrandButton.UseVisualStyleBackColor = True
        '
        'AddCategoryButton
        '
        Me.AddCategoryButton.Location = New System.Drawing.Point(353, 60)
        Me.AddCategoryButton.Name = "AddCategoryButton"
        Me.AddCategoryButton.Size = New System.Drawing.Size(34, 23)
        Me.AddCategoryButton.TabIndex = 5
        Me.AddCategoryButton.Text = "+"
        Me.AddCategoryButton.UseVisualStyleBackColor = True
        '
        'IsRecurringCheckBox
        '
        Me.IsRecurringCheckBox.AutoSize = True
        Me.IsRecurringCheckBox.Location = New System.Drawing.Point(353, 39)
        Me.IsRecurringCheckBox.Name = "IsRecurringCheckBox"
        Me.IsRecurringCheckBox.Size = New System.Drawing.Size(72, 17)
        Me.IsRecurringCheckBox.TabIndex = 3
        Me.IsRecurringCheckBox.Text = "Recurring"
        Me.IsRecurringCheckBox.UseVisualStyleBackColor = True
        '
        'GramLabel
        '
        Me.GramLabel.AutoSize = True
        Me.GramLabel.BackColor = System.Drawing.Color.Transparent
        Me.GramLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GramLabel.Location = New System.Drawing.Point(488, 318)
        Me.GramLabel.Name = "GramLabel"
        Me.GramLabel.Size = New System.Drawing.Size(32, 13)
        Me.GramLabel.TabIndex = 121
        Me.GramLabel.Text = "Gram"
        '
        'WeightLabel
        '
        Me.WeightLabel.AutoSize = True
        Me.WeightLabel.BackColor = System.Drawing.Color.Transparent
        Me.WeightLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WeightLabel.Location = New System.Drawing.Point(344, 318)
        Me.WeightLabel.Name = "WeightLabel"
        Me.WeightLabel.Size = New System.Drawing.Size(33, 13)
        Me.WeightLabel.TabIndex = 120
        Me.WeightLabel.Text = "Berat"
        '
        'WeightMultiTypeTextBox
        '
        Me.WeightMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.WeightMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.WeightMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.WeightMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.WeightMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.WeightMultiTypeTextBox.CueText = ""
        Me.WeightMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.WeightMultiTypeTextBox.DefaultValue = ""
        Me.WeightMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.WeightMultiTypeTextBox.FormatOnLostFocus = True
        Me.WeightMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.WeightMultiTypeTextBox.Location = New System.Drawing.Point(383, 315)
        Me.WeightMultiTypeTextBox.MessageBoxTitle = ""
        Me.WeightMultiTypeTextBox.MustFill = True
        Me.WeightMultiTypeTextBox.Name = "WeightMultiTypeTextBox"
        Me.WeightMultiTypeTextBox.Reformat = True
        Me.WeightMultiTypeTextBox.ShowErrorProvider = False
        Me.WeightMultiTypeTextBox.Size = New System.Drawing.Size(101, 21)
        Me.WeightMultiTypeTextBox.TabIndex = 23
        Me.WeightMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.WeightMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Type
        '
        'ProductParentMultiColumnComboBox
        '
        Me.ProductParentMultiColumnComboBox.AcceptButton = Nothing
        Me.ProductParentMultiColumnComboBox.AllowNotChoose = False
        Me.ProductParentMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductParentMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductParentMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductParentMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ProductParentMultiColumnComboBox.CancelButton = Nothing
        Me.ProductParentMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductParentMultiColumnComboBox.CueText = Nothing
        Me.ProductParentMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductParentMultiColumnComboBox.FormattingEnabled = True
        Me.ProductParentMultiColumnComboBox.IntegralHeight = False
        Me.ProductParentMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductParentMultiColumnComboBox.Location = New System.Drawing.Point(141, 141)
        Me.ProductParentMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductParentMultiColumnComboBox.Name = "ProductParentMultiColumnComboBox"
        Me.ProductParentMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductParentMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.ProductParentMultiColumnComboBox.TabIndex = 9
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(7, 144)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(47, 13)
        Me.Label41.TabIndex = 118
        Me.Label41.Text = "Sub Dari"
        '
        'BrandNoMultiColumnComboBox
        '
        Me.BrandNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.BrandNoMultiColumnComboBox.AllowNotChoose = False
        Me.BrandNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BrandNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BrandNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BrandNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.BrandNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.BrandNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BrandNoMultiColumnComboBox.CueText = Nothing
        Me.BrandNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BrandNoMultiColumnComboBox.FormattingEnabled = True
        Me.BrandNoMultiColumnComboBox.IntegralHeight = False
        Me.BrandNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BrandNoMultiColumnComboBox.Location = New System.Drawing.Point(140, 169)
        Me.BrandNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.BrandNoMultiColumnComboBox.Name = "BrandNoMultiColumnComboBox"
        Me.BrandNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.BrandNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.BrandNoMultiColumnComboBox.TabIndex = 11
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(7, 172)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(35, 13)
        Me.Label32.TabIndex = 118
        Me.Label32.Text = "Brand"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(224, 318)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(42, 13)
        Me.Label31.TabIndex = 116
        Me.Label31.Text = "Default"
        '
        'DefaultUnitMultiTypeTextBox
        '
        Me.DefaultUnitMultiTypeTextBox.AcceptButton = Nothing
        Me.DefaultUnitMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DefaultUnitMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DefaultUnitMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DefaultUnitMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DefaultUnitMultiTypeTextBox.CueText = ""
        Me.DefaultUnitMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DefaultUnitMultiTypeTextBox.DefaultValue = ""
        Me.DefaultUnitMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DefaultUnitMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DefaultUnitMultiTypeTextBox.Location = New System.Drawing.Point(272, 315)
        Me.DefaultUnitMultiTypeTextBox.MaxLength = 3
        Me.DefaultUnitMultiTypeTextBox.MessageBoxTitle = ""
        Me.DefaultUnitMultiTypeTextBox.MustFill = False
        Me.DefaultUnitMultiTypeTextBox.Name = "DefaultUnitMultiTypeTextBox"
        Me.DefaultUnitMultiTypeTextBox.Reformat = True
        Me.DefaultUnitMultiTypeTextBox.Size = New System.Drawing.Size(42, 21)
        Me.DefaultUnitMultiTypeTextBox.TabIndex = 22
        Me.DefaultUnitMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Unknown
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(7, 372)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 13)
        Me.Label29.TabIndex = 114
        Me.Label29.Text = "Penjualan Terakhir"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(7, 345)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(97, 13)
        Me.Label30.TabIndex = 113
        Me.Label30.Text = "Pembelian Terakhir"
        '
        'MultiTypeTextBox1
        '
        Me.MultiTypeTextBox1.AcceptButton = Me.NextButton
        Me.MultiTypeTextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.MultiTypeTextBox1.CancelButton = Me.CloseButton
        Me.MultiTypeTextBox1.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MultiTypeTextBox1.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MultiTypeTextBox1.CueText = ""
        Me.MultiTypeTextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MultiTypeTextBox1.DefaultValue = ""
        Me.MultiTypeTextBox1.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MultiTypeTextBox1.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MultiTypeTextBox1.Location = New System.Drawing.Point(142, 369)
        Me.MultiTypeTextBox1.MaxLength = 20
        Me.MultiTypeTextBox1.MessageBoxTitle = ""
        Me.MultiTypeTextBox1.MustFill = False
        Me.MultiTypeTextBox1.Name = "MultiTypeTextBox1"
        Me.MultiTypeTextBox1.ReadOnly = True
        Me.MultiTypeTextBox1.Reformat = True
        Me.MultiTypeTextBox1.Size = New System.Drawing.Size(206, 21)
        Me.MultiTypeTextBox1.TabIndex = 25
        Me.MultiTypeTextBox1.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Unknown
        '
        'MultiTypeTextBox2
        '
        Me.MultiTypeTextBox2.AcceptButton = Me.NextButton
        Me.MultiTypeTextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.MultiTypeTextBox2.CancelButton = Me.CloseButton
        Me.MultiTypeTextBox2.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MultiTypeTextBox2.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MultiTypeTextBox2.CueText = ""
        Me.MultiTypeTextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MultiTypeTextBox2.DefaultValue = ""
        Me.MultiTypeTextBox2.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MultiTypeTextBox2.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MultiTypeTextBox2.Location = New System.Drawing.Point(141, 342)
        Me.MultiTypeTextBox2.MaxLength = 50
        Me.MultiTypeTextBox2.MessageBoxTitle = ""
        Me.MultiTypeTextBox2.MustFill = False
        Me.MultiTypeTextBox2.Name = "MultiTypeTextBox2"
        Me.MultiTypeTextBox2.ReadOnly = True
        Me.MultiTypeTextBox2.Reformat = True
        Me.MultiTypeTextBox2.Size = New System.Drawing.Size(206, 21)
        Me.MultiTypeTextBox2.TabIndex = 24
        Me.MultiTypeTextBox2.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Unknown
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(488, 33)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 110
        Me.Label21.Text = "Photo"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(484, 52)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(199, 174)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'WarehouseMultiColumnComboBox
        '
        Me.WarehouseMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.WarehouseMultiColumnComboBox.AllowNotChoose = False
        Me.WarehouseMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.WarehouseMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.WarehouseMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.WarehouseMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WarehouseMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.WarehouseMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.WarehouseMultiColumnComboBox.CueText = Nothing
        Me.WarehouseMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.WarehouseMultiColumnComboBox.FormattingEnabled = True
        Me.WarehouseMultiColumnComboBox.IntegralHeight = False
        Me.WarehouseMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.WarehouseMultiColumnComboBox.Location = New System.Drawing.Point(141, 198)
        Me.WarehouseMultiColumnComboBox.MessageBoxTitle = ""
        Me.WarehouseMultiColumnComboBox.Name = "WarehouseMultiColumnComboBox"
        Me.WarehouseMultiColumnComboBox.ShowVerticalGridline = True
        Me.WarehouseMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.WarehouseMultiColumnComboBox.TabIndex = 13
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(7, 201)
        Me.Label20.Name = "Label20"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
