Partial Public Class PurchaseReturnForm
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
        Me.GetClipboardButton = New System.Windows.Forms.Button()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ValidateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.RealizeAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.BarcodeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.RateMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.APAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.SupplierMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.BrowseRIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowsePIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.IsTaxableCheckBox = New System.Windows.Forms.CheckBox()
        Me.TaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RINoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RIDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PriceColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(824, 516)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 21
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(905, 516)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 22
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No Retur Beli"
        '
        'GetClipboardButton
        '
        Me.GetClipboardButton.Location = New System.Drawing.Point(289, 111)
        Me.GetClipboardButton.Name = "GetClipboardButton"
        Me.GetClipboardButton.Size = New System.Drawing.Size(128, 23)
        Me.GetClipboardButton.TabIndex = 186
        Me.GetClipboardButton.Text = "Get From Clipboard"
        Me.GetClipboardButton.UseVisualStyleBackColor = True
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(95, 343)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(312, 87)
        Me.DescriptionMultiTypeTextBox.TabIndex = 14
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoSpecialField
        '
        'ValidateCheckBox
        '
        Me.ValidateCheckBox.AutoSize = True
        Me.ValidateCheckBox.Location = New System.Drawing.Point(530, 79)
        Me.ValidateCheckBox.Name = "ValidateCheckBox"
        Me.ValidateCheckBox.Size = New System.Drawing.Size(81, 17)
        Me.ValidateCheckBox.TabIndex = 7
        Me.ValidateCheckBox.Text = "Sudah Valid"
        Me.ValidateCheckBox.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(12, 96)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 183
        Me.Label25.Text = "Barcode"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(328, 79)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox1.TabIndex = 5
        Me.CheckBox1.Text = "Cross Jurnal"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(211, 112)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(29, 23)
        Me.AddButton.TabIndex = 9
        Me.AddButton.Text = "+"
        Me.AddButton.UseVisualStyleBackColor = True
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
        Me.RealizeAccountMultiColumnComboBox.Location = New System.Drawing.Point(677, 111)
        Me.RealizeAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.RealizeAccountMultiColumnComboBox.Name = "RealizeAccountMultiColumnComboBox"
        Me.RealizeAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.RealizeAccountMultiColumnComboBox.Size = New System.Drawing.Size(288, 22)
        Me.RealizeAccountMultiColumnComboBox.TabIndex = 12
        Me.RealizeAccountMultiColumnComboBox.Visible = False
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
        Me.BarcodeMultiTypeTextBox.Location = New System.Drawing.Point(15, 112)
        Me.BarcodeMultiTypeTextBox.MaxLength = 100
        Me.BarcodeMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeMultiTypeTextBox.MustFill = False
        Me.BarcodeMultiTypeTextBox.Name = "BarcodeMultiTypeTextBox"
        Me.BarcodeMultiTypeTextBox.Reformat = True
        Me.BarcodeMultiTypeTextBox.ShowErrorProvider = False
        Me.BarcodeMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.BarcodeMultiTypeTextBox.TabIndex = 8
        Me.BarcodeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoSpecialField
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(590, 116)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 13)
        Me.Label16.TabIndex = 167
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
        Me.RateMultiTypeTextBox.Location = New System.Drawing.Point(107, 75)
        Me.RateMultiTypeTextBox.MessageBoxTitle = ""
        Me.RateMultiTypeTextBox.MustFill = False
        Me.RateMultiTypeTextBox.Name = "RateMultiTypeTextBox"
        Me.RateMultiTypeTextBox.Reformat = True
        Me.RateMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.RateMultiTypeTextBox.TabIndex = 4
        Me.RateMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RateMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TwoDigitDecimalPlance
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(12, 78)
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
        Me.APAccountMultiColumnComboBox.Location = New System.Drawing.Point(786, 44)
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
        Me.Label9.Location = New System.Drawing.Point(714, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 163
        Me.Label9.Text = "A/P Account"
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(328, 46)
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
        Me.SupplierMultiColumnComboBox.Location = New System.Drawing.Point(107, 45)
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
        Me.Label20.Location = New System.Drawing.Point(12, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 13)
        Me.Label20.TabIndex = 160
        Me.Label20.Text = "Supplier"
        '
        'SplitButton1
        '
        Me.SplitButton1.ClickedImage = "Clicked"
        Me.SplitButton1.DisabledImage = "Disabled"
        Me.SplitButton1.FocusedImage = "Focused"
        Me.SplitButton1.HoverImage = "Hover"
        Me.SplitButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton1.ImageKey = "Normal"
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowseRIToolStripMenuItem, Me.BrowsePIToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(328, 14)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 1
        Me.SplitButton1.SelectedItems = Me.BrowsePIToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(175, 23)
        Me.SplitButton1.TabIndex = 1
        Me.SplitButton1.Text = "Pilih Invoice"
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'BrowseRIToolStripMenuItem
        '
        Me.BrowseRIToolStripMenuItem.Name = "BrowseRIToolStripMenuItem"
        Me.BrowseRIToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.BrowseRIToolStripMenuItem.Text = "Pilih RI"
        '
        'BrowsePIToolStripMenuItem
        '
        Me.BrowsePIToolStripMenuItem.Name = "BrowsePIToolStripMenuItem"
        Me.BrowsePIToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.BrowsePIToolStripMenuItem.Text = "Pilih Invoice"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(730, 375)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 13)
        Me.Label14.TabIndex = 157
        Me.Label14.Text = "% ="
        '
        'IsTaxableCheckBox
        '
        Me.IsTaxableCheckBox.AutoSize = True
        Me.IsTaxableCheckBox.Location = New System.Drawing.Point(449, 77)
        Me.IsTaxableCheckBox.Name = "IsTaxableCheckBox"
        Me.IsTaxableCheckBox.Size = New System.Drawing.Size(52, 17)
        Me.IsTaxableCheckBox.TabIndex = 6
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
        Me.TaxMultiTypeTextBox.Location = New System.Drawing.Point(671, 371)
        Me.TaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxMultiTypeTextBox.MustFill = False
        Me.TaxMultiTypeTextBox.Name = "TaxMultiTypeTextBox"
        Me.TaxMultiTypeTextBox.ReadOnly = True
        Me.TaxMultiTypeTextBox.Reformat = True
        Me.TaxMultiTypeTextBox.Size = New System.Drawing.Size(53, 21)
        Me.TaxMultiTypeTextBox.TabIndex = 16
        Me.TaxMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoSpecialField
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.PurchaseNoColumn, Me.PurchaseDetailNoColumn, Me.RINoColumn, Me.RIDetailNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.PriceColumn, Me.IsTaxableColumn, Me.TaxValueColumn, Me.SubTotalColumn, Me.WarehouseColumn, Me.IDColumn, Me.SerialNumberColumn, Me.DescriptionColumn, Me.IsClosedColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(3, 139)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(974, 198)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 13
        '
        'ProductNoColumn
        '
        Me.ProductNoColumn.HeaderText = "NoProduct"
        Me.ProductNoColumn.Name = "ProductNoColumn"
        Me.ProductNoColumn.ReadOnly = True
        Me.ProductNoColumn.Visible = False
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
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoSpecialField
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TwoDigitDecimalPlance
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
        Me.PriceColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.CommaSeparator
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
        Me.GrandTotalMultiTypeTextBox.Location = New System.Drawing.Point(671, 400)
        Me.GrandTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.GrandTotalMultiTypeTextBox.MustFill = False
        Me.GrandTotalMultiTypeTextBox.Name = "GrandTotalMultiTypeTextBox"
        Me.GrandTotalMultiTypeTextBox.ReadOnly = True
        Me.GrandTotalMultiTypeTextBox.Reformat = True
        Me.GrandTotalMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.GrandTotalMultiTypeTextBox.TabIndex = 18
        Me.GrandTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GrandTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoSpecialField
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(592, 404)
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
        Me.TaxValueMultiTypeTextBox.Location = New System.Drawing.Point(763, 371)
        Me.TaxValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.TaxValueMultiTypeTextBox.MustFill = False
        Me.TaxValueMultiTypeTextBox.Name = "TaxValueMultiTypeTextBox"
        Me.TaxValueMultiTypeTextBox.ReadOnly = True
        Me.TaxValueMultiTypeTextBox.Reformat = True
        Me.TaxValueMultiTypeTextBox.Size = New System.Drawing.Size(196, 21)
        Me.TaxValueMultiTypeTextBox.TabIndex = 17
        Me.TaxValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoSpecialField
        '
        'PPNLabel
        '
        Me.PPNLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PPNLabel.AutoSize = True
        Me.PPNLabel.BackColor = System.Drawing.Color.Transparent
        Me.PPNLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPNLabel.Location = New System.Drawing.Point(592, 375)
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
        Me.TransferDateTimePicker.Location = New System.Drawing.Point(786, 15)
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
        Me.SubTotalMultiTypeTextBox.Location = New System.Drawing.Point(671, 343)
        Me.SubTotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.SubTotalMultiTypeTextBox.MustFill = False
        Me.SubTotalMultiTypeTextBox.Name = "SubTotalMultiTypeTextBox"
        Me.SubTotalMultiTypeTextBox.ReadOnly = True
        Me.SubTotalMultiTypeTextBox.Reformat = True
        Me.SubTotalMultiTypeTextBox.Size = New System.Drawing.Size(288, 21)
        Me.SubTotalMultiTypeTextBox.TabIndex = 15
        Me.SubTotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SubTotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoSpecialField
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(735, 19)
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
        Me.Label1.Location = New System.Drawing.Point(10, 347)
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
        Me.Label10.Location = New System.Drawing.Point(592, 347)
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
        Me.AdjustmentNoMultiTypeTextBox.Location = New System.Drawing.Point(107, 16)
        Me.AdjustmentNoMultiTypeTextBox.MaxLength = 100
        Me.AdjustmentNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.AdjustmentNoMultiTypeTextBox.MustFill = True
        Me.AdjustmentNoMultiTypeTextBox.Name = "AdjustmentNoMultiTypeTextBox"
        Me.AdjustmentNoMultiTypeTextBox.Reformat = True
        Me.AdjustmentNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.AdjustmentNoMultiTypeTextBox.TabIndex = 0
        Me.AdjustmentNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoSpecialField
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 497)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 46)
        Me.InfoLabel.TabIndex = 30
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 552)
        Me.Panel1.TabIndex = 31
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 12)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(978, 469)
        Me.XtraTabControl1.TabIndex = 187
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(972, 441)
        Me.XtraTabPage1.Text = "Retur"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TransferDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.GetClipboardButton)
        Me.Panel2.Controls.Add(Me.TaxMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.AdjustmentNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.GrandTotalMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ValidateCheckBox)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TaxValueMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.PPNLabel)
        Me.Panel2.Controls.Add(Me.IsTaxableCheckBox)
        Me.Panel2.Controls.Add(Me.SubTotalMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.SplitButton1)
        Me.Panel2.Controls.Add(Me.AddButton)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.RealizeAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.SupplierMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.BarcodeMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.BrowseSupplierButton)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.RateMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.APAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(972, 441)
        Me.Panel2.TabIndex = 0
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
        Me.SplitButton2.Location = New System.Drawing.Point(604, 516)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 19
        Me.SplitButton2.Text = "Preview"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.SavePrintToolStripMenuItem.Text = "Simpan Dan Print"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(743, 516)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 20
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(786, 72)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(179, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 187
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(736, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 188
        Me.Label3.Text = "Cabang"
        '
        'PurchaseReturnForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 552)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PurchaseReturnForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Retur Beli"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
