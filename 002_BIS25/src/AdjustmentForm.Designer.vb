Partial Class AdjustmentForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GetClipboardButton = New System.Windows.Forms.Button()
        Me.ValidateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.BrowseItemTransferOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.IsPositiveCheckBox = New System.Windows.Forms.CheckBox()
        Me.BarcodeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ItemTransferOutDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductDetailColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemTransferOutNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.PriceColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.WarehouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SerialNumberColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.AdjusmentAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TransferDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.AdjustmentNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(893, 453)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 13
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(974, 453)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No Penyesuaian"
        '
        'GetClipboardButton
        '
        Me.GetClipboardButton.Location = New System.Drawing.Point(613, 4)
        Me.GetClipboardButton.Name = "GetClipboardButton"
        Me.GetClipboardButton.Size = New System.Drawing.Size(128, 23)
        Me.GetClipboardButton.TabIndex = 6
        Me.GetClipboardButton.Text = "Get From Clipboard"
        Me.GetClipboardButton.UseVisualStyleBackColor = True
        '
        'ValidateCheckBox
        '
        Me.ValidateCheckBox.AutoSize = True
        Me.ValidateCheckBox.Location = New System.Drawing.Point(478, 10)
        Me.ValidateCheckBox.Name = "ValidateCheckBox"
        Me.ValidateCheckBox.Size = New System.Drawing.Size(81, 17)
        Me.ValidateCheckBox.TabIndex = 3
        Me.ValidateCheckBox.Text = "Sudah Valid"
        Me.ValidateCheckBox.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(334, 37)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 180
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
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowseItemTransferOutToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(613, 34)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = Me.BrowseItemTransferOutToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(186, 23)
        Me.SplitButton1.TabIndex = 7
        Me.SplitButton1.Text = "Pilih Bukti Barang Keluar"
        Me.SplitButton1.UseVisualStyleBackColor = True
        Me.SplitButton1.Visible = False
        '
        'BrowseItemTransferOutToolStripMenuItem
        '
        Me.BrowseItemTransferOutToolStripMenuItem.Name = "BrowseItemTransferOutToolStripMenuItem"
        Me.BrowseItemTransferOutToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.BrowseItemTransferOutToolStripMenuItem.Text = "Pilih Bukti Barang Keluar"
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(578, 32)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(29, 23)
        Me.AddButton.TabIndex = 5
        Me.AddButton.Text = "+"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'IsPositiveCheckBox
        '
        Me.IsPositiveCheckBox.AutoSize = True
        Me.IsPositiveCheckBox.Location = New System.Drawing.Point(337, 10)
        Me.IsPositiveCheckBox.Name = "IsPositiveCheckBox"
        Me.IsPositiveCheckBox.Size = New System.Drawing.Size(109, 17)
        Me.IsPositiveCheckBox.TabIndex = 2
        Me.IsPositiveCheckBox.Text = "Penyesuaian Nilai"
        Me.IsPositiveCheckBox.UseVisualStyleBackColor = True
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
        Me.BarcodeMultiTypeTextBox.Location = New System.Drawing.Point(382, 32)
        Me.BarcodeMultiTypeTextBox.MaxLength = 100
        Me.BarcodeMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeMultiTypeTextBox.MustFill = False
        Me.BarcodeMultiTypeTextBox.Name = "BarcodeMultiTypeTextBox"
        Me.BarcodeMultiTypeTextBox.Reformat = True
        Me.BarcodeMultiTypeTextBox.ShowErrorProvider = False
        Me.BarcodeMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.BarcodeMultiTypeTextBox.TabIndex = 4
        Me.BarcodeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.CustomFormat
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ItemTransferOutDetailNoColumn, Me.DetailNoColumn, Me.ProductDetailColumn, Me.ParentColumn, Me.ItemTransferOutNoColumn, Me.ProductNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.UnitColumn, Me.QtyColumn, Me.PriceColumn, Me.WarehouseColumn, Me.SerialNumberColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 63)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(1058, 244)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 9
        '
        'ItemTransferOutDetailNoColumn
        '
        Me.ItemTransferOutDetailNoColumn.HeaderText = "Item Transfer Out Detail No"
        Me.ItemTransferOutDetailNoColumn.Name = "ItemTransferOutDetailNoColumn"
        Me.ItemTransferOutDetailNoColumn.ReadOnly = True
        Me.ItemTransferOutDetailNoColumn.Visible = False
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
        Me.ProductDetailColumn.HeaderText = "Product Detail"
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
        'ItemTransferOutNoColumn
        '
        Me.ItemTransferOutNoColumn.HeaderText = "Item Transfer Out"
        Me.ItemTransferOutNoColumn.Name = "ItemTransferOutNoColumn"
        Me.ItemTransferOutNoColumn.ReadOnly = True
        Me.ItemTransferOutNoColumn.Visible = False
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
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.CustomFormat
        '
        'ProductNameColumn
        '
        Me.ProductNameColumn.HeaderText = "Nama Produk"
        Me.ProductNameColumn.Name = "ProductNameColumn"
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'QtyColumn
        '
        Me.QtyColumn.HeaderText = "Qty Penyesuaian"
        Me.QtyColumn.Name = "QtyColumn"
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Qty
        '
        'PriceColumn
        '
        Me.PriceColumn.HeaderText = "Harga / Unit"
        Me.PriceColumn.Name = "PriceColumn"
        Me.PriceColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        Me.PriceColumn.Visible = False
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
        'AdjusmentAccountNoMultiColumnComboBox
        '
        Me.AdjusmentAccountNoMultiColumnComboBox.AcceptButton = Nothing
        Me.AdjusmentAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.AdjusmentAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.AdjusmentAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AdjusmentAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.AdjusmentAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AdjusmentAccountNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.AdjusmentAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AdjusmentAccountNoMultiColumnComboBox.CueText = Nothing
        Me.AdjusmentAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.AdjusmentAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.AdjusmentAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.AdjusmentAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.AdjusmentAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(107, 33)
        Me.AdjusmentAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.AdjusmentAccountNoMultiColumnComboBox.Name = "AdjusmentAccountNoMultiColumnComboBox"
        Me.AdjusmentAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.AdjusmentAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.AdjusmentAccountNoMultiColumnComboBox.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 36)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(89, 13)
        Me.Label20.TabIndex = 111
        Me.Label20.Text = "Akun Penyesuian"
        '
        'TransferDateTimePicker
        '
        Me.TransferDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransferDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.TransferDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TransferDateTimePicker.Location = New System.Drawing.Point(883, 3)
        Me.TransferDateTimePicker.Name = "TransferDateTimePicker"
        Me.TransferDateTimePicker.Size = New System.Drawing.Size(166, 21)
        Me.TransferDateTimePicker.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(814, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Tanggal"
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
        Me.AdjustmentNoMultiTypeTextBox.Location = New System.Drawing.Point(108, 6)
        Me.AdjustmentNoMultiTypeTextBox.MaxLength = 100
        Me.AdjustmentNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.AdjustmentNoMultiTypeTextBox.MustFill = True
        Me.AdjustmentNoMultiTypeTextBox.Name = "AdjustmentNoMultiTypeTextBox"
        Me.AdjustmentNoMultiTypeTextBox.Reformat = True
        Me.AdjustmentNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.AdjustmentNoMultiTypeTextBox.TabIndex = 0
        Me.AdjustmentNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.CustomFormat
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(81, 313)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(406, 100)
        Me.DescriptionMultiTypeTextBox.TabIndex = 10
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.CustomFormat
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 430)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 46)
        Me.InfoLabel.TabIndex = 30
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.VDataGridView1)
        Me.Panel1.Controls.Add(Me.GetClipboardButton)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.TransferDateTimePicker)
        Me.Panel1.Controls.Add(Me.ValidateCheckBox)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SplitButton1)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.AddButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.IsPositiveCheckBox)
        Me.Panel1.Controls.Add(Me.BarcodeMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.AdjustmentNoMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.AdjusmentAccountNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1061, 502)
        Me.Panel1.TabIndex = 31
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 316)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 192
        Me.Label1.Text = "Keterangan"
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
        Me.SplitButton2.Location = New System.Drawing.Point(673, 453)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 11
        Me.SplitButton2.Text = "Preview"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save and Print"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(812, 453)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 12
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(883, 33)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 193
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(814, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 194
        Me.Label9.Text = "Cabang"
        '
        'AdjustmentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1061, 502)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AdjustmentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Penyesuaian"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
