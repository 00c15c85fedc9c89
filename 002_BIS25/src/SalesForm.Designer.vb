Partial Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImportExcelButton = New System.Windows.Forms.Button()
        Me.ScanIMEIInfoLabel = New System.Windows.Forms.Label()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ValidateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.RefMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AddCustomerButton = New System.Windows.Forms.Button()
        Me.AddDPButton = New System.Windows.Forms.Button()
        Me.CustomerNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.IsUpdateQtyShippedCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.BarcodeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.RecurringValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.FreightMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.FreightMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.SalesmanMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.SalesDiscountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.RealizeAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductDetailColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SalesHistoryColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseHistoryColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseOrderNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseOrderDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RINoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RIDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.QtyReturnColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyShippedColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PriceColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.WeightColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.LengthColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.WidthColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.HeightColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.DiscountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsTaxableColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TaxValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubTotalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WarehouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SerialNumberColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.IDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TherapystNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.HariColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MaxTicketColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecurringValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPVDataGridView = New IxroRel.Control.VDataGridView()
        Me.DPNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPAmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPLeftColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPUsedColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.StartCheckBox = New System.Windows.Forms.CheckBox()
        Me.BuatCicilanButton = New System.Windows.Forms.Button()
        Me.JumlahCicilanMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CicilanVDataGridView = New IxroRel.Control.VDataGridView()
        Me.NoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DueDateColumn = New IxroRel.Control.VDataGridViewDateTimePickerColumn()
        Me.AmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.MustPayColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.BrowsePOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowseRIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowseDPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.InvoiceNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.GrandTotalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TaxValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PPNLabel = New System.Windows.Forms.Label()
        Me.DiscountValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DiscountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SubTotalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.IsTaxableCheckBox = New System.Windows.Forms.CheckBox()
        Me.ARAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FOBMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ShipDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ShipViaMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TermsMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RateMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CurrencyMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CustomerMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PurchaseDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SalesNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Ref2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Ref1MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.FakturPajakDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.NoFakturPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.KodeFakturPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.BrowseCustomerDetailButton = New System.Windows.Forms.Button()
        Me.PaidButton = New System.Windows.Forms.Button()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewDOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewFakturPajakToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFakturPajakToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowItemDetailTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TampilkanBeratToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TampilkanDimensiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TampilkanBeratDanDimensiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DPVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CicilanVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.XtraTabPage3.SuspendLayout()
        Me.XtraTabPage5.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(861, 701)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 45
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(942, 701)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 46
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No Penjualan"
        '
        'ImportExcelButton
        '
        Me.ImportExcelButton.Location = New System.Drawing.Point(314, 118)
        Me.ImportExcelButton.Name = "ImportExcelButton"
        Me.ImportExcelButton.Size = New System.Drawing.Size(125, 23)
        Me.ImportExcelButton.TabIndex = 16
        Me.ImportExcelButton.Text = "Get From Clipboard"
        Me.ImportExcelButton.UseVisualStyleBackColor = True
        '
        'ScanIMEIInfoLabel
        '
        Me.ScanIMEIInfoLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ScanIMEIInfoLabel.BackColor = System.Drawing.Color.Transparent
        Me.ScanIMEIInfoLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanIMEIInfoLabel.Location = New System.Drawing.Point(381, 109)
        Me.ScanIMEIInfoLabel.Name = "ScanIMEIInfoLabel"
        Me.ScanIMEIInfoLabel.Size = New System.Drawing.Size(211, 73)
        Me.ScanIMEIInfoLabel.TabIndex = 191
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(445, 545)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(182, 58)
        Me.DescriptionMultiTypeTextBox.TabIndex = 34
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ValidateCheckBox
        '
        Me.ValidateCheckBox.AutoSize = True
        Me.ValidateCheckBox.Location = New System.Drawing.Point(404, 12)
        Me.ValidateCheckBox.Name = "ValidateCheckBox"
        Me.ValidateCheckBox.Size = New System.Drawing.Size(81, 17)
        Me.ValidateCheckBox.TabIndex = 2
        Me.ValidateCheckBox.Text = "Sudah Valid"
        Me.ValidateCheckBox.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(616, 148)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 13)
        Me.Label27.TabIndex = 190
        Me.Label27.Text = "Ref"
        '
        'RefMultiTypeTextBox
        '
        Me.RefMultiTypeTextBox.AcceptButton = Nothing
        Me.RefMultiTypeTextBox.AllowTextEmpty = False
        Me.RefMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RefMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RefMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.RefMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RefMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.RefMultiTypeTextBox.CueText = ""
        Me.RefMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RefMultiTypeTextBox.DefaultValue = ""
        Me.RefMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RefMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RefMultiTypeTextBox.Location = New System.Drawing.Point(700, 145)
        Me.RefMultiTypeTextBox.MaxLength = 100
        Me.RefMultiTypeTextBox.MessageBoxTitle = ""
        Me.RefMultiTypeTextBox.MustFill = False
        Me.RefMultiTypeTextBox.Name = "RefMultiTypeTextBox"
        Me.RefMultiTypeTextBox.Reformat = True
        Me.RefMultiTypeTextBox.ShowErrorProvider = False
        Me.RefMultiTypeTextBox.Size = New System.Drawing.Size(293, 21)
        Me.RefMultiTypeTextBox.TabIndex = 23
        Me.RefMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'AddCustomerButton
        '
        Me.AddCustomerButton.Location = New System.Drawing.Point(288, 35)
        Me.AddCustomerButton.Name = "AddCustomerButton"
        Me.AddCustomerButton.Size = New System.Drawing.Size(29, 23)
        Me.AddCustomerButton.TabIndex = 5
        Me.AddCustomerButton.Text = "+"
        Me.AddCustomerButton.UseVisualStyleBackColor = True
        '
        'AddDPButton
        '
        Me.AddDPButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddDPButton.Location = New System.Drawing.Point(288, 445)
        Me.AddDPButton.Name = "AddDPButton"
        Me.AddDPButton.Size = New System.Drawing.Size(29, 23)
        Me.AddDPButton.TabIndex = 26
        Me.AddDPButton.Text = "+"
        Me.AddDPButton.UseVisualStyleBackColor = True
        '
        'CustomerNameMultiTypeTextBox
        '
        Me.CustomerNameMultiTypeTextBox.AcceptButton = Nothing
        Me.CustomerNameMultiTypeTextBox.AllowTextEmpty = False
        Me.CustomerNameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CustomerNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CustomerNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CustomerNameMultiTypeTextBox.CueText = ""
        Me.CustomerNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomerNameMultiTypeTextBox.DefaultValue = ""
        Me.CustomerNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomerNameMultiTypeTextBox.Location = New System.Drawing.Point(296, 65)
        Me.CustomerNameMultiTypeTextBox.MaxLength = 100
        Me.CustomerNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomerNameMultiTypeTextBox.MustFill = False
        Me.CustomerNameMultiTypeTextBox.Name = "CustomerNameMultiTypeTextBox"
        Me.CustomerNameMultiTypeTextBox.Reformat = True
        Me.CustomerNameMultiTypeTextBox.ShowErrorProvider = False
        Me.CustomerNameMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.CustomerNameMultiTypeTextBox.TabIndex = 9
        Me.CustomerNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(261, 68)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 13)
        Me.Label26.TabIndex = 180
        Me.Label26.Text = "Alias"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(353, 462)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(274, 76)
        Me.DescriptionLabel.TabIndex = 179
        '
        'IsUpdateQtyShippedCheckBox
        '
        Me.IsUpdateQtyShippedCheckBox.AutoSize = True
        Me.IsUpdateQtyShippedCheckBox.Checked = True
        Me.IsUpdateQtyShippedCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IsUpdateQtyShippedCheckBox.Location = New System.Drawing.Point(256, 94)
        Me.IsUpdateQtyShippedCheckBox.Name = "IsUpdateQtyShippedCheckBox"
        Me.IsUpdateQtyShippedCheckBox.Size = New System.Drawing.Size(145, 17)
        Me.IsUpdateQtyShippedCheckBox.TabIndex = 7
        Me.IsUpdateQtyShippedCheckBox.Text = "Barang Langsung Diambil"
        Me.IsUpdateQtyShippedCheckBox.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(6, 123)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 177
        Me.Label25.Text = "Barcode"
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(278, 118)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(29, 23)
        Me.AddButton.TabIndex = 13
        Me.AddButton.Text = "+"
        Me.AddButton.UseVisualStyleBackColor = True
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
        Me.BarcodeMultiTypeTextBox.Location = New System.Drawing.Point(82, 120)
        Me.BarcodeMultiTypeTextBox.MaxLength = 100
        Me.BarcodeMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeMultiTypeTextBox.MustFill = False
        Me.BarcodeMultiTypeTextBox.Name = "BarcodeMultiTypeTextBox"
        Me.BarcodeMultiTypeTextBox.Reformat = True
        Me.BarcodeMultiTypeTextBox.ShowErrorProvider = False
        Me.BarcodeMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.BarcodeMultiTypeTextBox.TabIndex = 12
        Me.BarcodeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'RecurringValueMultiTypeTextBox
        '
        Me.RecurringValueMultiTypeTextBox.AcceptButton = Nothing
        Me.RecurringValueMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RecurringValueMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RecurringValueMultiTypeTextBox.CancelButton = Nothing
        Me.RecurringValueMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RecurringValueMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.RecurringValueMultiTypeTextBox.CueText = ""
        Me.RecurringValueMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RecurringValueMultiTypeTextBox.DefaultValue = ""
        Me.RecurringValueMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RecurringValueMultiTypeTextBox.FormatOnLostFocus = True
        Me.RecurringValueMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RecurringValueMultiTypeTextBox.Location = New System.Drawing.Point(123, 564)
        Me.RecurringValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.RecurringValueMultiTypeTextBox.MustFill = False
        Me.RecurringValueMultiTypeTextBox.Name = "RecurringValueMultiTypeTextBox"
        Me.RecurringValueMultiTypeTextBox.Reformat = True
        Me.RecurringValueMultiTypeTextBox.Size = New System.Drawing.Size(214, 21)
        Me.RecurringValueMultiTypeTextBox.TabIndex = 30
        Me.RecurringValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RecurringValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(21, 568)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 13)
        Me.Label23.TabIndex = 173
        Me.Label23.Text = "Hari Recurring"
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
        Me.FreightMultiColumnComboBox.Location = New System.Drawing.Point(123, 535)
        Me.FreightMultiColumnComboBox.MessageBoxTitle = ""
        Me.FreightMultiColumnComboBox.Name = "FreightMultiColumnComboBox"
        Me.FreightMultiColumnComboBox.ShowVerticalGridline = True
        Me.FreightMultiColumnComboBox.Size = New System.Drawing.Size(214, 22)
        Me.FreightMultiColumnComboBox.TabIndex = 29
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(21, 540)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 13)
        Me.Label22.TabIndex = 172
        Me.Label22.Text = "Freight Account"
        '
        'FreightMultiTypeTextBox
        '
        Me.FreightMultiTypeTextBox.AcceptButton = Nothing
        Me.FreightMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FreightMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FreightMultiTypeTextBox.CancelButton = Nothing
        Me.FreightMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FreightMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.FreightMultiTypeTextBox.CueText = ""
        Me.FreightMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FreightMultiTypeTextBox.DefaultValue = ""
        Me.FreightMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FreightMultiTypeTextBox.FormatOnLostFocus = True
        Me.FreightMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FreightMultiTypeTextBox.Location = New System.Drawing.Point(817, 534)
        Me.FreightMultiTypeTextBox.MessageBoxTitle = ""
        Me.FreightMultiTypeTextBox.MustFill = False
        Me.FreightMultiTypeTextBox.Name = "FreightMultiTypeTextBox"
        Me.FreightMultiTypeTextBox.Reformat = True
        Me.FreightMultiTypeTextBox.Size = New System.Drawing.Size(177, 21)
        Me.FreightMultiTypeTextBox.TabIndex = 40
        Me.FreightMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.FreightMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(625, 538)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(93, 13)
        Me.Label21.TabIndex = 170
        Me.Label21.Text = "Ongkos Angkut"
        '
        'SalesmanMultiColumnComboBox
        '
        Me.SalesmanMultiColumnComboBox.AcceptButton = Nothing
        Me.SalesmanMultiColumnComboBox.AllowNotChoose = False
        Me.SalesmanMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesmanMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesmanMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesmanMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesmanMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesmanMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesmanMultiColumnComboBox.CueText = Nothing
        Me.SalesmanMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesmanMultiColumnComboBox.FormattingEnabled = True
        Me.SalesmanMultiColumnComboBox.IntegralHeight = False
        Me.SalesmanMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesmanMultiColumnComboBox.Location = New System.Drawing.Point(82, 92)
        Me.SalesmanMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesmanMultiColumnComboBox.Name = "SalesmanMultiColumnComboBox"
        Me.SalesmanMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesmanMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.SalesmanMultiColumnComboBox.TabIndex = 11
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 95)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 13)
        Me.Label19.TabIndex = 168
        Me.Label19.Text = "Salesman"
        '
        'SalesDiscountMultiColumnComboBox
        '
        Me.SalesDiscountMultiColumnComboBox.AcceptButton = Nothing
        Me.SalesDiscountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesDiscountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesDiscountMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SalesDiscountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesDiscountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesDiscountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesDiscountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesDiscountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesDiscountMultiColumnComboBox.CueText = Nothing
        Me.SalesDiscountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesDiscountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesDiscountMultiColumnComboBox.IntegralHeight = False
        Me.SalesDiscountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesDiscountMultiColumnComboBox.Location = New System.Drawing.Point(700, 117)
        Me.SalesDiscountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesDiscountMultiColumnComboBox.Name = "SalesDiscountMultiColumnComboBox"
        Me.SalesDiscountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesDiscountMultiColumnComboBox.Size = New System.Drawing.Size(293, 22)
        Me.SalesDiscountMultiColumnComboBox.TabIndex = 22
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(616, 120)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 13)
        Me.Label18.TabIndex = 166
        Me.Label18.Text = "Akun Diskon"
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
        Me.RealizeAccountMultiColumnComboBox.Location = New System.Drawing.Point(123, 474)
        Me.RealizeAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.RealizeAccountMultiColumnComboBox.Name = "RealizeAccountMultiColumnComboBox"
        Me.RealizeAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.RealizeAccountMultiColumnComboBox.Size = New System.Drawing.Size(214, 22)
        Me.RealizeAccountMultiColumnComboBox.TabIndex = 27
        Me.RealizeAccountMultiColumnComboBox.Visible = False
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(21, 478)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(71, 13)
        Me.Label16.TabIndex = 164
        Me.Label16.Text = "Selisih Kurs"
        Me.Label16.Visible = False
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
        Me.DPMultiTypeTextBox.Location = New System.Drawing.Point(123, 446)
        Me.DPMultiTypeTextBox.MessageBoxTitle = ""
        Me.DPMultiTypeTextBox.MustFill = False
        Me.DPMultiTypeTextBox.Name = "DPMultiTypeTextBox"
        Me.DPMultiTypeTextBox.ReadOnly = True
        Me.DPMultiTypeTextBox.Reformat = True
        Me.DPMultiTypeTextBox.Size = New System.Drawing.Size(160, 21)
        Me.DPMultiTypeTextBox.TabIndex = 25
        Me.DPMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(20, 450)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(22, 13)
        Me.Label17.TabIndex = 158
        Me.Label17.Text = "DP"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToOrderColumns = True
        Me.VDataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DetailNoColumn, Me.ProductDetailColumn, Me.ParentColumn, Me.SalesHistoryColumn, Me.PurchaseHistoryColumn, Me.ProductNoColumn, Me.PurchaseOrderNoColumn, Me.PurchaseOrderDetailNoColumn, Me.RINoColumn, Me.RIDetailNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.QtyReturnColumn, Me.QtyShippedColumn, Me.UnitColumn, Me.PriceColumn, Me.WeightColumn, Me.LengthColumn, Me.WidthColumn, Me.HeightColumn, Me.DiscountColumn, Me.DiscountValueColumn, Me.IsTaxableColumn, Me.TaxValueColumn, Me.SubTotalColumn, Me.WarehouseColumn, Me.SerialNumberColumn, Me.IDColumn, Me.TherapystNoColumn, Me.DescriptionColumn, Me.HariColumn, Me.MaxTicketColumn, Me.RecurringValueColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(967, 194)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 22
        '
        'DetailNoColumn
        '
        Me.DetailNoColumn.HeaderText = "Detail No"
        Me.DetailNoColumn.Name = "DetailNoColumn"
        Me.DetailNoColumn.ReadOnly = True
        Me.DetailNoColumn.Visible = False
        '
        'ProductDetailColumn
        '
        Me.ProductDetailColumn.HeaderText = "ProductDetail"
        Me.ProductDetailColumn.Name = "ProductDetailColumn"
        Me.ProductDetailColumn.ReadOnly = True
        Me.ProductDetailColumn.Visible = False
        '
        'ParentColumn
        '
        Me.ParentColumn.HeaderText = "Parent"
        Me.ParentColumn.Name = "ParentColumn"
        Me.ParentColumn.ReadOnly = True
        Me.ParentColumn.Visible = False
        '
        'SalesHistoryColumn
        '
        Me.SalesHistoryColumn.HeaderText = "Sales History"
        Me.SalesHistoryColumn.Name = "SalesHistoryColumn"
        Me.SalesHistoryColumn.ReadOnly = True
        Me.SalesHistoryColumn.Visible = False
        '
        'PurchaseHistoryColumn
        '
        Me.PurchaseHistoryColumn.HeaderText = "Purchase History"
        Me.PurchaseHistoryColumn.Name = "PurchaseHistoryColumn"
        Me.PurchaseHistoryColumn.ReadOnly = True
        Me.PurchaseHistoryColumn.Visible = False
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
        Me.ProductIDColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DecimalNo
        '
        'QtyReturnColumn
        '
        Me.QtyReturnColumn.HeaderText = "QtyReturn"
        Me.QtyReturnColumn.Name = "QtyReturnColumn"
        Me.QtyReturnColumn.ReadOnly = True
        Me.QtyReturnColumn.Visible = False
        '
        'QtyShippedColumn
        '
        Me.QtyShippedColumn.HeaderText = "Qty Shipped"
        Me.QtyShippedColumn.Name = "QtyShippedColumn"
        Me.QtyShippedColumn.ReadOnly = True
        Me.QtyShippedColumn.Visible = False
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
        DataGridViewCellStyle4.NullValue = "0"
        Me.PriceColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.PriceColumn.HeaderText = "Harga / Unit"
        Me.PriceColumn.Name = "PriceColumn"
        Me.PriceColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'WeightColumn
        '
        Me.WeightColumn.HeaderText = "Weight"
        Me.WeightColumn.Name = "WeightColumn"
        Me.WeightColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DecimalNo
        '
        'LengthColumn
        '
        Me.LengthColumn.HeaderText = "Length"
        Me.LengthColumn.Name = "LengthColumn"
        Me.LengthColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DecimalNo
        '
        'WidthColumn
        '
        Me.WidthColumn.HeaderText = "Width"
        Me.WidthColumn.Name = "WidthColumn"
        Me.WidthColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DecimalNo
        '
        'HeightColumn
        '
        Me.HeightColumn.HeaderText = "Height"
        Me.HeightColumn.Name = "HeightColumn"
        Me.HeightColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DecimalNo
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
        'DescriptionColumn
        '
        Me.DescriptionColumn.HeaderText = "Catatan"
        Me.DescriptionColumn.Name = "DescriptionColumn"
        '
        'HariColumn
        '
        Me.HariColumn.HeaderText = "Hari"
        Me.HariColumn.Name = "HariColumn"
        Me.HariColumn.Visible = False
        '
        'MaxTicketColumn
        '
        Me.MaxTicketColumn.HeaderText = "MaxTicket"
        Me.MaxTicketColumn.Name = "MaxTicketColumn"
        Me.MaxTicketColumn.ReadOnly = True
        Me.MaxTicketColumn.Visible = False
        '
        'RecurringValueColumn
        '
        Me.RecurringValueColumn.HeaderText = "Recurring Value"
        Me.RecurringValueColumn.Name = "RecurringValueColumn"
        Me.RecurringValueColumn.ReadOnly = True
        Me.RecurringValueColumn.Visible = False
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
        Me.DPVDataGridView.Size = New System.Drawing.Size(967, 194)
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
        Me.DPUsedColumn.HeaderText = "Dp yg dipakai"
        Me.DPUsedColumn.Name = "DPUsedColumn"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(2, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(43, 13)
        Me.Label24.TabIndex = 175
        Me.Label24.Text = "Cicilan"
        '
        'StartCheckBox
        '
        Me.StartCheckBox.AutoSize = True
        Me.StartCheckBox.Location = New System.Drawing.Point(398, 7)
        Me.StartCheckBox.Name = "StartCheckBox"
        Me.StartCheckBox.Size = New System.Drawing.Size(113, 17)
        Me.StartCheckBox.TabIndex = 178
        Me.StartCheckBox.Text = "Mulai Bulan Depan"
        Me.StartCheckBox.UseVisualStyleBackColor = True
        '
        'BuatCicilanButton
        '
        Me.BuatCicilanButton.Location = New System.Drawing.Point(345, 4)
        Me.BuatCicilanButton.Name = "BuatCicilanButton"
        Me.BuatCicilanButton.Size = New System.Drawing.Size(47, 23)
        Me.BuatCicilanButton.TabIndex = 177
        Me.BuatCicilanButton.Text = "Buat"
        Me.BuatCicilanButton.UseVisualStyleBackColor = True
        '
        'JumlahCicilanMultiTypeTextBox
        '
        Me.JumlahCicilanMultiTypeTextBox.AcceptButton = Me.BuatCicilanButton
        Me.JumlahCicilanMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.JumlahCicilanMultiTypeTextBox.CancelButton = Nothing
        Me.JumlahCicilanMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.JumlahCicilanMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.JumlahCicilanMultiTypeTextBox.CueText = ""
        Me.JumlahCicilanMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.JumlahCicilanMultiTypeTextBox.DefaultValue = ""
        Me.JumlahCicilanMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.JumlahCicilanMultiTypeTextBox.FormatOnLostFocus = True
        Me.JumlahCicilanMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.JumlahCicilanMultiTypeTextBox.Location = New System.Drawing.Point(51, 5)
        Me.JumlahCicilanMultiTypeTextBox.MessageBoxTitle = ""
        Me.JumlahCicilanMultiTypeTextBox.MustFill = False
        Me.JumlahCicilanMultiTypeTextBox.Name = "JumlahCicilanMultiTypeTextBox"
        Me.JumlahCicilanMultiTypeTextBox.Reformat = True
        Me.JumlahCicilanMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.JumlahCicilanMultiTypeTextBox.TabIndex = 176
        Me.JumlahCicilanMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.JumlahCicilanMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'CicilanVDataGridView
        '
        Me.CicilanVDataGridView.AllowUserToAddRows = False
        Me.CicilanVDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CicilanVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CicilanVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumn, Me.DueDateColumn, Me.AmountColumn, Me.MustPayColumn})
        Me.CicilanVDataGridView.Location = New System.Drawing.Point(3, 30)
        Me.CicilanVDataGridView.Name = "CicilanVDataGridView"
        Me.CicilanVDataGridView.RowHeadersVisible = False
        Me.CicilanVDataGridView.RowHeadersWidth = 45
        Me.CicilanVDataGridView.ShowRowNumber = False
        Me.CicilanVDataGridView.Size = New System.Drawing.Size(1730, 149)
        Me.CicilanVDataGridView.TabIndex = 10
        '
        'NoColumn
        '
        Me.NoColumn.HeaderText = "No"
        Me.NoColumn.Name = "NoColumn"
        Me.NoColumn.ReadOnly = True
        Me.NoColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NoColumn.Width = 50
        '
        'DueDateColumn
        '
        Me.DueDateColumn.DateTimePickerFormat = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DueDateColumn.Format = "dd-MMMM-yyyy"
        Me.DueDateColumn.HeaderText = "Tanggal"
        Me.DueDateColumn.Name = "DueDateColumn"
        '
        'AmountColumn
        '
        Me.AmountColumn.HeaderText = "Jumlah"
        Me.AmountColumn.Name = "AmountColumn"
        Me.AmountColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'MustPayColumn
        '
        Me.MustPayColumn.HeaderText = "Sisa"
        Me.MustPayColumn.Name = "MustPayColumn"
        Me.MustPayColumn.ReadOnly = True
        Me.MustPayColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(256, 35)
        Me.BrowseSupplierButton.Name = "BrowseSupplierButton"
        Me.BrowseSupplierButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSupplierButton.TabIndex = 4
        Me.BrowseSupplierButton.Text = "..."
        Me.BrowseSupplierButton.UseVisualStyleBackColor = True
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
        Me.SplitButton1.Location = New System.Drawing.Point(256, 8)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = Me.BrowsePOToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton1.TabIndex = 1
        Me.SplitButton1.Text = "Pilih SO"
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'BrowsePOToolStripMenuItem
        '
        Me.BrowsePOToolStripMenuItem.Name = "BrowsePOToolStripMenuItem"
        Me.BrowsePOToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.BrowsePOToolStripMenuItem.Text = "Pilih SO"
        '
        'BrowseRIToolStripMenuItem
        '
        Me.BrowseRIToolStripMenuItem.Name = "BrowseRIToolStripMenuItem"
        Me.BrowseRIToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.BrowseRIToolStripMenuItem.Text = "Pilih DO"
        '
        'BrowseDPToolStripMenuItem
        '
        Me.BrowseDPToolStripMenuItem.Name = "BrowseDPToolStripMenuItem"
        Me.BrowseDPToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.BrowseDPToolStripMenuItem.Text = "Pilih DP"
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(366, 549)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(73, 13)
        Me.Label28.TabIndex = 147
        Me.Label28.Text = "Keterangan"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 178)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 147
        Me.Label15.Text = "No Invoice"
        Me.Label15.Visible = False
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
        Me.InvoiceNoMultiTypeTextBox.Location = New System.Drawing.Point(82, 175)
        Me.InvoiceNoMultiTypeTextBox.MaxLength = 100
        Me.InvoiceNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.InvoiceNoMultiTypeTextBox.MustFill = False
        Me.InvoiceNoMultiTypeTextBox.Name = "InvoiceNoMultiTypeTextBox"
        Me.InvoiceNoMultiTypeTextBox.Reformat = True
        Me.InvoiceNoMultiTypeTextBox.ShowErrorProvider = False
        Me.InvoiceNoMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.InvoiceNoMultiTypeTextBox.TabIndex = 14
        Me.InvoiceNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        Me.InvoiceNoMultiTypeTextBox.Visible = False
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(784, 509)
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
        Me.TaxMultiTypeTextBox.Location = New System.Drawing.Point(725, 505)
        Me.TaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxMultiTypeTextBox.MustFill = False
        Me.TaxMultiTypeTextBox.Name = "TaxMultiTypeTextBox"
        Me.TaxMultiTypeTextBox.ReadOnly = True
        Me.TaxMultiTypeTextBox.Reformat = True
        Me.TaxMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.TaxMultiTypeTextBox.TabIndex = 38
        Me.TaxMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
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
        Me.GrandTotalMultiTypeTextBox.Location = New System.Drawing.Point(734, 565)
        Me.GrandTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.GrandTotalMultiTypeTextBox.MustFill = False
        Me.GrandTotalMultiTypeTextBox.Name = "GrandTotalMultiTypeTextBox"
        Me.GrandTotalMultiTypeTextBox.ReadOnly = True
        Me.GrandTotalMultiTypeTextBox.Reformat = True
        Me.GrandTotalMultiTypeTextBox.Size = New System.Drawing.Size(267, 21)
        Me.GrandTotalMultiTypeTextBox.TabIndex = 41
        Me.GrandTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GrandTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(633, 569)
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
        Me.TaxValueMultiTypeTextBox.Location = New System.Drawing.Point(817, 505)
        Me.TaxValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxValueMultiTypeTextBox.MustFill = False
        Me.TaxValueMultiTypeTextBox.Name = "TaxValueMultiTypeTextBox"
        Me.TaxValueMultiTypeTextBox.ReadOnly = True
        Me.TaxValueMultiTypeTextBox.Reformat = True
        Me.TaxValueMultiTypeTextBox.Size = New System.Drawing.Size(178, 21)
        Me.TaxValueMultiTypeTextBox.TabIndex = 39
        Me.TaxValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'PPNLabel
        '
        Me.PPNLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PPNLabel.AutoSize = True
        Me.PPNLabel.BackColor = System.Drawing.Color.Transparent
        Me.PPNLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPNLabel.Location = New System.Drawing.Point(625, 509)
        Me.PPNLabel.Name = "PPNLabel"
        Me.PPNLabel.Size = New System.Drawing.Size(28, 13)
        Me.PPNLabel.TabIndex = 140
        Me.PPNLabel.Text = "PPN"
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
        Me.DiscountValueMultiTypeTextBox.Location = New System.Drawing.Point(817, 476)
        Me.DiscountValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountValueMultiTypeTextBox.MustFill = False
        Me.DiscountValueMultiTypeTextBox.Name = "DiscountValueMultiTypeTextBox"
        Me.DiscountValueMultiTypeTextBox.Reformat = True
        Me.DiscountValueMultiTypeTextBox.Size = New System.Drawing.Size(178, 21)
        Me.DiscountValueMultiTypeTextBox.TabIndex = 37
        Me.DiscountValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiscountValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(784, 480)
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
        Me.DiscountMultiTypeTextBox.Location = New System.Drawing.Point(725, 476)
        Me.DiscountMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountMultiTypeTextBox.MustFill = False
        Me.DiscountMultiTypeTextBox.Name = "DiscountMultiTypeTextBox"
        Me.DiscountMultiTypeTextBox.Reformat = True
        Me.DiscountMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.DiscountMultiTypeTextBox.TabIndex = 36
        Me.DiscountMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiscountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Percent
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(625, 480)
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
        Me.SubTotalMultiTypeTextBox.Location = New System.Drawing.Point(725, 447)
        Me.SubTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.SubTotalMultiTypeTextBox.MustFill = False
        Me.SubTotalMultiTypeTextBox.Name = "SubTotalMultiTypeTextBox"
        Me.SubTotalMultiTypeTextBox.ReadOnly = True
        Me.SubTotalMultiTypeTextBox.Reformat = True
        Me.SubTotalMultiTypeTextBox.Size = New System.Drawing.Size(268, 21)
        Me.SubTotalMultiTypeTextBox.TabIndex = 35
        Me.SubTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SubTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(625, 451)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 134
        Me.Label10.Text = "Sub Total"
        '
        'IsTaxableCheckBox
        '
        Me.IsTaxableCheckBox.AutoSize = True
        Me.IsTaxableCheckBox.Location = New System.Drawing.Point(404, 94)
        Me.IsTaxableCheckBox.Name = "IsTaxableCheckBox"
        Me.IsTaxableCheckBox.Size = New System.Drawing.Size(52, 17)
        Me.IsTaxableCheckBox.TabIndex = 15
        Me.IsTaxableCheckBox.Text = "Pajak"
        Me.IsTaxableCheckBox.UseVisualStyleBackColor = True
        '
        'ARAccountMultiColumnComboBox
        '
        Me.ARAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.ARAccountMultiColumnComboBox.AllowNotChoose = False
        Me.ARAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ARAccountMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ARAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ARAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ARAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ARAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ARAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ARAccountMultiColumnComboBox.CueText = Nothing
        Me.ARAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ARAccountMultiColumnComboBox.FormattingEnabled = True
        Me.ARAccountMultiColumnComboBox.IntegralHeight = False
        Me.ARAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ARAccountMultiColumnComboBox.Location = New System.Drawing.Point(123, 504)
        Me.ARAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.ARAccountMultiColumnComboBox.Name = "ARAccountMultiColumnComboBox"
        Me.ARAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.ARAccountMultiColumnComboBox.Size = New System.Drawing.Size(167, 22)
        Me.ARAccountMultiColumnComboBox.TabIndex = 28
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(21, 508)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 132
        Me.Label9.Text = "A/R Account"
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
        Me.FOBMultiColumnComboBox.Location = New System.Drawing.Point(845, 34)
        Me.FOBMultiColumnComboBox.MessageBoxTitle = ""
        Me.FOBMultiColumnComboBox.Name = "FOBMultiColumnComboBox"
        Me.FOBMultiColumnComboBox.ShowVerticalGridline = True
        Me.FOBMultiColumnComboBox.Size = New System.Drawing.Size(148, 22)
        Me.FOBMultiColumnComboBox.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(812, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = "FOB"
        '
        'ShipDateDateTimePicker
        '
        Me.ShipDateDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShipDateDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ShipDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ShipDateDateTimePicker.Location = New System.Drawing.Point(700, 90)
        Me.ShipDateDateTimePicker.Name = "ShipDateDateTimePicker"
        Me.ShipDateDateTimePicker.Size = New System.Drawing.Size(293, 21)
        Me.ShipDateDateTimePicker.TabIndex = 21
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(616, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 127
        Me.Label5.Text = "Ship Date"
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
        Me.ShipViaMultiColumnComboBox.Location = New System.Drawing.Point(700, 62)
        Me.ShipViaMultiColumnComboBox.MessageBoxTitle = ""
        Me.ShipViaMultiColumnComboBox.Name = "ShipViaMultiColumnComboBox"
        Me.ShipViaMultiColumnComboBox.ShowVerticalGridline = True
        Me.ShipViaMultiColumnComboBox.Size = New System.Drawing.Size(293, 22)
        Me.ShipViaMultiColumnComboBox.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(616, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 125
        Me.Label4.Text = "Ship Via"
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
        Me.TermsMultiColumnComboBox.DropDownWidth = 300
        Me.TermsMultiColumnComboBox.FormattingEnabled = True
        Me.TermsMultiColumnComboBox.IntegralHeight = False
        Me.TermsMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TermsMultiColumnComboBox.Location = New System.Drawing.Point(700, 34)
        Me.TermsMultiColumnComboBox.MessageBoxTitle = ""
        Me.TermsMultiColumnComboBox.Name = "TermsMultiColumnComboBox"
        Me.TermsMultiColumnComboBox.ShowVerticalGridline = True
        Me.TermsMultiColumnComboBox.Size = New System.Drawing.Size(106, 22)
        Me.TermsMultiColumnComboBox.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(616, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = "Terms"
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
        Me.RateMultiTypeTextBox.Location = New System.Drawing.Point(82, 65)
        Me.RateMultiTypeTextBox.MessageBoxTitle = ""
        Me.RateMultiTypeTextBox.MustFill = False
        Me.RateMultiTypeTextBox.Name = "RateMultiTypeTextBox"
        Me.RateMultiTypeTextBox.Reformat = True
        Me.RateMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.RateMultiTypeTextBox.TabIndex = 8
        Me.RateMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RateMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DecimalNo
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(6, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 122
        Me.Label7.Text = "Rate"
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
        Me.CurrencyMultiColumnComboBox.Location = New System.Drawing.Point(395, 37)
        Me.CurrencyMultiColumnComboBox.MessageBoxTitle = ""
        Me.CurrencyMultiColumnComboBox.Name = "CurrencyMultiColumnComboBox"
        Me.CurrencyMultiColumnComboBox.ShowVerticalGridline = True
        Me.CurrencyMultiColumnComboBox.Size = New System.Drawing.Size(62, 22)
        Me.CurrencyMultiColumnComboBox.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(330, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Mata Uang"
        '
        'CustomerMultiColumnComboBox
        '
        Me.CustomerMultiColumnComboBox.AcceptButton = Nothing
        Me.CustomerMultiColumnComboBox.AllowNotChoose = False
        Me.CustomerMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CustomerMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CustomerMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CustomerMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.CustomerMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerMultiColumnComboBox.CueText = Nothing
        Me.CustomerMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CustomerMultiColumnComboBox.FormattingEnabled = True
        Me.CustomerMultiColumnComboBox.IntegralHeight = False
        Me.CustomerMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CustomerMultiColumnComboBox.Location = New System.Drawing.Point(82, 37)
        Me.CustomerMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerMultiColumnComboBox.Name = "CustomerMultiColumnComboBox"
        Me.CustomerMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.CustomerMultiColumnComboBox.TabIndex = 3
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 13)
        Me.Label20.TabIndex = 111
        Me.Label20.Text = "Pelanggan"
        '
        'PurchaseDateTimePicker
        '
        Me.PurchaseDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PurchaseDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.PurchaseDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.PurchaseDateTimePicker.Location = New System.Drawing.Point(700, 7)
        Me.PurchaseDateTimePicker.Name = "PurchaseDateTimePicker"
        Me.PurchaseDateTimePicker.Size = New System.Drawing.Size(293, 21)
        Me.PurchaseDateTimePicker.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(616, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Tanggal"
        '
        'SalesNoMultiTypeTextBox
        '
        Me.SalesNoMultiTypeTextBox.AcceptButton = Nothing
        Me.SalesNoMultiTypeTextBox.AllowTextEmpty = False
        Me.SalesNoMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SalesNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SalesNoMultiTypeTextBox.CueText = ""
        Me.SalesNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SalesNoMultiTypeTextBox.DefaultValue = ""
        Me.SalesNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SalesNoMultiTypeTextBox.Location = New System.Drawing.Point(82, 10)
        Me.SalesNoMultiTypeTextBox.MaxLength = 100
        Me.SalesNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.SalesNoMultiTypeTextBox.MustFill = True
        Me.SalesNoMultiTypeTextBox.Name = "SalesNoMultiTypeTextBox"
        Me.SalesNoMultiTypeTextBox.Reformat = True
        Me.SalesNoMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.SalesNoMultiTypeTextBox.TabIndex = 0
        Me.SalesNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 694)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 39)
        Me.InfoLabel.TabIndex = 30
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.PaidButton)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1020, 742)
        Me.Panel1.TabIndex = 31
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(6, 12)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(1011, 650)
        Me.XtraTabControl1.TabIndex = 4
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.Label32)
        Me.XtraTabPage1.Controls.Add(Me.Label31)
        Me.XtraTabPage1.Controls.Add(Me.Ref2MultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label30)
        Me.XtraTabPage1.Controls.Add(Me.Ref1MultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.TaxValueMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.DiscountValueMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.XtraTabControl2)
        Me.XtraTabPage1.Controls.Add(Me.AddDPButton)
        Me.XtraTabPage1.Controls.Add(Me.FakturPajakDateTimePicker)
        Me.XtraTabPage1.Controls.Add(Me.PurchaseDateTimePicker)
        Me.XtraTabPage1.Controls.Add(Me.DescriptionLabel)
        Me.XtraTabPage1.Controls.Add(Me.ImportExcelButton)
        Me.XtraTabPage1.Controls.Add(Me.NoFakturPajakMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.KodeFakturPajakMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.RecurringValueMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label29)
        Me.XtraTabPage1.Controls.Add(Me.SalesNoMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label23)
        Me.XtraTabPage1.Controls.Add(Me.ScanIMEIInfoLabel)
        Me.XtraTabPage1.Controls.Add(Me.FreightMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.Label2)
        Me.XtraTabPage1.Controls.Add(Me.Label22)
        Me.XtraTabPage1.Controls.Add(Me.Label6)
        Me.XtraTabPage1.Controls.Add(Me.FreightMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.ValidateCheckBox)
        Me.XtraTabPage1.Controls.Add(Me.Label21)
        Me.XtraTabPage1.Controls.Add(Me.Label20)
        Me.XtraTabPage1.Controls.Add(Me.RealizeAccountMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.Label27)
        Me.XtraTabPage1.Controls.Add(Me.Label16)
        Me.XtraTabPage1.Controls.Add(Me.CustomerMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.DPMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.RefMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label17)
        Me.XtraTabPage1.Controls.Add(Me.Label28)
        Me.XtraTabPage1.Controls.Add(Me.Label1)
        Me.XtraTabPage1.Controls.Add(Me.Label14)
        Me.XtraTabPage1.Controls.Add(Me.AddCustomerButton)
        Me.XtraTabPage1.Controls.Add(Me.TaxMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.CurrencyMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.GrandTotalMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label7)
        Me.XtraTabPage1.Controls.Add(Me.Label13)
        Me.XtraTabPage1.Controls.Add(Me.CustomerNameMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.RateMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.PPNLabel)
        Me.XtraTabPage1.Controls.Add(Me.Label26)
        Me.XtraTabPage1.Controls.Add(Me.Label3)
        Me.XtraTabPage1.Controls.Add(Me.Label12)
        Me.XtraTabPage1.Controls.Add(Me.TermsMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.DiscountMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.IsUpdateQtyShippedCheckBox)
        Me.XtraTabPage1.Controls.Add(Me.Label11)
        Me.XtraTabPage1.Controls.Add(Me.Label4)
        Me.XtraTabPage1.Controls.Add(Me.SubTotalMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label25)
        Me.XtraTabPage1.Controls.Add(Me.Label10)
        Me.XtraTabPage1.Controls.Add(Me.ShipViaMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.ARAccountMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.AddButton)
        Me.XtraTabPage1.Controls.Add(Me.Label9)
        Me.XtraTabPage1.Controls.Add(Me.Label5)
        Me.XtraTabPage1.Controls.Add(Me.BarcodeMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.ShipDateDateTimePicker)
        Me.XtraTabPage1.Controls.Add(Me.Label8)
        Me.XtraTabPage1.Controls.Add(Me.FOBMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.IsTaxableCheckBox)
        Me.XtraTabPage1.Controls.Add(Me.InvoiceNoMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label15)
        Me.XtraTabPage1.Controls.Add(Me.SplitButton1)
        Me.XtraTabPage1.Controls.Add(Me.SalesmanMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.BrowseCustomerDetailButton)
        Me.XtraTabPage1.Controls.Add(Me.BrowseSupplierButton)
        Me.XtraTabPage1.Controls.Add(Me.Label19)
        Me.XtraTabPage1.Controls.Add(Me.SalesDiscountMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.Label18)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1005, 622)
        Me.XtraTabPage1.Text = "Penjualan"
        '
        'BranchMultiColumnComboBox
        '
        Me.BranchMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.BranchMultiColumnComboBox.AllowNotChoose = False
        Me.BranchMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(82, 147)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 205
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(703, 701)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 43
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 150)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 206
        Me.Label32.Text = "Cabang"
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(616, 202)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(30, 13)
        Me.Label31.TabIndex = 195
        Me.Label31.Text = "Ref2"
        '
        'Ref2MultiTypeTextBox
        '
        Me.Ref2MultiTypeTextBox.AcceptButton = Nothing
        Me.Ref2MultiTypeTextBox.AllowTextEmpty = False
        Me.Ref2MultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Ref2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Ref2MultiTypeTextBox.CancelButton = Me.CloseButton
        Me.Ref2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Ref2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Ref2MultiTypeTextBox.CueText = ""
        Me.Ref2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Ref2MultiTypeTextBox.DefaultValue = ""
        Me.Ref2MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Ref2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Ref2MultiTypeTextBox.Location = New System.Drawing.Point(700, 199)
        Me.Ref2MultiTypeTextBox.MaxLength = 100
        Me.Ref2MultiTypeTextBox.MessageBoxTitle = ""
        Me.Ref2MultiTypeTextBox.MustFill = False
        Me.Ref2MultiTypeTextBox.Name = "Ref2MultiTypeTextBox"
        Me.Ref2MultiTypeTextBox.Reformat = True
        Me.Ref2MultiTypeTextBox.ShowErrorProvider = False
        Me.Ref2MultiTypeTextBox.Size = New System.Drawing.Size(293, 21)
        Me.Ref2MultiTypeTextBox.TabIndex = 194
        Me.Ref2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(616, 175)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(30, 13)
        Me.Label30.TabIndex = 193
        Me.Label30.Text = "Ref1"
        '
        'Ref1MultiTypeTextBox
        '
        Me.Ref1MultiTypeTextBox.AcceptButton = Nothing
        Me.Ref1MultiTypeTextBox.AllowTextEmpty = False
        Me.Ref1MultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Ref1MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Ref1MultiTypeTextBox.CancelButton = Me.CloseButton
        Me.Ref1MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Ref1MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Ref1MultiTypeTextBox.CueText = ""
        Me.Ref1MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Ref1MultiTypeTextBox.DefaultValue = ""
        Me.Ref1MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Ref1MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Ref1MultiTypeTextBox.Location = New System.Drawing.Point(700, 172)
        Me.Ref1MultiTypeTextBox.MaxLength = 100
        Me.Ref1MultiTypeTextBox.MessageBoxTitle = ""
        Me.Ref1MultiTypeTextBox.MustFill = False
        Me.Ref1MultiTypeTextBox.Name = "Ref1MultiTypeTextBox"
        Me.Ref1MultiTypeTextBox.Reformat = True
        Me.Ref1MultiTypeTextBox.ShowErrorProvider = False
        Me.Ref1MultiTypeTextBox.Size = New System.Drawing.Size(293, 21)
        Me.Ref1MultiTypeTextBox.TabIndex = 192
        Me.Ref1MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(17, 218)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage2
        Me.XtraTabControl2.Size = New System.Drawing.Size(973, 222)
        Me.XtraTabControl2.TabIndex = 24
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4, Me.XtraTabPage5})
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.VDataGridView1)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(967, 194)
        Me.XtraTabPage2.Text = "Item"
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.DPVDataGridView)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(967, 194)
        Me.XtraTabPage3.Text = "DP"
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(967, 194)
        Me.XtraTabPage4.Text = "Informasi Lainnya"
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Controls.Add(Me.Label24)
        Me.XtraTabPage5.Controls.Add(Me.StartCheckBox)
        Me.XtraTabPage5.Controls.Add(Me.CicilanVDataGridView)
        Me.XtraTabPage5.Controls.Add(Me.BuatCicilanButton)
        Me.XtraTabPage5.Controls.Add(Me.JumlahCicilanMultiTypeTextBox)
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(967, 194)
        Me.XtraTabPage5.Text = "Cicilan"
        '
        'FakturPajakDateTimePicker
        '
        Me.FakturPajakDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FakturPajakDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FakturPajakDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FakturPajakDateTimePicker.Location = New System.Drawing.Point(289, 591)
        Me.FakturPajakDateTimePicker.Name = "FakturPajakDateTimePicker"
        Me.FakturPajakDateTimePicker.Size = New System.Drawing.Size(137, 21)
        Me.FakturPajakDateTimePicker.TabIndex = 33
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
        Me.NoFakturPajakMultiTypeTextBox.Location = New System.Drawing.Point(179, 590)
        Me.NoFakturPajakMultiTypeTextBox.MessageBoxTitle = ""
        Me.NoFakturPajakMultiTypeTextBox.MustFill = False
        Me.NoFakturPajakMultiTypeTextBox.Name = "NoFakturPajakMultiTypeTextBox"
        Me.NoFakturPajakMultiTypeTextBox.Reformat = True
        Me.NoFakturPajakMultiTypeTextBox.Size = New System.Drawing.Size(104, 21)
        Me.NoFakturPajakMultiTypeTextBox.TabIndex = 32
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
        Me.KodeFakturPajakMultiTypeTextBox.Location = New System.Drawing.Point(123, 591)
        Me.KodeFakturPajakMultiTypeTextBox.MessageBoxTitle = ""
        Me.KodeFakturPajakMultiTypeTextBox.MustFill = False
        Me.KodeFakturPajakMultiTypeTextBox.Name = "KodeFakturPajakMultiTypeTextBox"
        Me.KodeFakturPajakMultiTypeTextBox.Reformat = True
        Me.KodeFakturPajakMultiTypeTextBox.Size = New System.Drawing.Size(50, 21)
        Me.KodeFakturPajakMultiTypeTextBox.TabIndex = 31
        Me.KodeFakturPajakMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(21, 595)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(59, 13)
        Me.Label29.TabIndex = 173
        Me.Label29.Text = "No FP Std"
        '
        'BrowseCustomerDetailButton
        '
        Me.BrowseCustomerDetailButton.Location = New System.Drawing.Point(468, 63)
        Me.BrowseCustomerDetailButton.Name = "BrowseCustomerDetailButton"
        Me.BrowseCustomerDetailButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseCustomerDetailButton.TabIndex = 10
        Me.BrowseCustomerDetailButton.Text = "..."
        Me.BrowseCustomerDetailButton.UseVisualStyleBackColor = True
        '
        'PaidButton
        '
        Me.PaidButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PaidButton.Location = New System.Drawing.Point(784, 701)
        Me.PaidButton.Name = "PaidButton"
        Me.PaidButton.Size = New System.Drawing.Size(75, 23)
        Me.PaidButton.TabIndex = 44
        Me.PaidButton.Text = "Bayar"
        Me.PaidButton.UseVisualStyleBackColor = True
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
        Me.SplitButton2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SavePrintToolStripMenuItem, Me.PreviewDOToolStripMenuItem, Me.PrintDOToolStripMenuItem, Me.PreviewFakturPajakToolStripMenuItem, Me.PrintFakturPajakToolStripMenuItem})
        Me.SplitButton2.Location = New System.Drawing.Point(564, 701)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 2
        Me.SplitButton2.SelectedItems = Me.SavePrintToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 42
        Me.SplitButton2.Text = "Save And Print"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save And Print"
        '
        'PreviewDOToolStripMenuItem
        '
        Me.PreviewDOToolStripMenuItem.Name = "PreviewDOToolStripMenuItem"
        Me.PreviewDOToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.PreviewDOToolStripMenuItem.Text = "Preview DO"
        '
        'PrintDOToolStripMenuItem
        '
        Me.PrintDOToolStripMenuItem.Name = "PrintDOToolStripMenuItem"
        Me.PrintDOToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.PrintDOToolStripMenuItem.Text = "Print DO"
        '
        'PreviewFakturPajakToolStripMenuItem
        '
        Me.PreviewFakturPajakToolStripMenuItem.Name = "PreviewFakturPajakToolStripMenuItem"
        Me.PreviewFakturPajakToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.PreviewFakturPajakToolStripMenuItem.Text = "Preview Faktur Pajak"
        '
        'PrintFakturPajakToolStripMenuItem
        '
        Me.PrintFakturPajakToolStripMenuItem.Name = "PrintFakturPajakToolStripMenuItem"
        Me.PrintFakturPajakToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.PrintFakturPajakToolStripMenuItem.Text = "Print Faktur Pajak"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowItemDetailTypeToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(131, 26)
        '
        'ShowItemDetailTypeToolStripMenuItem
        '
        Me.ShowItemDetailTypeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefaultToolStripMenuItem, Me.TampilkanBeratToolStripMenuItem, Me.TampilkanDimensiToolStripMenuItem, Me.TampilkanBeratDanDimensiToolStripMenuItem})
        Me.ShowItemDetailTypeToolStripMenuItem.Name = "ShowItemDetailTypeToolStripMenuItem"
        Me.ShowItemDetailTypeToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.ShowItemDetailTypeToolStripMenuItem.Text = "Tampilkan"
        '
        'DefaultToolStripMenuItem
        '
        Me.DefaultToolStripMenuItem.CheckOnClick = True
        Me.DefaultToolStripMenuItem.Name = "DefaultToolStripMenuItem"
        Me.DefaultToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.DefaultToolStripMenuItem.Text = "Default"
        '
        'TampilkanBeratToolStripMenuItem
        '
        Me.TampilkanBeratToolStripMenuItem.Name = "TampilkanBeratToolStripMenuItem"
        Me.TampilkanBeratToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.TampilkanBeratToolStripMenuItem.Text = "Berat"
        '
        'TampilkanDimensiToolStripMenuItem
        '
        Me.TampilkanDimensiToolStripMenuItem.CheckOnClick = True
        Me.TampilkanDimensiToolStripMenuItem.Name = "TampilkanDimensiToolStripMenuItem"
        Me.TampilkanDimensiToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.TampilkanDimensiToolStripMenuItem.Text = "Dimensi"
        '
        'TampilkanBeratDanDimensiToolStripMenuItem
        '
        Me.TampilkanBeratDanDimensiToolStripMenuItem.CheckOnClick = True
        Me.TampilkanBeratDanDimensiToolStripMenuItem.Name = "TampilkanBeratDanDimensiToolStripMenuItem"
        Me.TampilkanBeratDanDimensiToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.TampilkanBeratDanDimensiToolStripMenuItem.Text = "Berat Dan Dimensi"
        '
        'SalesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 742)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SalesForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Penjualan"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DPVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CicilanVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage3.ResumeLayout(False)
        Me.XtraTabPage5.ResumeLayout(False)
        Me.XtraTabPage5.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
