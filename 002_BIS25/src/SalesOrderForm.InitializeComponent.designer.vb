Partial Class SalesOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.InsertClipboardButton = New System.Windows.Forms.Button()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SalesManNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ValidateCheckBox = New System.Windows.Forms.CheckBox()
        Me.AddCustomerButton = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.BrowseSQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.BarcodeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.POMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ShipToMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.FreightMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ClosePOCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.GrandTotalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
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
        Me.FOBMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ExpectedDateDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ShipViaMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TermsMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RateMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CurrencyMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductDetailColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.SalesQuotationNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SalesQuotationDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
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
        Me.QtyReceivedColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.POQtyColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CancelDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsClosedColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CustomerMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PurchaseDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PurchaseNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripButton()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.SaveCloseButton = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TampilkanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefaultToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeratToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeratDanDimensiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(881, 689)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 31
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(962, 689)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 32
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No SO"
        '
        'InsertClipboardButton
        '
        Me.InsertClipboardButton.Location = New System.Drawing.Point(544, 162)
        Me.InsertClipboardButton.Name = "InsertClipboardButton"
        Me.InsertClipboardButton.Size = New System.Drawing.Size(119, 23)
        Me.InsertClipboardButton.TabIndex = 200
        Me.InsertClipboardButton.Text = "Get From Clipboard"
        Me.InsertClipboardButton.UseVisualStyleBackColor = True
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(93, 477)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(340, 144)
        Me.DescriptionMultiTypeTextBox.TabIndex = 21
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.All
        '
        'SalesManNoMultiColumnComboBox
        '
        Me.SalesManNoMultiColumnComboBox.AcceptButton = Nothing
        Me.SalesManNoMultiColumnComboBox.AllowNotChoose = False
        Me.SalesManNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesManNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesManNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesManNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesManNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesManNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesManNoMultiColumnComboBox.CueText = Nothing
        Me.SalesManNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesManNoMultiColumnComboBox.FormattingEnabled = True
        Me.SalesManNoMultiColumnComboBox.IntegralHeight = False
        Me.SalesManNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesManNoMultiColumnComboBox.Location = New System.Drawing.Point(102, 156)
        Me.SalesManNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesManNoMultiColumnComboBox.Name = "SalesManNoMultiColumnComboBox"
        Me.SalesManNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesManNoMultiColumnComboBox.Size = New System.Drawing.Size(167, 22)
        Me.SalesManNoMultiColumnComboBox.TabIndex = 11
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(7, 159)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(52, 13)
        Me.Label17.TabIndex = 199
        Me.Label17.Text = "Salesman"
        '
        'ValidateCheckBox
        '
        Me.ValidateCheckBox.AutoSize = True
        Me.ValidateCheckBox.Location = New System.Drawing.Point(319, 16)
        Me.ValidateCheckBox.Name = "ValidateCheckBox"
        Me.ValidateCheckBox.Size = New System.Drawing.Size(81, 17)
        Me.ValidateCheckBox.TabIndex = 1
        Me.ValidateCheckBox.Text = "Sudah Valid"
        Me.ValidateCheckBox.UseVisualStyleBackColor = True
        '
        'AddCustomerButton
        '
        Me.AddCustomerButton.Location = New System.Drawing.Point(307, 43)
        Me.AddCustomerButton.Name = "AddCustomerButton"
        Me.AddCustomerButton.Size = New System.Drawing.Size(29, 23)
        Me.AddCustomerButton.TabIndex = 4
        Me.AddCustomerButton.Text = "+"
        Me.AddCustomerButton.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(271, 108)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 183
        Me.Label25.Text = "Barcode"
        '
        'SplitButton1
        '
        Me.SplitButton1.ClickedImage = "Clicked"
        Me.SplitButton1.DisabledImage = "Disabled"
        Me.SplitButton1.FocusedImage = "Focused"
        Me.SplitButton1.HoverImage = "Hover"
        Me.SplitButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton1.ImageKey = "Normal"
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowseSQToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(274, 77)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = Me.BrowseSQToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton1.TabIndex = 7
        Me.SplitButton1.Text = "Pilih SQ"
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'BrowseSQToolStripMenuItem
        '
        Me.BrowseSQToolStripMenuItem.Name = "BrowseSQToolStripMenuItem"
        Me.BrowseSQToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.BrowseSQToolStripMenuItem.Text = "Pilih SQ"
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(470, 124)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(29, 23)
        Me.AddButton.TabIndex = 10
        Me.AddButton.Text = "+"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(687, 136)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 13)
        Me.Label16.TabIndex = 157
        Me.Label16.Text = "No PO"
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
        Me.BarcodeMultiTypeTextBox.Location = New System.Drawing.Point(274, 124)
        Me.BarcodeMultiTypeTextBox.MaxLength = 100
        Me.BarcodeMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeMultiTypeTextBox.MustFill = False
        Me.BarcodeMultiTypeTextBox.Name = "BarcodeMultiTypeTextBox"
        Me.BarcodeMultiTypeTextBox.Reformat = True
        Me.BarcodeMultiTypeTextBox.ShowErrorProvider = False
        Me.BarcodeMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.BarcodeMultiTypeTextBox.TabIndex = 9
        Me.BarcodeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.All
        '
        'POMultiTypeTextBox
        '
        Me.POMultiTypeTextBox.AcceptButton = Nothing
        Me.POMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.POMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.POMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.POMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.POMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.POMultiTypeTextBox.CueText = ""
        Me.POMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.POMultiTypeTextBox.DefaultValue = ""
        Me.POMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.POMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.POMultiTypeTextBox.Location = New System.Drawing.Point(776, 132)
        Me.POMultiTypeTextBox.MaxLength = 100
        Me.POMultiTypeTextBox.MessageBoxTitle = ""
        Me.POMultiTypeTextBox.MustFill = False
        Me.POMultiTypeTextBox.Name = "POMultiTypeTextBox"
        Me.POMultiTypeTextBox.Reformat = True
        Me.POMultiTypeTextBox.Size = New System.Drawing.Size(249, 21)
        Me.POMultiTypeTextBox.TabIndex = 19
        Me.POMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.All
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(272, 43)
        Me.BrowseSupplierButton.Name = "BrowseSupplierButton"
        Me.BrowseSupplierButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSupplierButton.TabIndex = 3
        Me.BrowseSupplierButton.Text = "..."
        Me.BrowseSupplierButton.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(8, 105)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 154
        Me.Label15.Text = "Di Kirim Ke"
        '
        'ShipToMultiTypeTextBox
        '
        Me.ShipToMultiTypeTextBox.AcceptButton = Nothing
        Me.ShipToMultiTypeTextBox.AllowTextEmpty = False
        Me.ShipToMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ShipToMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ShipToMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ShipToMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ShipToMultiTypeTextBox.CueText = ""
        Me.ShipToMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ShipToMultiTypeTextBox.DefaultValue = ""
        Me.ShipToMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.ShipToMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ShipToMultiTypeTextBox.Location = New System.Drawing.Point(102, 102)
        Me.ShipToMultiTypeTextBox.MaxLength = 100
        Me.ShipToMultiTypeTextBox.MessageBoxTitle = ""
        Me.ShipToMultiTypeTextBox.Multiline = True
        Me.ShipToMultiTypeTextBox.MustFill = False
        Me.ShipToMultiTypeTextBox.Name = "ShipToMultiTypeTextBox"
        Me.ShipToMultiTypeTextBox.Reformat = True
        Me.ShipToMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ShipToMultiTypeTextBox.ShowErrorProvider = False
        Me.ShipToMultiTypeTextBox.Size = New System.Drawing.Size(166, 47)
        Me.ShipToMultiTypeTextBox.TabIndex = 8
        Me.ShipToMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.All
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
        Me.FreightMultiTypeTextBox.Location = New System.Drawing.Point(733, 570)
        Me.FreightMultiTypeTextBox.MessageBoxTitle = ""
        Me.FreightMultiTypeTextBox.MustFill = False
        Me.FreightMultiTypeTextBox.Name = "FreightMultiTypeTextBox"
        Me.FreightMultiTypeTextBox.Reformat = True
        Me.FreightMultiTypeTextBox.Size = New System.Drawing.Size(287, 21)
        Me.FreightMultiTypeTextBox.TabIndex = 27
        Me.FreightMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.FreightMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllowNegativeNumericOnly
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(633, 574)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 13)
        Me.Label9.TabIndex = 152
        Me.Label9.Text = "Ongkos Angkut"
        '
        'ClosePOCheckBox
        '
        Me.ClosePOCheckBox.AutoSize = True
        Me.ClosePOCheckBox.Location = New System.Drawing.Point(315, 153)
        Me.ClosePOCheckBox.Name = "ClosePOCheckBox"
        Me.ClosePOCheckBox.Size = New System.Drawing.Size(71, 17)
        Me.ClosePOCheckBox.TabIndex = 12
        Me.ClosePOCheckBox.Text = "Tutup SO"
        Me.ClosePOCheckBox.UseVisualStyleBackColor = True
        Me.ClosePOCheckBox.Visible = False
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(792, 545)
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
        Me.TaxMultiTypeTextBox.Location = New System.Drawing.Point(733, 541)
        Me.TaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxMultiTypeTextBox.MustFill = False
        Me.TaxMultiTypeTextBox.Name = "TaxMultiTypeTextBox"
        Me.TaxMultiTypeTextBox.ReadOnly = True
        Me.TaxMultiTypeTextBox.Reformat = True
        Me.TaxMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.TaxMultiTypeTextBox.TabIndex = 25
        Me.TaxMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.All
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
        Me.GrandTotalMultiTypeTextBox.Location = New System.Drawing.Point(733, 598)
        Me.GrandTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.GrandTotalMultiTypeTextBox.MustFill = False
        Me.GrandTotalMultiTypeTextBox.Name = "GrandTotalMultiTypeTextBox"
        Me.GrandTotalMultiTypeTextBox.ReadOnly = True
        Me.GrandTotalMultiTypeTextBox.Reformat = True
        Me.GrandTotalMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.GrandTotalMultiTypeTextBox.TabIndex = 28
        Me.GrandTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GrandTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.All
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(-1, 481)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 13)
        Me.Label18.TabIndex = 142
        Me.Label18.Text = "Keterangan"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(633, 602)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(86, 13)
        Me.Label13.TabIndex = 142
        Me.Label13.Text = "Estimasi Total"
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
        Me.TaxValueMultiTypeTextBox.Location = New System.Drawing.Point(825, 541)
        Me.TaxValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxValueMultiTypeTextBox.MustFill = False
        Me.TaxValueMultiTypeTextBox.Name = "TaxValueMultiTypeTextBox"
        Me.TaxValueMultiTypeTextBox.ReadOnly = True
        Me.TaxValueMultiTypeTextBox.Reformat = True
        Me.TaxValueMultiTypeTextBox.Size = New System.Drawing.Size(196, 21)
        Me.TaxValueMultiTypeTextBox.TabIndex = 26
        Me.TaxValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.All
        '
        'PPNLabel
        '
        Me.PPNLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PPNLabel.AutoSize = True
        Me.PPNLabel.BackColor = System.Drawing.Color.Transparent
        Me.PPNLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPNLabel.Location = New System.Drawing.Point(633, 545)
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
        Me.DiscountValueMultiTypeTextBox.Location = New System.Drawing.Point(825, 512)
        Me.DiscountValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountValueMultiTypeTextBox.MustFill = False
        Me.DiscountValueMultiTypeTextBox.Name = "DiscountValueMultiTypeTextBox"
        Me.DiscountValueMultiTypeTextBox.Reformat = True
        Me.DiscountValueMultiTypeTextBox.Size = New System.Drawing.Size(196, 21)
        Me.DiscountValueMultiTypeTextBox.TabIndex = 24
        Me.DiscountValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiscountValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllowNegativeNumericOnly
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(792, 516)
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
        Me.DiscountMultiTypeTextBox.Location = New System.Drawing.Point(733, 512)
        Me.DiscountMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountMultiTypeTextBox.MustFill = False
        Me.DiscountMultiTypeTextBox.Name = "DiscountMultiTypeTextBox"
        Me.DiscountMultiTypeTextBox.Reformat = True
        Me.DiscountMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.DiscountMultiTypeTextBox.TabIndex = 23
        Me.DiscountMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiscountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PercentageValue
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(633, 516)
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
        Me.SubTotalMultiTypeTextBox.Location = New System.Drawing.Point(733, 483)
        Me.SubTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.SubTotalMultiTypeTextBox.MustFill = False
        Me.SubTotalMultiTypeTextBox.Name = "SubTotalMultiTypeTextBox"
        Me.SubTotalMultiTypeTextBox.ReadOnly = True
        Me.SubTotalMultiTypeTextBox.Reformat = True
        Me.SubTotalMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.SubTotalMultiTypeTextBox.TabIndex = 22
        Me.SubTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SubTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.All
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(633, 487)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 134
        Me.Label10.Text = "Sub Total"
        '
        'IsTaxableCheckBox
        '
        Me.IsTaxableCheckBox.AutoSize = True
        Me.IsTaxableCheckBox.Location = New System.Drawing.Point(410, 153)
        Me.IsTaxableCheckBox.Name = "IsTaxableCheckBox"
        Me.IsTaxableCheckBox.Size = New System.Drawing.Size(52, 17)
        Me.IsTaxableCheckBox.TabIndex = 13
        Me.IsTaxableCheckBox.Text = "Pajak"
        Me.IsTaxableCheckBox.UseVisualStyleBackColor = True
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
        Me.FOBMultiColumnComboBox.Location = New System.Drawing.Point(877, 40)
        Me.FOBMultiColumnComboBox.MessageBoxTitle = ""
        Me.FOBMultiColumnComboBox.Name = "FOBMultiColumnComboBox"
        Me.FOBMultiColumnComboBox.ShowVerticalGridline = True
        Me.FOBMultiColumnComboBox.Size = New System.Drawing.Size(148, 22)
        Me.FOBMultiColumnComboBox.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(844, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = "FOB"
        '
        'ExpectedDateDateDateTimePicker
        '
        Me.ExpectedDateDateDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpectedDateDateDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ExpectedDateDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ExpectedDateDateDateTimePicker.Location = New System.Drawing.Point(776, 103)
        Me.ExpectedDateDateDateTimePicker.Name = "ExpectedDateDateDateTimePicker"
        Me.ExpectedDateDateDateTimePicker.Size = New System.Drawing.Size(249, 21)
        Me.ExpectedDateDateDateTimePicker.TabIndex = 18
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(687, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 127
        Me.Label5.Text = "Estimasi Sampai"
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
        Me.ShipViaMultiColumnComboBox.Location = New System.Drawing.Point(776, 73)
        Me.ShipViaMultiColumnComboBox.MessageBoxTitle = ""
        Me.ShipViaMultiColumnComboBox.Name = "ShipViaMultiColumnComboBox"
        Me.ShipViaMultiColumnComboBox.ShowVerticalGridline = True
        Me.ShipViaMultiColumnComboBox.Size = New System.Drawing.Size(249, 22)
        Me.ShipViaMultiColumnComboBox.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(687, 77)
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
        Me.TermsMultiColumnComboBox.FormattingEnabled = True
        Me.TermsMultiColumnComboBox.IntegralHeight = False
        Me.TermsMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TermsMultiColumnComboBox.Location = New System.Drawing.Point(776, 43)
        Me.TermsMultiColumnComboBox.MessageBoxTitle = ""
        Me.TermsMultiColumnComboBox.Name = "TermsMultiColumnComboBox"
        Me.TermsMultiColumnComboBox.ShowVerticalGridline = True
        Me.TermsMultiColumnComboBox.Size = New System.Drawing.Size(62, 22)
        Me.TermsMultiColumnComboBox.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(687, 47)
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
        Me.RateMultiTypeTextBox.Location = New System.Drawing.Point(102, 73)
        Me.RateMultiTypeTextBox.MessageBoxTitle = ""
        Me.RateMultiTypeTextBox.MustFill = False
        Me.RateMultiTypeTextBox.Name = "RateMultiTypeTextBox"
        Me.RateMultiTypeTextBox.Reformat = True
        Me.RateMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.RateMultiTypeTextBox.TabIndex = 6
        Me.RateMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RateMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(6, 76)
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
        Me.CurrencyMultiColumnComboBox.Location = New System.Drawing.Point(413, 50)
        Me.CurrencyMultiColumnComboBox.MessageBoxTitle = ""
        Me.CurrencyMultiColumnComboBox.Name = "CurrencyMultiColumnComboBox"
        Me.CurrencyMultiColumnComboBox.ShowVerticalGridline = True
        Me.CurrencyMultiColumnComboBox.Size = New System.Drawing.Size(62, 22)
        Me.CurrencyMultiColumnComboBox.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(348, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Mata Uang"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DetailNoColumn, Me.ParentColumn, Me.ProductDetailColumn, Me.ProductNoColumn, Me.ProductIDColumn, Me.SalesQuotationNoColumn, Me.SalesQuotationDetailNoColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.PriceColumn, Me.WeightColumn, Me.LengthColumn, Me.WidthColumn, Me.HeightColumn, Me.DiscountColumn, Me.DiscountValueColumn, Me.IsTaxableColumn, Me.TaxValueColumn, Me.SubTotalColumn, Me.WarehouseColumn, Me.SerialNumberColumn, Me.QtyReceivedColumn, Me.POQtyColumn, Me.CancelDateColumn, Me.IsClosedColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(2, 187)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(1027, 284)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 20
        '
        'DetailNoColumn
        '
        Me.DetailNoColumn.HeaderText = "Detail No"
        Me.DetailNoColumn.Name = "DetailNoColumn"
        Me.DetailNoColumn.ReadOnly = True
        Me.DetailNoColumn.Visible = False
        '
        'ParentColumn
        '
        Me.ParentColumn.HeaderText = "Parent"
        Me.ParentColumn.Name = "ParentColumn"
        Me.ParentColumn.ReadOnly = True
        Me.ParentColumn.Visible = False
        '
        'ProductDetailColumn
        '
        Me.ProductDetailColumn.HeaderText = "ProductDetail"
        Me.ProductDetailColumn.Name = "ProductDetailColumn"
        Me.ProductDetailColumn.ReadOnly = True
        Me.ProductDetailColumn.Visible = False
        '
        'ProductNoColumn
        '
        Me.ProductNoColumn.HeaderText = "NoProduct"
        Me.ProductNoColumn.Name = "ProductNoColumn"
        Me.ProductNoColumn.ReadOnly = True
        Me.ProductNoColumn.Visible = False
        '
        'ProductIDColumn
        '
        Me.ProductIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ProductIDColumn.ButtonText = "..."
        Me.ProductIDColumn.HeaderText = "No Produk"
        Me.ProductIDColumn.MaxLength = 32767
        Me.ProductIDColumn.Name = "ProductIDColumn"
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.All
        '
        'SalesQuotationNoColumn
        '
        Me.SalesQuotationNoColumn.HeaderText = "SQ No"
        Me.SalesQuotationNoColumn.Name = "SalesQuotationNoColumn"
        Me.SalesQuotationNoColumn.Visible = False
        '
        'SalesQuotationDetailNoColumn
        '
        Me.SalesQuotationDetailNoColumn.HeaderText = "SQ Detail No"
        Me.SalesQuotationDetailNoColumn.Name = "SalesQuotationDetailNoColumn"
        Me.SalesQuotationDetailNoColumn.Visible = False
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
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
        Me.PriceColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllowNegativeNumericOnly
        '
        'WeightColumn
        '
        Me.WeightColumn.HeaderText = "Weight"
        Me.WeightColumn.Name = "WeightColumn"
        Me.WeightColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        '
        'LengthColumn
        '
        Me.LengthColumn.HeaderText = "Length"
        Me.LengthColumn.Name = "LengthColumn"
        Me.LengthColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        '
        'WidthColumn
        '
        Me.WidthColumn.HeaderText = "Width"
        Me.WidthColumn.Name = "WidthColumn"
        Me.WidthColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        '
        'HeightColumn
        '
        Me.HeightColumn.HeaderText = "Height"
        Me.HeightColumn.Name = "HeightColumn"
        Me.HeightColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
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
        '
        'SerialNumberColumn
        '
        Me.SerialNumberColumn.HeaderText = "Serial Number"
        Me.SerialNumberColumn.Name = "SerialNumberColumn"
        Me.SerialNumberColumn.Text = "SN"
        Me.SerialNumberColumn.UseColumnTextForButtonValue = True
        '
        'QtyReceivedColumn
        '
        Me.QtyReceivedColumn.HeaderText = "Qty Terima"
        Me.QtyReceivedColumn.Name = "QtyReceivedColumn"
        Me.QtyReceivedColumn.ReadOnly = True
        Me.QtyReceivedColumn.Visible = False
        '
        'POQtyColumn
        '
        Me.POQtyColumn.HeaderText = "PO Qty"
        Me.POQtyColumn.Name = "POQtyColumn"
        Me.POQtyColumn.ReadOnly = True
        Me.POQtyColumn.Visible = False
        '
        'CancelDateColumn
        '
        Me.CancelDateColumn.HeaderText = "Cancel Date"
        Me.CancelDateColumn.Name = "CancelDateColumn"
        Me.CancelDateColumn.Visible = False
        '
        'IsClosedColumn
        '
        Me.IsClosedColumn.HeaderText = "Tutup"
        Me.IsClosedColumn.Name = "IsClosedColumn"
        Me.IsClosedColumn.Visible = False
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
        Me.CustomerMultiColumnComboBox.Location = New System.Drawing.Point(101, 43)
        Me.CustomerMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerMultiColumnComboBox.Name = "CustomerMultiColumnComboBox"
        Me.CustomerMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerMultiColumnComboBox.Size = New System.Drawing.Size(167, 22)
        Me.CustomerMultiColumnComboBox.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 46)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 13)
        Me.Label20.TabIndex = 111
        Me.Label20.Text = "Customer"
        '
        'PurchaseDateTimePicker
        '
        Me.PurchaseDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PurchaseDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.PurchaseDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.PurchaseDateTimePicker.Location = New System.Drawing.Point(776, 15)
        Me.PurchaseDateTimePicker.Name = "PurchaseDateTimePicker"
        Me.PurchaseDateTimePicker.Size = New System.Drawing.Size(249, 21)
        Me.PurchaseDateTimePicker.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(687, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Tanggal"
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
        Me.PurchaseNoMultiTypeTextBox.Location = New System.Drawing.Point(102, 14)
        Me.PurchaseNoMultiTypeTextBox.MaxLength = 100
        Me.PurchaseNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.PurchaseNoMultiTypeTextBox.MustFill = True
        Me.PurchaseNoMultiTypeTextBox.Name = "PurchaseNoMultiTypeTextBox"
        Me.PurchaseNoMultiTypeTextBox.Reformat = True
        Me.PurchaseNoMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.PurchaseNoMultiTypeTextBox.TabIndex = 0
        Me.PurchaseNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.All
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(11, 678)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(364, 46)
        Me.InfoLabel.TabIndex = 30
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1041, 733)
        Me.Panel1.TabIndex = 31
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
        Me.SplitButton2.Location = New System.Drawing.Point(666, 689)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 2
        Me.SplitButton2.SelectedItems = Me.SavePrintToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 204
        Me.SplitButton2.Text = "Save And Print"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(88, 19)
        Me.SavePrintToolStripMenuItem.Text = "Save And Print"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(1038, 661)
        Me.XtraTabControl1.TabIndex = 201
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1032, 633)
        Me.XtraTabPage1.Text = "SO"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.PurchaseDateTimePicker)
        Me.Panel2.Controls.Add(Me.FreightMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.InsertClipboardButton)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.PurchaseNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TaxMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.SalesManNoMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.GrandTotalMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.TaxValueMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.PPNLabel)
        Me.Panel2.Controls.Add(Me.ValidateCheckBox)
        Me.Panel2.Controls.Add(Me.DiscountValueMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.CustomerMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.AddCustomerButton)
        Me.Panel2.Controls.Add(Me.DiscountMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.SubTotalMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.CurrencyMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.SplitButton1)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.AddButton)
        Me.Panel2.Controls.Add(Me.RateMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.BarcodeMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TermsMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.POMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.BrowseSupplierButton)
        Me.Panel2.Controls.Add(Me.ShipViaMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.ShipToMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ExpectedDateDateDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.FOBMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.ClosePOCheckBox)
        Me.Panel2.Controls.Add(Me.IsTaxableCheckBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1032, 633)
        Me.Panel2.TabIndex = 0
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(805, 689)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 30
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'SaveCloseButton
        '
        Me.SaveCloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveCloseButton.Location = New System.Drawing.Point(605, 675)
        Me.SaveCloseButton.Name = "SaveCloseButton"
        Me.SaveCloseButton.Size = New System.Drawing.Size(99, 23)
        Me.SaveCloseButton.TabIndex = 160
        Me.SaveCloseButton.Text = "Simpan && Tutup"
        Me.SaveCloseButton.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TampilkanToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowCheckMargin = True
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(153, 26)
        '
        'TampilkanToolStripMenuItem
        '
        Me.TampilkanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefaultToolStripMenuItem1, Me.BeratToolStripMenuItem, Me.DimensiToolStripMenuItem, Me.BeratDanDimensiToolStripMenuItem})
        Me.TampilkanToolStripMenuItem.Name = "TampilkanToolStripMenuItem"
        Me.TampilkanToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.TampilkanToolStripMenuItem.Text = "Tampilkan"
        '
        'DefaultToolStripMenuItem1
        '
        Me.DefaultToolStripMenuItem1.Name = "DefaultToolStripMenuItem1"
        Me.DefaultToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.DefaultToolStripMenuItem1.Text = "Default"
        '
        'BeratToolStripMenuItem
        '
        Me.BeratToolStripMenuItem.Name = "BeratToolStripMenuItem"
        Me.BeratToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.BeratToolStripMenuItem.Text = "Berat"
        '
        'DimensiToolStripMenuItem
        '
        Me.DimensiToolStripMenuItem.Name = "DimensiToolStripMenuItem"
        Me.DimensiToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.DimensiToolStripMenuItem.Text = "Dimensi"
        '
        'BeratDanDimensiToolStripMenuItem
        '
        Me.BeratDanDimensiToolStripMenuItem.Name = "BeratDanDimensiToolStripMenuItem"
        Me.BeratDanDimensiToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.BeratDanDimensiToolStripMenuItem.Text = "Berat Dan Dimensi"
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(776, 159)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(249, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 201
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(687, 162)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 13)
        Me.Label19.TabIndex = 202
        Me.Label19.Text = "Cabang"
        '
        'SalesOrderForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1041, 733)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SalesOrderForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sales Order"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
