<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ReceivedItemsForm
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GetClipboardButton = New System.Windows.Forms.Button()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ValidateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.DONoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BarcodeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.BrowsePOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FOBMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ShipDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ShipViaMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseOrderNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PurchaseOrderDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.PriceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.QtyInvoicedColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyReturnColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WarehouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.POIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNumberColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.SupplierMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PurchaseDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PurchaseNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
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
        Me.Label32 = New System.Windows.Forms.Label()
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
        Me.SaveButton.Location = New System.Drawing.Point(707, 453)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 16
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(788, 453)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 17
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No Penerimaan"
        '
        'GetClipboardButton
        '
        Me.GetClipboardButton.Location = New System.Drawing.Point(301, 151)
        Me.GetClipboardButton.Name = "GetClipboardButton"
        Me.GetClipboardButton.Size = New System.Drawing.Size(128, 23)
        Me.GetClipboardButton.TabIndex = 187
        Me.GetClipboardButton.Text = "Get From Clipboard"
        Me.GetClipboardButton.UseVisualStyleBackColor = True
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(603, 98)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(249, 90)
        Me.DescriptionMultiTypeTextBox.TabIndex = 12
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'ValidateCheckBox
        '
        Me.ValidateCheckBox.AutoSize = True
        Me.ValidateCheckBox.Location = New System.Drawing.Point(317, 13)
        Me.ValidateCheckBox.Name = "ValidateCheckBox"
        Me.ValidateCheckBox.Size = New System.Drawing.Size(81, 17)
        Me.ValidateCheckBox.TabIndex = 1
        Me.ValidateCheckBox.Text = "Sudah Valid"
        Me.ValidateCheckBox.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(12, 129)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 183
        Me.Label25.Text = "Barcode"
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(299, 97)
        Me.BrowseSupplierButton.Name = "BrowseSupplierButton"
        Me.BrowseSupplierButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSupplierButton.TabIndex = 5
        Me.BrowseSupplierButton.Text = "..."
        Me.BrowseSupplierButton.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(299, 124)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(29, 23)
        Me.AddButton.TabIndex = 8
        Me.AddButton.Text = "+"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'DONoMultiTypeTextBox
        '
        Me.DONoMultiTypeTextBox.AcceptButton = Nothing
        Me.DONoMultiTypeTextBox.AllowTextEmpty = False
        Me.DONoMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.DONoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DONoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DONoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DONoMultiTypeTextBox.CueText = ""
        Me.DONoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DONoMultiTypeTextBox.DefaultValue = ""
        Me.DONoMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.DONoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DONoMultiTypeTextBox.Location = New System.Drawing.Point(105, 40)
        Me.DONoMultiTypeTextBox.MaxLength = 100
        Me.DONoMultiTypeTextBox.MessageBoxTitle = ""
        Me.DONoMultiTypeTextBox.MustFill = True
        Me.DONoMultiTypeTextBox.Name = "DONoMultiTypeTextBox"
        Me.DONoMultiTypeTextBox.Reformat = True
        Me.DONoMultiTypeTextBox.Size = New System.Drawing.Size(249, 21)
        Me.DONoMultiTypeTextBox.TabIndex = 2
        Me.DONoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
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
        Me.BarcodeMultiTypeTextBox.Location = New System.Drawing.Point(105, 126)
        Me.BarcodeMultiTypeTextBox.MaxLength = 100
        Me.BarcodeMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeMultiTypeTextBox.MustFill = False
        Me.BarcodeMultiTypeTextBox.Name = "BarcodeMultiTypeTextBox"
        Me.BarcodeMultiTypeTextBox.Reformat = True
        Me.BarcodeMultiTypeTextBox.ShowErrorProvider = False
        Me.BarcodeMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.BarcodeMultiTypeTextBox.TabIndex = 7
        Me.BarcodeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 131
        Me.Label1.Text = "No DO"
        '
        'SplitButton1
        '
        Me.SplitButton1.ClickedImage = "Clicked"
        Me.SplitButton1.DisabledImage = "Disabled"
        Me.SplitButton1.FocusedImage = "Focused"
        Me.SplitButton1.HoverImage = "Hover"
        Me.SplitButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton1.ImageKey = "Normal"
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowsePOToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(334, 97)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = Me.BrowsePOToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton1.TabIndex = 6
        Me.SplitButton1.Text = "Pilih PO"
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'BrowsePOToolStripMenuItem
        '
        Me.BrowsePOToolStripMenuItem.Name = "BrowsePOToolStripMenuItem"
        Me.BrowsePOToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.BrowsePOToolStripMenuItem.Text = "Pilih PO"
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
        Me.FOBMultiColumnComboBox.Location = New System.Drawing.Point(603, 12)
        Me.FOBMultiColumnComboBox.MessageBoxTitle = ""
        Me.FOBMultiColumnComboBox.Name = "FOBMultiColumnComboBox"
        Me.FOBMultiColumnComboBox.ShowVerticalGridline = True
        Me.FOBMultiColumnComboBox.Size = New System.Drawing.Size(249, 22)
        Me.FOBMultiColumnComboBox.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(514, 16)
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
        Me.ShipDateDateTimePicker.Location = New System.Drawing.Point(603, 71)
        Me.ShipDateDateTimePicker.Name = "ShipDateDateTimePicker"
        Me.ShipDateDateTimePicker.Size = New System.Drawing.Size(249, 21)
        Me.ShipDateDateTimePicker.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(514, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 127
        Me.Label3.Text = "Keterangan"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(514, 78)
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
        Me.ShipViaMultiColumnComboBox.Location = New System.Drawing.Point(603, 41)
        Me.ShipViaMultiColumnComboBox.MessageBoxTitle = ""
        Me.ShipViaMultiColumnComboBox.Name = "ShipViaMultiColumnComboBox"
        Me.ShipViaMultiColumnComboBox.ShowVerticalGridline = True
        Me.ShipViaMultiColumnComboBox.Size = New System.Drawing.Size(249, 22)
        Me.ShipViaMultiColumnComboBox.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(514, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 125
        Me.Label4.Text = "Ship Via"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DetailNoColumn, Me.PurchaseOrderNoColumn, Me.PurchaseOrderDetailNoColumn, Me.ProductNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.PriceColumn, Me.UnitColumn, Me.QtyInvoicedColumn, Me.QtyReturnColumn, Me.WarehouseColumn, Me.POIDColumn, Me.SerialNumberColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(13, 206)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(839, 186)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 13
        '
        'DetailNoColumn
        '
        Me.DetailNoColumn.HeaderText = "Detail No"
        Me.DetailNoColumn.Name = "DetailNoColumn"
        Me.DetailNoColumn.ReadOnly = True
        Me.DetailNoColumn.Visible = False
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
        Me.PurchaseOrderDetailNoColumn.HeaderText = "PO detail No"
        Me.PurchaseOrderDetailNoColumn.Name = "PurchaseOrderDetailNoColumn"
        Me.PurchaseOrderDetailNoColumn.ReadOnly = True
        Me.PurchaseOrderDetailNoColumn.Visible = False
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
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'PriceColumn
        '
        DataGridViewCellStyle9.NullValue = "0"
        Me.PriceColumn.DefaultCellStyle = DataGridViewCellStyle9
        Me.PriceColumn.HeaderText = "PriceColumn"
        Me.PriceColumn.Name = "PriceColumn"
        Me.PriceColumn.ReadOnly = True
        Me.PriceColumn.Visible = False
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'QtyInvoicedColumn
        '
        Me.QtyInvoicedColumn.HeaderText = "Qty Invoice"
        Me.QtyInvoicedColumn.Name = "QtyInvoicedColumn"
        Me.QtyInvoicedColumn.ReadOnly = True
        Me.QtyInvoicedColumn.Visible = False
        '
        'QtyReturnColumn
        '
        Me.QtyReturnColumn.HeaderText = "Qty Return"
        Me.QtyReturnColumn.Name = "QtyReturnColumn"
        Me.QtyReturnColumn.ReadOnly = True
        Me.QtyReturnColumn.Visible = False
        '
        'WarehouseColumn
        '
        Me.WarehouseColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WarehouseColumn.HeaderText = "Gudang"
        Me.WarehouseColumn.Name = "WarehouseColumn"
        Me.WarehouseColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'POIDColumn
        '
        Me.POIDColumn.HeaderText = "PO No"
        Me.POIDColumn.Name = "POIDColumn"
        Me.POIDColumn.ReadOnly = True
        '
        'SerialNumberColumn
        '
        Me.SerialNumberColumn.HeaderText = "Serial Number"
        Me.SerialNumberColumn.Name = "SerialNumberColumn"
        Me.SerialNumberColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SerialNumberColumn.Text = "SN"
        Me.SerialNumberColumn.UseColumnTextForButtonValue = True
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
        Me.SupplierMultiColumnComboBox.Location = New System.Drawing.Point(105, 98)
        Me.SupplierMultiColumnComboBox.MessageBoxTitle = ""
        Me.SupplierMultiColumnComboBox.Name = "SupplierMultiColumnComboBox"
        Me.SupplierMultiColumnComboBox.ShowVerticalGridline = True
        Me.SupplierMultiColumnComboBox.Size = New System.Drawing.Size(189, 22)
        Me.SupplierMultiColumnComboBox.TabIndex = 4
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 102)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 13)
        Me.Label20.TabIndex = 111
        Me.Label20.Text = "Supplier"
        '
        'PurchaseDateTimePicker
        '
        Me.PurchaseDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.PurchaseDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.PurchaseDateTimePicker.Location = New System.Drawing.Point(105, 69)
        Me.PurchaseDateTimePicker.Name = "PurchaseDateTimePicker"
        Me.PurchaseDateTimePicker.Size = New System.Drawing.Size(189, 21)
        Me.PurchaseDateTimePicker.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 72)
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
        Me.PurchaseNoMultiTypeTextBox.Location = New System.Drawing.Point(105, 13)
        Me.PurchaseNoMultiTypeTextBox.MaxLength = 100
        Me.PurchaseNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.PurchaseNoMultiTypeTextBox.MustFill = True
        Me.PurchaseNoMultiTypeTextBox.Name = "PurchaseNoMultiTypeTextBox"
        Me.PurchaseNoMultiTypeTextBox.Reformat = True
        Me.PurchaseNoMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.PurchaseNoMultiTypeTextBox.TabIndex = 0
        Me.PurchaseNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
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
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(866, 488)
        Me.Panel1.TabIndex = 31
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 4)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(865, 423)
        Me.XtraTabControl1.TabIndex = 188
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(859, 395)
        Me.XtraTabPage1.Text = "Pembelian"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.FOBMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Controls.Add(Me.GetClipboardButton)
        Me.Panel2.Controls.Add(Me.PurchaseNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ValidateCheckBox)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.PurchaseDateTimePicker)
        Me.Panel2.Controls.Add(Me.BrowseSupplierButton)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.AddButton)
        Me.Panel2.Controls.Add(Me.SupplierMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.DONoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.BarcodeMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ShipViaMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.SplitButton1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.ShipDateDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(859, 395)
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
        Me.SplitButton2.Location = New System.Drawing.Point(487, 453)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 14
        Me.SplitButton2.Text = "Preview"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save & Print"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(626, 453)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 15
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(105, 153)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(190, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 213
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(12, 158)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 214
        Me.Label32.Text = "Cabang"
        '
        'ReceivedItemsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(866, 488)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReceivedItemsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Penerimaan Barang"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PurchaseNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PurchaseDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents SupplierMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ShipDateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ShipViaMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FOBMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents BrowsePOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DONoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BrowseSupplierButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseOrderNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseOrderDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents PriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents QtyInvoicedColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyReturnColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WarehouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents POIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNumberColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents BarcodeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ValidateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GetClipboardButton As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
End Class
