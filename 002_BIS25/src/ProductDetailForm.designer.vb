Partial Class ProductDetailForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OutofOrderCheckBox = New System.Windows.Forms.CheckBox()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BrowseImageButton = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.WarehouseMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.SalesReturnAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CaptureButton = New System.Windows.Forms.Button()
        Me.SalesAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.SalesPriceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowseSalesPriceButton = New System.Windows.Forms.Button()
        Me.SalesDiscountAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.BarcodeNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.UnitNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SMSIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CategoryIDMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.ProductIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ProductNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.LanguageVDataGridView = New IxroRel.Control.VDataGridView()
        Me.LanguageNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LanguageNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductPhotoXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label49 = New System.Windows.Forms.Label()
        Me.SalesOrderPriceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.LanguageVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProductPhotoXtraTabPage.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(4, 370)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.VDataGridView1.Size = New System.Drawing.Size(697, 301)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 16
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
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCapital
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numerical
        '
        'UnitColumn
        '
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 719)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 19
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(548, 719)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 18
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(467, 719)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 17
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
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
        Me.Panel1.Size = New System.Drawing.Size(716, 750)
        Me.Panel1.TabIndex = 101
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(710, 702)
        Me.XtraTabControl1.TabIndex = 140
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.ProductPhotoXtraTabPage})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(704, 674)
        Me.XtraTabPage1.Text = "Data Product Group"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label49)
        Me.Panel2.Controls.Add(Me.SalesOrderPriceMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.OutofOrderCheckBox)
        Me.Panel2.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.BrowseImageButton)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.DeleteButton)
        Me.Panel2.Controls.Add(Me.WarehouseMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.SalesReturnAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.CaptureButton)
        Me.Panel2.Controls.Add(Me.SalesAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Controls.Add(Me.SalesPriceMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.BrowseSalesPriceButton)
        Me.Panel2.Controls.Add(Me.SalesDiscountAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.BarcodeNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.UnitNameMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.SMSIDMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.CategoryIDMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.ProductIDMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.ProductNameMultiTypeTextBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(704, 674)
        Me.Panel2.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "No Produk"
        '
        'OutofOrderCheckBox
        '
        Me.OutofOrderCheckBox.AutoSize = True
        Me.OutofOrderCheckBox.Location = New System.Drawing.Point(345, 38)
        Me.OutofOrderCheckBox.Name = "OutofOrderCheckBox"
        Me.OutofOrderCheckBox.Size = New System.Drawing.Size(88, 17)
        Me.OutofOrderCheckBox.TabIndex = 2
        Me.OutofOrderCheckBox.Text = "Out of Order"
        Me.OutofOrderCheckBox.UseVisualStyleBackColor = True
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(345, 15)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "Kode Barcode"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(444, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(199, 174)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 114
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 106
        Me.Label3.Text = "Nama Produk"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(3, 294)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(83, 13)
        Me.Label23.TabIndex = 133
        Me.Label23.Text = "Akun Retur Jual"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 111
        Me.Label6.Text = "Kode SMS"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(1, 265)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(81, 13)
        Me.Label22.TabIndex = 132
        Me.Label22.Text = "Akun Penjualan"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 107
        Me.Label4.Text = "Kategori"
        '
        'BrowseImageButton
        '
        Me.BrowseImageButton.Location = New System.Drawing.Point(574, 190)
        Me.BrowseImageButton.Name = "BrowseImageButton"
        Me.BrowseImageButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseImageButton.TabIndex = 14
        Me.BrowseImageButton.Text = "..."
        Me.BrowseImageButton.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(1, 158)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 13)
        Me.Label20.TabIndex = 139
        Me.Label20.Text = "Gudang"
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(610, 190)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(26, 23)
        Me.DeleteButton.TabIndex = 15
        Me.DeleteButton.Text = "X"
        Me.DeleteButton.UseVisualStyleBackColor = True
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
        Me.WarehouseMultiColumnComboBox.Location = New System.Drawing.Point(126, 154)
        Me.WarehouseMultiColumnComboBox.MessageBoxTitle = ""
        Me.WarehouseMultiColumnComboBox.Name = "WarehouseMultiColumnComboBox"
        Me.WarehouseMultiColumnComboBox.ShowVerticalGridline = True
        Me.WarehouseMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.WarehouseMultiColumnComboBox.TabIndex = 6
        '
        'SalesReturnAccountMultiColumnComboBox
        '
        Me.SalesReturnAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesReturnAccountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesReturnAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesReturnAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesReturnAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesReturnAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesReturnAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesReturnAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesReturnAccountMultiColumnComboBox.CueText = Nothing
        Me.SalesReturnAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesReturnAccountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesReturnAccountMultiColumnComboBox.IntegralHeight = False
        Me.SalesReturnAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesReturnAccountMultiColumnComboBox.Location = New System.Drawing.Point(126, 290)
        Me.SalesReturnAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesReturnAccountMultiColumnComboBox.Name = "SalesReturnAccountMultiColumnComboBox"
        Me.SalesReturnAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesReturnAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesReturnAccountMultiColumnComboBox.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(4, 188)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 113
        Me.Label10.Text = "Satuan"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(403, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 117
        Me.Label21.Text = "Photo"
        '
        'CaptureButton
        '
        Me.CaptureButton.Location = New System.Drawing.Point(510, 190)
        Me.CaptureButton.Name = "CaptureButton"
        Me.CaptureButton.Size = New System.Drawing.Size(58, 23)
        Me.CaptureButton.TabIndex = 13
        Me.CaptureButton.Text = "Capture"
        Me.CaptureButton.UseVisualStyleBackColor = True
        '
        'SalesAccountMultiColumnComboBox
        '
        Me.SalesAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesAccountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesAccountMultiColumnComboBox.CueText = Nothing
        Me.SalesAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesAccountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesAccountMultiColumnComboBox.IntegralHeight = False
        Me.SalesAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesAccountMultiColumnComboBox.Location = New System.Drawing.Point(126, 261)
        Me.SalesAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesAccountMultiColumnComboBox.Name = "SalesAccountMultiColumnComboBox"
        Me.SalesAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesAccountMultiColumnComboBox.TabIndex = 10
        '
        'SalesPriceMultiTypeTextBox
        '
        Me.SalesPriceMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.SalesPriceMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesPriceMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SalesPriceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesPriceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SalesPriceMultiTypeTextBox.CueText = ""
        Me.SalesPriceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SalesPriceMultiTypeTextBox.DefaultValue = ""
        Me.SalesPriceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesPriceMultiTypeTextBox.FormatOnLostFocus = True
        Me.SalesPriceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SalesPriceMultiTypeTextBox.Location = New System.Drawing.Point(127, 207)
        Me.SalesPriceMultiTypeTextBox.MessageBoxTitle = ""
        Me.SalesPriceMultiTypeTextBox.MustFill = True
        Me.SalesPriceMultiTypeTextBox.Name = "SalesPriceMultiTypeTextBox"
        Me.SalesPriceMultiTypeTextBox.Reformat = True
        Me.SalesPriceMultiTypeTextBox.ShowErrorProvider = False
        Me.SalesPriceMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.SalesPriceMultiTypeTextBox.TabIndex = 9
        Me.SalesPriceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalesPriceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TriggerDecimal
        '
        'BrowseSalesPriceButton
        '
        Me.BrowseSalesPriceButton.Location = New System.Drawing.Point(177, 178)
        Me.BrowseSalesPriceButton.Name = "BrowseSalesPriceButton"
        Me.BrowseSalesPriceButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseSalesPriceButton.TabIndex = 8
        Me.BrowseSalesPriceButton.Text = "..."
        Me.BrowseSalesPriceButton.UseVisualStyleBackColor = True
        '
        'SalesDiscountAccountMultiColumnComboBox
        '
        Me.SalesDiscountAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesDiscountAccountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesDiscountAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesDiscountAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesDiscountAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesDiscountAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesDiscountAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesDiscountAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesDiscountAccountMultiColumnComboBox.CueText = Nothing
        Me.SalesDiscountAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesDiscountAccountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesDiscountAccountMultiColumnComboBox.IntegralHeight = False
        Me.SalesDiscountAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesDiscountAccountMultiColumnComboBox.Location = New System.Drawing.Point(126, 317)
        Me.SalesDiscountAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesDiscountAccountMultiColumnComboBox.Name = "SalesDiscountAccountMultiColumnComboBox"
        Me.SalesDiscountAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesDiscountAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesDiscountAccountMultiColumnComboBox.TabIndex = 12
        '
        'BarcodeNoMultiTypeTextBox
        '
        Me.BarcodeNoMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.BarcodeNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BarcodeNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.BarcodeNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BarcodeNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BarcodeNoMultiTypeTextBox.CueText = ""
        Me.BarcodeNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BarcodeNoMultiTypeTextBox.DefaultValue = ""
        Me.BarcodeNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BarcodeNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BarcodeNoMultiTypeTextBox.Location = New System.Drawing.Point(126, 102)
        Me.BarcodeNoMultiTypeTextBox.MaxLength = 50
        Me.BarcodeNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeNoMultiTypeTextBox.MustFill = False
        Me.BarcodeNoMultiTypeTextBox.Name = "BarcodeNoMultiTypeTextBox"
        Me.BarcodeNoMultiTypeTextBox.Reformat = True
        Me.BarcodeNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.BarcodeNoMultiTypeTextBox.TabIndex = 4
        Me.BarcodeNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCapital
        '
        'UnitNameMultiTypeTextBox
        '
        Me.UnitNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.UnitNameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UnitNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.UnitNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UnitNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UnitNameMultiTypeTextBox.CueText = ""
        Me.UnitNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UnitNameMultiTypeTextBox.DefaultValue = ""
        Me.UnitNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UnitNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UnitNameMultiTypeTextBox.Location = New System.Drawing.Point(129, 181)
        Me.UnitNameMultiTypeTextBox.MaxLength = 3
        Me.UnitNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.UnitNameMultiTypeTextBox.MustFill = False
        Me.UnitNameMultiTypeTextBox.Name = "UnitNameMultiTypeTextBox"
        Me.UnitNameMultiTypeTextBox.Reformat = True
        Me.UnitNameMultiTypeTextBox.Size = New System.Drawing.Size(42, 21)
        Me.UnitNameMultiTypeTextBox.TabIndex = 7
        Me.UnitNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCapital
        '
        'SMSIDMultiTypeTextBox
        '
        Me.SMSIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.SMSIDMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SMSIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SMSIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SMSIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SMSIDMultiTypeTextBox.CueText = ""
        Me.SMSIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SMSIDMultiTypeTextBox.DefaultValue = ""
        Me.SMSIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SMSIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SMSIDMultiTypeTextBox.Location = New System.Drawing.Point(126, 128)
        Me.SMSIDMultiTypeTextBox.MaxLength = 20
        Me.SMSIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.SMSIDMultiTypeTextBox.MustFill = False
        Me.SMSIDMultiTypeTextBox.Name = "SMSIDMultiTypeTextBox"
        Me.SMSIDMultiTypeTextBox.Reformat = True
        Me.SMSIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.SMSIDMultiTypeTextBox.TabIndex = 5
        Me.SMSIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCapital
        '
        'CategoryIDMultiColumnComboBox
        '
        Me.CategoryIDMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.CategoryIDMultiColumnComboBox.AllowNotChoose = False
        Me.CategoryIDMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CategoryIDMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CategoryIDMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CategoryIDMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.CategoryIDMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.CategoryIDMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CategoryIDMultiColumnComboBox.CueText = Nothing
        Me.CategoryIDMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CategoryIDMultiColumnComboBox.FormattingEnabled = True
        Me.CategoryIDMultiColumnComboBox.IntegralHeight = False
        Me.CategoryIDMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CategoryIDMultiColumnComboBox.Location = New System.Drawing.Point(127, 75)
        Me.CategoryIDMultiColumnComboBox.MessageBoxTitle = ""
        Me.CategoryIDMultiColumnComboBox.Name = "CategoryIDMultiColumnComboBox"
        Me.CategoryIDMultiColumnComboBox.ShowVerticalGridline = True
        Me.CategoryIDMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.CategoryIDMultiColumnComboBox.TabIndex = 3
        '
        'ProductIDMultiTypeTextBox
        '
        Me.ProductIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.ProductIDMultiTypeTextBox.AllowTextEmpty = False
        Me.ProductIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ProductIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ProductIDMultiTypeTextBox.CueText = ""
        Me.ProductIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProductIDMultiTypeTextBox.DefaultValue = ""
        Me.ProductIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ProductIDMultiTypeTextBox.Location = New System.Drawing.Point(126, 23)
        Me.ProductIDMultiTypeTextBox.MaxLength = 100
        Me.ProductIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.ProductIDMultiTypeTextBox.MustFill = True
        Me.ProductIDMultiTypeTextBox.Name = "ProductIDMultiTypeTextBox"
        Me.ProductIDMultiTypeTextBox.Reformat = True
        Me.ProductIDMultiTypeTextBox.ShowErrorProvider = False
        Me.ProductIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ProductIDMultiTypeTextBox.TabIndex = 0
        Me.ProductIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCapital
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(3, 211)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Harga Jual"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(3, 321)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 13)
        Me.Label24.TabIndex = 134
        Me.Label24.Text = "Akun Disc Penjualan"
        '
        'ProductNameMultiTypeTextBox
        '
        Me.ProductNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.ProductNameMultiTypeTextBox.AllowTextEmpty = False
        Me.ProductNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ProductNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ProductNameMultiTypeTextBox.CueText = ""
        Me.ProductNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProductNameMultiTypeTextBox.DefaultValue = ""
        Me.ProductNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ProductNameMultiTypeTextBox.Location = New System.Drawing.Point(126, 49)
        Me.ProductNameMultiTypeTextBox.MaxLength = 100
        Me.ProductNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.ProductNameMultiTypeTextBox.MustFill = True
        Me.ProductNameMultiTypeTextBox.Name = "ProductNameMultiTypeTextBox"
        Me.ProductNameMultiTypeTextBox.Reformat = True
        Me.ProductNameMultiTypeTextBox.ShowErrorProvider = False
        Me.ProductNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ProductNameMultiTypeTextBox.TabIndex = 2
        Me.ProductNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCapital
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.LanguageVDataGridView)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(704, 551)
        Me.XtraTabPage2.Text = "Bahasa"
        '
        'LanguageVDataGridView
        '
        Me.LanguageVDataGridView.AllowUserToAddRows = False
        Me.LanguageVDataGridView.AllowUserToDeleteRows = False
        Me.LanguageVDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.LanguageVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.LanguageVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LanguageNoColumn, Me.LanguageNameColumn, Me.DataGridViewTextBoxColumn1})
        Me.LanguageVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LanguageVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.LanguageVDataGridView.Name = "LanguageVDataGridView"
        Me.LanguageVDataGridView.RowHeadersVisible = False
        Me.LanguageVDataGridView.RowHeadersWidth = 45
        Me.LanguageVDataGridView.Size = New System.Drawing.Size(704, 551)
        Me.LanguageVDataGridView.StartFromZero = True
        Me.LanguageVDataGridView.TabIndex = 11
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
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Nama Produk"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 300
        '
        'ProductPhotoXtraTabPage
        '
        Me.ProductPhotoXtraTabPage.Controls.Add(Me.ListView1)
        Me.ProductPhotoXtraTabPage.Name = "ProductPhotoXtraTabPage"
        Me.ProductPhotoXtraTabPage.Size = New System.Drawing.Size(704, 551)
        Me.ProductPhotoXtraTabPage.Text = "Photo Lainnya"
        '
        'ListView1
        '
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(704, 551)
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
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(3, 237)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 13)
        Me.Label49.TabIndex = 173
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
        Me.SalesOrderPriceMultiTypeTextBox.Location = New System.Drawing.Point(126, 234)
        Me.SalesOrderPriceMultiTypeTextBox.MessageBoxTitle = ""
        Me.SalesOrderPriceMultiTypeTextBox.MustFill = True
        Me.SalesOrderPriceMultiTypeTextBox.Name = "SalesOrderPriceMultiTypeTextBox"
        Me.SalesOrderPriceMultiTypeTextBox.Reformat = True
        Me.SalesOrderPriceMultiTypeTextBox.ShowErrorProvider = False
        Me.SalesOrderPriceMultiTypeTextBox.Size = New System.Drawing.Size(195, 21)
        Me.SalesOrderPriceMultiTypeTextBox.TabIndex = 172
        Me.SalesOrderPriceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalesOrderPriceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TriggerDecimal
        '
        'ProductDetailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(716, 750)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductDetailForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Grup Produk"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.LanguageVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProductPhotoXtraTabPage.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
