<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class WarehouseTransferForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GetClipboardButton = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductDetailColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ConvertionValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNumberColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.ToWarehouseMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.BarcodeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FromWarehouseMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TransferDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TransferNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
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
        Me.SaveButton.Location = New System.Drawing.Point(556, 468)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 8
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(637, 468)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 9
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No Transfer"
        '
        'GetClipboardButton
        '
        Me.GetClipboardButton.Location = New System.Drawing.Point(536, 75)
        Me.GetClipboardButton.Name = "GetClipboardButton"
        Me.GetClipboardButton.Size = New System.Drawing.Size(128, 23)
        Me.GetClipboardButton.TabIndex = 190
        Me.GetClipboardButton.Text = "Get From Clipboard"
        Me.GetClipboardButton.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(302, 59)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 183
        Me.Label25.Text = "Barcode"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.ProductDetailColumn, Me.ParentColumn, Me.DetailNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.ConvertionValueColumn, Me.SerialNumberColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(3, 104)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(704, 171)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 6
        '
        'ProductNoColumn
        '
        Me.ProductNoColumn.HeaderText = "NoProduct"
        Me.ProductNoColumn.Name = "ProductNoColumn"
        Me.ProductNoColumn.ReadOnly = True
        Me.ProductNoColumn.Visible = False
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
        'DetailNoColumn
        '
        Me.DetailNoColumn.HeaderText = "Detail No"
        Me.DetailNoColumn.Name = "DetailNoColumn"
        Me.DetailNoColumn.ReadOnly = True
        Me.DetailNoColumn.Visible = False
        '
        'ProductIDColumn
        '
        Me.ProductIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ProductIDColumn.ButtonText = "..."
        Me.ProductIDColumn.HeaderText = "No Produk"
        Me.ProductIDColumn.MaxLength = 32767
        Me.ProductIDColumn.Name = "ProductIDColumn"
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TypeString
        '
        'ProductNameColumn
        '
        Me.ProductNameColumn.HeaderText = "Nama Produk"
        Me.ProductNameColumn.Name = "ProductNameColumn"
        Me.ProductNameColumn.ReadOnly = True
        '
        'QtyColumn
        '
        Me.QtyColumn.HeaderText = "Qty"
        Me.QtyColumn.Name = "QtyColumn"
        Me.QtyColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.QtyColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TypeInt32
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ConvertionValueColumn
        '
        Me.ConvertionValueColumn.HeaderText = "ConvertionValue"
        Me.ConvertionValueColumn.Name = "ConvertionValueColumn"
        Me.ConvertionValueColumn.ReadOnly = True
        Me.ConvertionValueColumn.Visible = False
        '
        'SerialNumberColumn
        '
        Me.SerialNumberColumn.HeaderText = "Serial Number"
        Me.SerialNumberColumn.Name = "SerialNumberColumn"
        Me.SerialNumberColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SerialNumberColumn.Text = "SN"
        Me.SerialNumberColumn.UseColumnTextForButtonValue = True
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(501, 75)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(29, 23)
        Me.AddButton.TabIndex = 4
        Me.AddButton.Text = "+"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'ToWarehouseMultiColumnComboBox
        '
        Me.ToWarehouseMultiColumnComboBox.AcceptButton = Nothing
        Me.ToWarehouseMultiColumnComboBox.AllowNotChoose = False
        Me.ToWarehouseMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ToWarehouseMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ToWarehouseMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ToWarehouseMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToWarehouseMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ToWarehouseMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ToWarehouseMultiColumnComboBox.CueText = Nothing
        Me.ToWarehouseMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ToWarehouseMultiColumnComboBox.FormattingEnabled = True
        Me.ToWarehouseMultiColumnComboBox.IntegralHeight = False
        Me.ToWarehouseMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ToWarehouseMultiColumnComboBox.Location = New System.Drawing.Point(80, 74)
        Me.ToWarehouseMultiColumnComboBox.MessageBoxTitle = ""
        Me.ToWarehouseMultiColumnComboBox.Name = "ToWarehouseMultiColumnComboBox"
        Me.ToWarehouseMultiColumnComboBox.ShowVerticalGridline = True
        Me.ToWarehouseMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.ToWarehouseMultiColumnComboBox.TabIndex = 2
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
        Me.BarcodeMultiTypeTextBox.Location = New System.Drawing.Point(305, 75)
        Me.BarcodeMultiTypeTextBox.MaxLength = 100
        Me.BarcodeMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeMultiTypeTextBox.MustFill = False
        Me.BarcodeMultiTypeTextBox.Name = "BarcodeMultiTypeTextBox"
        Me.BarcodeMultiTypeTextBox.Reformat = True
        Me.BarcodeMultiTypeTextBox.ShowErrorProvider = False
        Me.BarcodeMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.BarcodeMultiTypeTextBox.TabIndex = 3
        Me.BarcodeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TypeString
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "Ke gudang"
        '
        'FromWarehouseMultiColumnComboBox
        '
        Me.FromWarehouseMultiColumnComboBox.AcceptButton = Nothing
        Me.FromWarehouseMultiColumnComboBox.AllowNotChoose = False
        Me.FromWarehouseMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FromWarehouseMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FromWarehouseMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FromWarehouseMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FromWarehouseMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FromWarehouseMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FromWarehouseMultiColumnComboBox.CueText = Nothing
        Me.FromWarehouseMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FromWarehouseMultiColumnComboBox.FormattingEnabled = True
        Me.FromWarehouseMultiColumnComboBox.IntegralHeight = False
        Me.FromWarehouseMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FromWarehouseMultiColumnComboBox.Location = New System.Drawing.Point(80, 44)
        Me.FromWarehouseMultiColumnComboBox.MessageBoxTitle = ""
        Me.FromWarehouseMultiColumnComboBox.Name = "FromWarehouseMultiColumnComboBox"
        Me.FromWarehouseMultiColumnComboBox.ShowVerticalGridline = True
        Me.FromWarehouseMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.FromWarehouseMultiColumnComboBox.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(11, 47)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 13)
        Me.Label20.TabIndex = 111
        Me.Label20.Text = "Dari gudang"
        '
        'TransferDateTimePicker
        '
        Me.TransferDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransferDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.TransferDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TransferDateTimePicker.Location = New System.Drawing.Point(529, 16)
        Me.TransferDateTimePicker.Name = "TransferDateTimePicker"
        Me.TransferDateTimePicker.Size = New System.Drawing.Size(179, 21)
        Me.TransferDateTimePicker.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(478, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Tanggal"
        '
        'TransferNoMultiTypeTextBox
        '
        Me.TransferNoMultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.TransferNoMultiTypeTextBox.AllowTextEmpty = False
        Me.TransferNoMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TransferNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TransferNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TransferNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TransferNoMultiTypeTextBox.CueText = ""
        Me.TransferNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TransferNoMultiTypeTextBox.DefaultValue = ""
        Me.TransferNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TransferNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TransferNoMultiTypeTextBox.Location = New System.Drawing.Point(81, 17)
        Me.TransferNoMultiTypeTextBox.MaxLength = 100
        Me.TransferNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.TransferNoMultiTypeTextBox.MustFill = True
        Me.TransferNoMultiTypeTextBox.Name = "TransferNoMultiTypeTextBox"
        Me.TransferNoMultiTypeTextBox.Reformat = True
        Me.TransferNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.TransferNoMultiTypeTextBox.TabIndex = 0
        Me.TransferNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TypeString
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(80, 281)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(409, 80)
        Me.DescriptionMultiTypeTextBox.TabIndex = 6
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TypeString
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(15, 431)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 46)
        Me.InfoLabel.TabIndex = 31
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(721, 503)
        Me.Panel1.TabIndex = 32
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(721, 405)
        Me.XtraTabControl1.TabIndex = 191
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(715, 377)
        Me.XtraTabPage1.Text = "Data Pemindahan Barang"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TransferDateTimePicker)
        Me.Panel2.Controls.Add(Me.GetClipboardButton)
        Me.Panel2.Controls.Add(Me.TransferNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.AddButton)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.ToWarehouseMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.FromWarehouseMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.BarcodeMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(715, 377)
        Me.Panel2.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 284)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = "Keterangan"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(475, 468)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 7
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'WarehouseTransferForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(721, 503)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WarehouseTransferForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gudang"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TransferNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TransferDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToWarehouseMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FromWarehouseMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents BarcodeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductDetailColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParentColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ConvertionValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNumberColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents GetClipboardButton As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
