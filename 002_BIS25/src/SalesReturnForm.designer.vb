Partial Class SalesReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.InsertClipboardButton = New System.Windows.Forms.Button()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ValidateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.DiscountValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.BarcodeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DiscountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SalesDiscountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.RealizeAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.RateMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.APAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.SupplierMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.BrowseDOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowseSIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.IsTaxableCheckBox = New System.Windows.Forms.CheckBox()
        Me.TaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductDetailColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RINoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RIDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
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
        Me.IDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNumberColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.IsClosedColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GrandTotalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TaxValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PPNLabel = New System.Windows.Forms.Label()
        Me.TransferDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.SubTotalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.AdjustmentNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowItemDetailTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TampilkanBeratToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TampilkanDimensiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TampilkanBeratDanDimensiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(706, 547)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 24
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(787, 547)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 25
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No Retur Jual"
        '
        'InsertClipboardButton
        '
        Me.InsertClipboardButton.Location = New System.Drawing.Point(262, 118)
        Me.InsertClipboardButton.Name = "InsertClipboardButton"
        Me.InsertClipboardButton.Size = New System.Drawing.Size(124, 23)
        Me.InsertClipboardButton.TabIndex = 184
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(103, 351)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(329, 110)
        Me.DescriptionMultiTypeTextBox.TabIndex = 15
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VTextBox
        '
        'ValidateCheckBox
        '
        Me.ValidateCheckBox.AutoSize = True
        Me.ValidateCheckBox.Location = New System.Drawing.Point(428, 48)
        Me.ValidateCheckBox.Name = "ValidateCheckBox"
        Me.ValidateCheckBox.Size = New System.Drawing.Size(81, 17)
        Me.ValidateCheckBox.TabIndex = 4
        Me.ValidateCheckBox.Text = "Sudah Valid"
        Me.ValidateCheckBox.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(9, 101)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 183
        Me.Label25.Text = "Barcode"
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
        Me.DiscountValueMultiTypeTextBox.Location = New System.Drawing.Point(657, 380)
        Me.DiscountValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountValueMultiTypeTextBox.MustFill = False
        Me.DiscountValueMultiTypeTextBox.Name = "DiscountValueMultiTypeTextBox"
        Me.DiscountValueMultiTypeTextBox.Reformat = True
        Me.DiscountValueMultiTypeTextBox.Size = New System.Drawing.Size(196, 21)
        Me.DiscountValueMultiTypeTextBox.TabIndex = 18
        Me.DiscountValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiscountValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VCurrencyTextBox
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(208, 117)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(29, 23)
        Me.AddButton.TabIndex = 7
        Me.AddButton.Text = "+"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(624, 384)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 176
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
        Me.BarcodeMultiTypeTextBox.Location = New System.Drawing.Point(12, 117)
        Me.BarcodeMultiTypeTextBox.MaxLength = 100
        Me.BarcodeMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeMultiTypeTextBox.MustFill = False
        Me.BarcodeMultiTypeTextBox.Name = "BarcodeMultiTypeTextBox"
        Me.BarcodeMultiTypeTextBox.Reformat = True
        Me.BarcodeMultiTypeTextBox.ShowErrorProvider = False
        Me.BarcodeMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.BarcodeMultiTypeTextBox.TabIndex = 6
        Me.BarcodeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VTextBox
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
        Me.DiscountMultiTypeTextBox.Location = New System.Drawing.Point(565, 380)
        Me.DiscountMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountMultiTypeTextBox.MustFill = False
        Me.DiscountMultiTypeTextBox.Name = "DiscountMultiTypeTextBox"
        Me.DiscountMultiTypeTextBox.Reformat = True
        Me.DiscountMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.DiscountMultiTypeTextBox.TabIndex = 17
        Me.DiscountMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiscountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VPercentageTextBox
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(486, 384)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 175
        Me.Label11.Text = "Disc"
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
        Me.SalesDiscountMultiColumnComboBox.Location = New System.Drawing.Point(677, 66)
        Me.SalesDiscountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesDiscountMultiColumnComboBox.Name = "SalesDiscountMultiColumnComboBox"
        Me.SalesDiscountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesDiscountMultiColumnComboBox.Size = New System.Drawing.Size(179, 22)
        Me.SalesDiscountMultiColumnComboBox.TabIndex = 12
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(607, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 13)
        Me.Label18.TabIndex = 172
        Me.Label18.Text = "Akun Diskon"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(371, 96)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox1.TabIndex = 8
        Me.CheckBox1.Text = "Cross Jurnal"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'RealizeAccountMultiColumnComboBox
        '
        Me.RealizeAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.RealizeAccountMultiColumnComboBox.AllowNotChoose = False
        Me.RealizeAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RealizeAccountMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.RealizeAccountMultiColumnComboBox.Location = New System.Drawing.Point(674, 122)
        Me.RealizeAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.RealizeAccountMultiColumnComboBox.Name = "RealizeAccountMultiColumnComboBox"
        Me.RealizeAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.RealizeAccountMultiColumnComboBox.Size = New System.Drawing.Size(179, 22)
        Me.RealizeAccountMultiColumnComboBox.TabIndex = 13
        Me.RealizeAccountMultiColumnComboBox.Visible = False
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(607, 126)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 13)
        Me.Label16.TabIndex = 169
        Me.Label16.Text = "Selisih Kurs"
        Me.Label16.Visible = False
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
        Me.RateMultiTypeTextBox.Location = New System.Drawing.Point(105, 73)
        Me.RateMultiTypeTextBox.MessageBoxTitle = ""
        Me.RateMultiTypeTextBox.MustFill = False
        Me.RateMultiTypeTextBox.Name = "RateMultiTypeTextBox"
        Me.RateMultiTypeTextBox.Reformat = True
        Me.RateMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.RateMultiTypeTextBox.TabIndex = 5
        Me.RateMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RateMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VNumericTextBox
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(10, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 165
        Me.Label7.Text = "Rate"
        '
        'APAccountMultiColumnComboBox
        '
        Me.APAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.APAccountMultiColumnComboBox.AllowNotChoose = False
        Me.APAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.APAccountMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.APAccountMultiColumnComboBox.Location = New System.Drawing.Point(677, 37)
        Me.APAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.APAccountMultiColumnComboBox.Name = "APAccountMultiColumnComboBox"
        Me.APAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.APAccountMultiColumnComboBox.Size = New System.Drawing.Size(179, 22)
        Me.APAccountMultiColumnComboBox.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(605, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 13)
        Me.Label9.TabIndex = 163
        Me.Label9.Text = "A/R Account"
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(326, 44)
        Me.BrowseSupplierButton.Name = "BrowseSupplierButton"
        Me.BrowseSupplierButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSupplierButton.TabIndex = 3
        Me.BrowseSupplierButton.Text = "..."
        Me.BrowseSupplierButton.UseVisualStyleBackColor = True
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
        Me.SupplierMultiColumnComboBox.Location = New System.Drawing.Point(105, 43)
        Me.SupplierMultiColumnComboBox.MessageBoxTitle = ""
        Me.SupplierMultiColumnComboBox.Name = "SupplierMultiColumnComboBox"
        Me.SupplierMultiColumnComboBox.ShowVerticalGridline = True
        Me.SupplierMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.SupplierMultiColumnComboBox.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(10, 46)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 13)
        Me.Label20.TabIndex = 160
        Me.Label20.Text = "Customer"
        '
        'SplitButton1
        '
        Me.SplitButton1.ClickedImage = "Clicked"
        Me.SplitButton1.DisabledImage = "Disabled"
        Me.SplitButton1.FocusedImage = "Focused"
        Me.SplitButton1.HoverImage = "Hover"
        Me.SplitButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton1.ImageKey = "Normal"
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowseDOToolStripMenuItem, Me.BrowseSIToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(326, 12)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 1
        Me.SplitButton1.SelectedItems = Me.BrowseSIToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(175, 23)
        Me.SplitButton1.TabIndex = 1
        Me.SplitButton1.Text = "Pilih Invoice"
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'BrowseDOToolStripMenuItem
        '
        Me.BrowseDOToolStripMenuItem.Name = "BrowseDOToolStripMenuItem"
        Me.BrowseDOToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.BrowseDOToolStripMenuItem.Text = "Pilih DO"
        '
        'BrowseSIToolStripMenuItem
        '
        Me.BrowseSIToolStripMenuItem.Name = "BrowseSIToolStripMenuItem"
        Me.BrowseSIToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.BrowseSIToolStripMenuItem.Text = "Pilih Invoice"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(624, 412)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 13)
        Me.Label14.TabIndex = 157
        Me.Label14.Text = "% ="
        '
        'IsTaxableCheckBox
        '
        Me.IsTaxableCheckBox.AutoSize = True
        Me.IsTaxableCheckBox.Location = New System.Drawing.Point(491, 95)
        Me.IsTaxableCheckBox.Name = "IsTaxableCheckBox"
        Me.IsTaxableCheckBox.Size = New System.Drawing.Size(52, 17)
        Me.IsTaxableCheckBox.TabIndex = 9
        Me.IsTaxableCheckBox.Text = "Pajak"
        Me.IsTaxableCheckBox.UseVisualStyleBackColor = True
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
        Me.TaxMultiTypeTextBox.Location = New System.Drawing.Point(565, 408)
        Me.TaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxMultiTypeTextBox.MustFill = False
        Me.TaxMultiTypeTextBox.Name = "TaxMultiTypeTextBox"
        Me.TaxMultiTypeTextBox.ReadOnly = True
        Me.TaxMultiTypeTextBox.Reformat = True
        Me.TaxMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.TaxMultiTypeTextBox.TabIndex = 19
        Me.TaxMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VTextBox
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.DetailNoColumn, Me.ParentColumn, Me.ProductDetailColumn, Me.PurchaseNoColumn, Me.PurchaseDetailNoColumn, Me.RINoColumn, Me.RIDetailNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.PriceColumn, Me.WeightColumn, Me.LengthColumn, Me.WidthColumn, Me.HeightColumn, Me.DiscountColumn, Me.DiscountValueColumn, Me.IsTaxableColumn, Me.TaxValueColumn, Me.SubTotalColumn, Me.WarehouseColumn, Me.IDColumn, Me.SerialNumberColumn, Me.DescriptionColumn, Me.IsClosedColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(3, 156)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(853, 189)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 14
        '
        'ProductNoColumn
        '
        Me.ProductNoColumn.HeaderText = "NoProduct"
        Me.ProductNoColumn.Name = "ProductNoColumn"
        Me.ProductNoColumn.ReadOnly = True
        Me.ProductNoColumn.Visible = False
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
        'PurchaseNoColumn
        '
        Me.PurchaseNoColumn.HeaderText = "PI No"
        Me.PurchaseNoColumn.Name = "PurchaseNoColumn"
        Me.PurchaseNoColumn.ReadOnly = True
        Me.PurchaseNoColumn.Visible = False
        '
        'PurchaseDetailNoColumn
        '
        Me.PurchaseDetailNoColumn.HeaderText = "PI Detail No"
        Me.PurchaseDetailNoColumn.Name = "PurchaseDetailNoColumn"
        Me.PurchaseDetailNoColumn.ReadOnly = True
        Me.PurchaseDetailNoColumn.Visible = False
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
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VTextBox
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VNumericTextBox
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
        Me.PriceColumn.HeaderText = "Harga / Unit"
        Me.PriceColumn.Name = "PriceColumn"
        Me.PriceColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VCurrencyTextBox
        '
        'WeightColumn
        '
        Me.WeightColumn.HeaderText = "Weight"
        Me.WeightColumn.Name = "WeightColumn"
        Me.WeightColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VNumericTextBox
        '
        'LengthColumn
        '
        Me.LengthColumn.HeaderText = "Length"
        Me.LengthColumn.Name = "LengthColumn"
        Me.LengthColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VNumericTextBox
        '
        'WidthColumn
        '
        Me.WidthColumn.HeaderText = "Width"
        Me.WidthColumn.Name = "WidthColumn"
        Me.WidthColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VNumericTextBox
        '
        'HeightColumn
        '
        Me.HeightColumn.HeaderText = "Height"
        Me.HeightColumn.Name = "HeightColumn"
        Me.HeightColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VNumericTextBox
        '
        'DiscountColumn
        '
        Me.DiscountColumn.HeaderText = "Disc"
        Me.DiscountColumn.Name = "DiscountColumn"
        '
        'DiscountValueColumn
        '
        Me.DiscountValueColumn.HeaderText = "Discount Value"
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
        Me.SubTotalColumn.HeaderText = "Sub Total"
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
        'IDColumn
        '
        Me.IDColumn.HeaderText = "Ref No"
        Me.IDColumn.Name = "IDColumn"
        Me.IDColumn.ReadOnly = True
        '
        'SerialNumberColumn
        '
        Me.SerialNumberColumn.HeaderText = "Serial Number"
        Me.SerialNumberColumn.Name = "SerialNumberColumn"
        Me.SerialNumberColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SerialNumberColumn.Text = "SN"
        Me.SerialNumberColumn.UseColumnTextForButtonValue = True
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.HeaderText = "Catatan"
        Me.DescriptionColumn.Name = "DescriptionColumn"
        '
        'IsClosedColumn
        '
        Me.IsClosedColumn.HeaderText = "Tutup"
        Me.IsClosedColumn.Name = "IsClosedColumn"
        Me.IsClosedColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.IsClosedColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.IsClosedColumn.Visible = False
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
        Me.GrandTotalMultiTypeTextBox.Location = New System.Drawing.Point(565, 437)
        Me.GrandTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.GrandTotalMultiTypeTextBox.MustFill = False
        Me.GrandTotalMultiTypeTextBox.Name = "GrandTotalMultiTypeTextBox"
        Me.GrandTotalMultiTypeTextBox.ReadOnly = True
        Me.GrandTotalMultiTypeTextBox.Reformat = True
        Me.GrandTotalMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.GrandTotalMultiTypeTextBox.TabIndex = 21
        Me.GrandTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GrandTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VTextBox
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(486, 441)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 156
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
        Me.TaxValueMultiTypeTextBox.Location = New System.Drawing.Point(657, 408)
        Me.TaxValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxValueMultiTypeTextBox.MustFill = False
        Me.TaxValueMultiTypeTextBox.Name = "TaxValueMultiTypeTextBox"
        Me.TaxValueMultiTypeTextBox.ReadOnly = True
        Me.TaxValueMultiTypeTextBox.Reformat = True
        Me.TaxValueMultiTypeTextBox.Size = New System.Drawing.Size(196, 21)
        Me.TaxValueMultiTypeTextBox.TabIndex = 20
        Me.TaxValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VTextBox
        '
        'PPNLabel
        '
        Me.PPNLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PPNLabel.AutoSize = True
        Me.PPNLabel.BackColor = System.Drawing.Color.Transparent
        Me.PPNLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPNLabel.Location = New System.Drawing.Point(486, 412)
        Me.PPNLabel.Name = "PPNLabel"
        Me.PPNLabel.Size = New System.Drawing.Size(28, 13)
        Me.PPNLabel.TabIndex = 155
        Me.PPNLabel.Text = "PPN"
        '
        'TransferDateTimePicker
        '
        Me.TransferDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransferDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.TransferDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TransferDateTimePicker.Location = New System.Drawing.Point(677, 8)
        Me.TransferDateTimePicker.Name = "TransferDateTimePicker"
        Me.TransferDateTimePicker.Size = New System.Drawing.Size(179, 21)
        Me.TransferDateTimePicker.TabIndex = 10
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
        Me.SubTotalMultiTypeTextBox.Location = New System.Drawing.Point(565, 351)
        Me.SubTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.SubTotalMultiTypeTextBox.MustFill = False
        Me.SubTotalMultiTypeTextBox.Name = "SubTotalMultiTypeTextBox"
        Me.SubTotalMultiTypeTextBox.ReadOnly = True
        Me.SubTotalMultiTypeTextBox.Reformat = True
        Me.SubTotalMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.SubTotalMultiTypeTextBox.TabIndex = 16
        Me.SubTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SubTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VTextBox
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(626, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Tanggal"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 355)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 152
        Me.Label1.Text = "Keterangan"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(486, 355)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 152
        Me.Label10.Text = "Sub Total"
        '
        'AdjustmentNoMultiTypeTextBox
        '
        Me.AdjustmentNoMultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.AdjustmentNoMultiTypeTextBox.AllowTextEmpty = False
        Me.AdjustmentNoMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AdjustmentNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.AdjustmentNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AdjustmentNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AdjustmentNoMultiTypeTextBox.CueText = ""
        Me.AdjustmentNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AdjustmentNoMultiTypeTextBox.DefaultValue = ""
        Me.AdjustmentNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AdjustmentNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AdjustmentNoMultiTypeTextBox.Location = New System.Drawing.Point(105, 14)
        Me.AdjustmentNoMultiTypeTextBox.MaxLength = 100
        Me.AdjustmentNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.AdjustmentNoMultiTypeTextBox.MustFill = True
        Me.AdjustmentNoMultiTypeTextBox.Name = "AdjustmentNoMultiTypeTextBox"
        Me.AdjustmentNoMultiTypeTextBox.Reformat = True
        Me.AdjustmentNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.AdjustmentNoMultiTypeTextBox.TabIndex = 0
        Me.AdjustmentNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.VTextBox
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 528)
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
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(866, 583)
        Me.Panel1.TabIndex = 31
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(865, 499)
        Me.XtraTabControl1.TabIndex = 185
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.Label32)
        Me.XtraTabPage1.Controls.Add(Me.VDataGridView1)
        Me.XtraTabPage1.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.TransferDateTimePicker)
        Me.XtraTabPage1.Controls.Add(Me.DiscountValueMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.InsertClipboardButton)
        Me.XtraTabPage1.Controls.Add(Me.Label12)
        Me.XtraTabPage1.Controls.Add(Me.AdjustmentNoMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.DiscountMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label2)
        Me.XtraTabPage1.Controls.Add(Me.Label11)
        Me.XtraTabPage1.Controls.Add(Me.ValidateCheckBox)
        Me.XtraTabPage1.Controls.Add(Me.Label14)
        Me.XtraTabPage1.Controls.Add(Me.Label6)
        Me.XtraTabPage1.Controls.Add(Me.TaxMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label25)
        Me.XtraTabPage1.Controls.Add(Me.IsTaxableCheckBox)
        Me.XtraTabPage1.Controls.Add(Me.GrandTotalMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.SplitButton1)
        Me.XtraTabPage1.Controls.Add(Me.Label13)
        Me.XtraTabPage1.Controls.Add(Me.AddButton)
        Me.XtraTabPage1.Controls.Add(Me.TaxValueMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label20)
        Me.XtraTabPage1.Controls.Add(Me.PPNLabel)
        Me.XtraTabPage1.Controls.Add(Me.SupplierMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.SubTotalMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.BarcodeMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label1)
        Me.XtraTabPage1.Controls.Add(Me.Label10)
        Me.XtraTabPage1.Controls.Add(Me.BrowseSupplierButton)
        Me.XtraTabPage1.Controls.Add(Me.Label9)
        Me.XtraTabPage1.Controls.Add(Me.APAccountMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.SalesDiscountMultiColumnComboBox)
        Me.XtraTabPage1.Controls.Add(Me.Label7)
        Me.XtraTabPage1.Controls.Add(Me.Label18)
        Me.XtraTabPage1.Controls.Add(Me.RateMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.CheckBox1)
        Me.XtraTabPage1.Controls.Add(Me.Label16)
        Me.XtraTabPage1.Controls.Add(Me.RealizeAccountMultiColumnComboBox)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(859, 471)
        Me.XtraTabPage1.Text = "Retur"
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(677, 94)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(179, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 207
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(625, 547)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 23
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(627, 97)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 208
        Me.Label32.Text = "Cabang"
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
        Me.SplitButton2.Location = New System.Drawing.Point(486, 547)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 2
        Me.SplitButton2.SelectedItems = Me.SavePrintToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 22
        Me.SplitButton2.Text = "Save Dan Print"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save Dan Print"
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
        'SalesReturnForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(866, 583)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SalesReturnForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Retur Jual"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
