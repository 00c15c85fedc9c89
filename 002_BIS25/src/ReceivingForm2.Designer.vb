<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReceivingForm2
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ValidateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DriverNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ShipDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.BrowseSalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShipmentNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.SalesNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SalesDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SupplierNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SupplierNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.WarehouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ConvertionValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNumberColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ShippingTypeNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ShippingDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ShippingNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(105, 134)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = true
        Me.DescriptionMultiTypeTextBox.MustFill = false
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = true
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(326, 69)
        Me.DescriptionMultiTypeTextBox.TabIndex = 6
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(762, 461)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = true
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 138)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 202
        Me.Label3.Text = "Keterangan"
        '
        'ValidateCheckBox
        '
        Me.ValidateCheckBox.AutoSize = true
        Me.ValidateCheckBox.Location = New System.Drawing.Point(343, 71)
        Me.ValidateCheckBox.Name = "ValidateCheckBox"
        Me.ValidateCheckBox.Size = New System.Drawing.Size(81, 17)
        Me.ValidateCheckBox.TabIndex = 3
        Me.ValidateCheckBox.Text = "Sudah Valid"
        Me.ValidateCheckBox.UseVisualStyleBackColor = true
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 135
        Me.Label1.Text = "Penerima"
        '
        'DriverNameMultiTypeTextBox
        '
        Me.DriverNameMultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.DriverNameMultiTypeTextBox.AllowTextEmpty = false
        Me.DriverNameMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.DriverNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DriverNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Italic)
        Me.DriverNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DriverNameMultiTypeTextBox.CueText = ""
        Me.DriverNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DriverNameMultiTypeTextBox.DefaultValue = ""
        Me.DriverNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.DriverNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DriverNameMultiTypeTextBox.Location = New System.Drawing.Point(105, 75)
        Me.DriverNameMultiTypeTextBox.MaxLength = 100
        Me.DriverNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.DriverNameMultiTypeTextBox.MustFill = true
        Me.DriverNameMultiTypeTextBox.Name = "DriverNameMultiTypeTextBox"
        Me.DriverNameMultiTypeTextBox.Reformat = true
        Me.DriverNameMultiTypeTextBox.ShowErrorProvider = false
        Me.DriverNameMultiTypeTextBox.Size = New System.Drawing.Size(207, 21)
        Me.DriverNameMultiTypeTextBox.TabIndex = 2
        Me.DriverNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(681, 461)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 12
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = true
        '
        'ShipDateDateTimePicker
        '
        Me.ShipDateDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ShipDateDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ShipDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ShipDateDateTimePicker.Location = New System.Drawing.Point(623, 46)
        Me.ShipDateDateTimePicker.Name = "ShipDateDateTimePicker"
        Me.ShipDateDateTimePicker.Size = New System.Drawing.Size(207, 21)
        Me.ShipDateDateTimePicker.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = true
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(504, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 131
        Me.Label5.Text = "Ship Date"
        '
        'SplitButton1
        '
        Me.SplitButton1.ClickedImage = "Clicked"
        Me.SplitButton1.DisabledImage = "Disabled"
        Me.SplitButton1.FocusedImage = "Focused"
        Me.SplitButton1.HoverImage = "Hover"
        Me.SplitButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton1.ImageKey = "Normal"
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowseSalesToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(343, 96)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = true
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = Me.BrowseSalesToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton1.TabIndex = 5
        Me.SplitButton1.Text = "Pilih Pembelian"
        Me.SplitButton1.UseVisualStyleBackColor = true
        '
        'BrowseSalesToolStripMenuItem
        '
        Me.BrowseSalesToolStripMenuItem.Name = "BrowseSalesToolStripMenuItem"
        Me.BrowseSalesToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.BrowseSalesToolStripMenuItem.Text = "Pilih Pembelian"
        '
        'ShipmentNoMultiColumnComboBox
        '
        Me.ShipmentNoMultiColumnComboBox.AcceptButton = Nothing
        Me.ShipmentNoMultiColumnComboBox.AllowNotChoose = false
        Me.ShipmentNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ShipmentNoMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ShipmentNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ShipmentNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ShipmentNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ShipmentNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ShipmentNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Italic)
        Me.ShipmentNoMultiColumnComboBox.CueText = Nothing
        Me.ShipmentNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ShipmentNoMultiColumnComboBox.FormattingEnabled = true
        Me.ShipmentNoMultiColumnComboBox.IntegralHeight = false
        Me.ShipmentNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ShipmentNoMultiColumnComboBox.Location = New System.Drawing.Point(623, 16)
        Me.ShipmentNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.ShipmentNoMultiColumnComboBox.Name = "ShipmentNoMultiColumnComboBox"
        Me.ShipmentNoMultiColumnComboBox.ShowVerticalGridline = true
        Me.ShipmentNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.ShipmentNoMultiColumnComboBox.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = true
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(504, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 130
        Me.Label4.Text = "Ship Via"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToAddRows = false
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.ProductIDColumn, Me.SalesNoColumn, Me.SalesDetailNoColumn, Me.PurchaseIDColumn, Me.ProductNameColumn, Me.SupplierNoColumn, Me.SupplierNameColumn, Me.QtyColumn, Me.UnitColumn, Me.WarehouseColumn, Me.ConvertionValueColumn, Me.SerialNumberColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(4, 209)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = false
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(843, 191)
        Me.VDataGridView1.StartFromZero = true
        Me.VDataGridView1.TabIndex = 9
        '
        'ProductNoColumn
        '
        Me.ProductNoColumn.HeaderText = "NoProduct"
        Me.ProductNoColumn.Name = "ProductNoColumn"
        Me.ProductNoColumn.ReadOnly = true
        Me.ProductNoColumn.Visible = false
        '
        'ProductIDColumn
        '
        Me.ProductIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ProductIDColumn.ButtonText = "..."
        Me.ProductIDColumn.HeaderText = "No Produk"
        Me.ProductIDColumn.MaxLength = 32767
        Me.ProductIDColumn.Name = "ProductIDColumn"
        Me.ProductIDColumn.ReadOnly = true
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SalesNoColumn
        '
        Me.SalesNoColumn.HeaderText = "Sales No"
        Me.SalesNoColumn.Name = "SalesNoColumn"
        Me.SalesNoColumn.Visible = false
        '
        'SalesDetailNoColumn
        '
        Me.SalesDetailNoColumn.HeaderText = "Sales Detail No"
        Me.SalesDetailNoColumn.Name = "SalesDetailNoColumn"
        Me.SalesDetailNoColumn.Visible = false
        '
        'PurchaseIDColumn
        '
        Me.PurchaseIDColumn.HeaderText = "No Faktur"
        Me.PurchaseIDColumn.Name = "PurchaseIDColumn"
        '
        'ProductNameColumn
        '
        Me.ProductNameColumn.HeaderText = "Nama Produk"
        Me.ProductNameColumn.Name = "ProductNameColumn"
        Me.ProductNameColumn.ReadOnly = true
        '
        'SupplierNoColumn
        '
        Me.SupplierNoColumn.HeaderText = "No Supplier"
        Me.SupplierNoColumn.Name = "SupplierNoColumn"
        Me.SupplierNoColumn.Visible = false
        '
        'SupplierNameColumn
        '
        Me.SupplierNameColumn.HeaderText = "Nama Supplier"
        Me.SupplierNameColumn.Name = "SupplierNameColumn"
        '
        'QtyColumn
        '
        Me.QtyColumn.HeaderText = "Qty"
        Me.QtyColumn.Name = "QtyColumn"
        Me.QtyColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.QtyColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DecimalNumber
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WarehouseColumn
        '
        Me.WarehouseColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WarehouseColumn.HeaderText = "Gudang"
        Me.WarehouseColumn.Name = "WarehouseColumn"
        Me.WarehouseColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WarehouseColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'ConvertionValueColumn
        '
        Me.ConvertionValueColumn.HeaderText = "ConvertionValue"
        Me.ConvertionValueColumn.Name = "ConvertionValueColumn"
        Me.ConvertionValueColumn.ReadOnly = true
        Me.ConvertionValueColumn.Visible = false
        '
        'SerialNumberColumn
        '
        Me.SerialNumberColumn.HeaderText = "Serial Number"
        Me.SerialNumberColumn.Name = "SerialNumberColumn"
        Me.SerialNumberColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SerialNumberColumn.Text = "SN"
        Me.SerialNumberColumn.UseColumnTextForButtonValue = true
        '
        'ShippingTypeNoMultiColumnComboBox
        '
        Me.ShippingTypeNoMultiColumnComboBox.AcceptButton = Nothing
        Me.ShippingTypeNoMultiColumnComboBox.AllowNotChoose = false
        Me.ShippingTypeNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ShippingTypeNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ShippingTypeNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ShippingTypeNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ShippingTypeNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ShippingTypeNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Italic)
        Me.ShippingTypeNoMultiColumnComboBox.CueText = Nothing
        Me.ShippingTypeNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ShippingTypeNoMultiColumnComboBox.FormattingEnabled = true
        Me.ShippingTypeNoMultiColumnComboBox.IntegralHeight = false
        Me.ShippingTypeNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ShippingTypeNoMultiColumnComboBox.Location = New System.Drawing.Point(105, 104)
        Me.ShippingTypeNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.ShippingTypeNoMultiColumnComboBox.Name = "ShippingTypeNoMultiColumnComboBox"
        Me.ShippingTypeNoMultiColumnComboBox.ShowVerticalGridline = true
        Me.ShippingTypeNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.ShippingTypeNoMultiColumnComboBox.TabIndex = 4
        '
        'Label20
        '
        Me.Label20.AutoSize = true
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 107)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(27, 13)
        Me.Label20.TabIndex = 111
        Me.Label20.Text = "FOB"
        '
        'ShippingDateTimePicker
        '
        Me.ShippingDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ShippingDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ShippingDateTimePicker.Location = New System.Drawing.Point(105, 46)
        Me.ShippingDateTimePicker.Name = "ShippingDateTimePicker"
        Me.ShippingDateTimePicker.Size = New System.Drawing.Size(206, 21)
        Me.ShippingDateTimePicker.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Tanggal"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No Shipping"
        '
        'ShippingNoMultiTypeTextBox
        '
        Me.ShippingNoMultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.ShippingNoMultiTypeTextBox.AllowTextEmpty = false
        Me.ShippingNoMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.ShippingNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ShippingNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Italic)
        Me.ShippingNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ShippingNoMultiTypeTextBox.CueText = ""
        Me.ShippingNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ShippingNoMultiTypeTextBox.DefaultValue = ""
        Me.ShippingNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.ShippingNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ShippingNoMultiTypeTextBox.Location = New System.Drawing.Point(105, 17)
        Me.ShippingNoMultiTypeTextBox.MaxLength = 100
        Me.ShippingNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.ShippingNoMultiTypeTextBox.MustFill = true
        Me.ShippingNoMultiTypeTextBox.Name = "ShippingNoMultiTypeTextBox"
        Me.ShippingNoMultiTypeTextBox.Reformat = true
        Me.ShippingNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ShippingNoMultiTypeTextBox.TabIndex = 0
        Me.ShippingNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 438)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 46)
        Me.InfoLabel.TabIndex = 31
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = false
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(846, 496)
        Me.Panel1.TabIndex = 36
        '
        'SplitButton2
        '
        Me.SplitButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SplitButton2.ClickedImage = "Clicked"
        Me.SplitButton2.DisabledImage = "Disabled"
        Me.SplitButton2.FocusedImage = "Focused"
        Me.SplitButton2.HoverImage = "Hover"
        Me.SplitButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton2.ImageKey = "Normal"
        Me.SplitButton2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SavePrintToolStripMenuItem})
        Me.SplitButton2.Location = New System.Drawing.Point(479, 461)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = true
        Me.SplitButton2.SelectedIndex = 2
        Me.SplitButton2.SelectedItems = Me.SavePrintToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(115, 23)
        Me.SplitButton2.TabIndex = 10
        Me.SplitButton2.Text = "Simpan && Print"
        Me.SplitButton2.UseVisualStyleBackColor = true
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SavePrintToolStripMenuItem.Text = "Simpan && Print"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(600, 461)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 11
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = true
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 4)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(840, 431)
        Me.XtraTabControl1.TabIndex = 203
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(834, 403)
        Me.XtraTabPage1.Text = "Shipping"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ShippingNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.ValidateCheckBox)
        Me.Panel2.Controls.Add(Me.ShippingDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.DriverNameMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ShippingTypeNoMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.ShipDateDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.ShipmentNoMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.SplitButton1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(834, 403)
        Me.Panel2.TabIndex = 0
        '
        'ReceivingForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(846, 496)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ReceivingForm2"
        Me.Text = "Shipping"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel1.ResumeLayout(false)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit
        Me.XtraTabControl1.ResumeLayout(false)
        Me.XtraTabPage1.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents ShippingTypeNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ShippingDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ShippingNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents BrowseSalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShipDateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ShipmentNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DriverNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ValidateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents SalesNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalesDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WarehouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ConvertionValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNumberColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
