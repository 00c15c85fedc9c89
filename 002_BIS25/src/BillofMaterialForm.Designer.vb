<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BillofMaterialForm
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
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.GetClipboardButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BoMTitleMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ProductBrowseButton = New System.Windows.Forms.Button()
        Me.AddProductButton = New System.Windows.Forms.Button()
        Me.ProductNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.IsSuspendedCheckBox = New System.Windows.Forms.CheckBox()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.WarehouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ExpenseVDataGridView = New IxroRel.Control.VDataGridView()
        Me.ConvertionCostNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConvertionCostIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ConvertionCostNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HourColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.CostColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.TotalCostColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.TotalExpenseMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BoMIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowsePOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Preview1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExpenseVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(750, 442)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 12
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(831, 442)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'GetClipboardButton
        '
        Me.GetClipboardButton.Location = New System.Drawing.Point(451, 63)
        Me.GetClipboardButton.Name = "GetClipboardButton"
        Me.GetClipboardButton.Size = New System.Drawing.Size(128, 23)
        Me.GetClipboardButton.TabIndex = 6
        Me.GetClipboardButton.Text = "Get From Clipboard"
        Me.GetClipboardButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 13)
        Me.Label3.TabIndex = 139
        Me.Label3.Text = "Nama Bill of Material"
        '
        'BoMTitleMultiTypeTextBox
        '
        Me.BoMTitleMultiTypeTextBox.AcceptButton = Nothing
        Me.BoMTitleMultiTypeTextBox.AllowTextEmpty = False
        Me.BoMTitleMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BoMTitleMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.BoMTitleMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BoMTitleMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BoMTitleMultiTypeTextBox.CueText = ""
        Me.BoMTitleMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BoMTitleMultiTypeTextBox.DefaultValue = ""
        Me.BoMTitleMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BoMTitleMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BoMTitleMultiTypeTextBox.Location = New System.Drawing.Point(144, 35)
        Me.BoMTitleMultiTypeTextBox.MaxLength = 100
        Me.BoMTitleMultiTypeTextBox.MessageBoxTitle = ""
        Me.BoMTitleMultiTypeTextBox.MustFill = True
        Me.BoMTitleMultiTypeTextBox.Name = "BoMTitleMultiTypeTextBox"
        Me.BoMTitleMultiTypeTextBox.Reformat = True
        Me.BoMTitleMultiTypeTextBox.Size = New System.Drawing.Size(309, 21)
        Me.BoMTitleMultiTypeTextBox.TabIndex = 2
        Me.BoMTitleMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ProductBrowseButton
        '
        Me.ProductBrowseButton.Location = New System.Drawing.Point(357, 65)
        Me.ProductBrowseButton.Name = "ProductBrowseButton"
        Me.ProductBrowseButton.Size = New System.Drawing.Size(34, 23)
        Me.ProductBrowseButton.TabIndex = 4
        Me.ProductBrowseButton.Text = "..."
        Me.ProductBrowseButton.UseVisualStyleBackColor = True
        '
        'AddProductButton
        '
        Me.AddProductButton.Location = New System.Drawing.Point(397, 65)
        Me.AddProductButton.Name = "AddProductButton"
        Me.AddProductButton.Size = New System.Drawing.Size(34, 23)
        Me.AddProductButton.TabIndex = 5
        Me.AddProductButton.Text = "+"
        Me.AddProductButton.UseVisualStyleBackColor = True
        '
        'ProductNoMultiColumnComboBox
        '
        Me.ProductNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.ProductNoMultiColumnComboBox.AllowNotChoose = False
        Me.ProductNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ProductNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductNoMultiColumnComboBox.CueText = Nothing
        Me.ProductNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductNoMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProductNoMultiColumnComboBox.FormattingEnabled = True
        Me.ProductNoMultiColumnComboBox.IntegralHeight = False
        Me.ProductNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductNoMultiColumnComboBox.Location = New System.Drawing.Point(144, 64)
        Me.ProductNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductNoMultiColumnComboBox.Name = "ProductNoMultiColumnComboBox"
        Me.ProductNoMultiColumnComboBox.ShowErrorProvider = False
        Me.ProductNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.ProductNoMultiColumnComboBox.TabIndex = 3
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(669, 442)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 11
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'IsSuspendedCheckBox
        '
        Me.IsSuspendedCheckBox.AutoSize = True
        Me.IsSuspendedCheckBox.Location = New System.Drawing.Point(397, 7)
        Me.IsSuspendedCheckBox.Name = "IsSuspendedCheckBox"
        Me.IsSuspendedCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendedCheckBox.TabIndex = 1
        Me.IsSuspendedCheckBox.Text = "Blokir"
        Me.IsSuspendedCheckBox.UseVisualStyleBackColor = True
        '
        'VDataGridView1
        '
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DetailNoColumn, Me.ProductNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.WarehouseColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(888, 197)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 7
        '
        'DetailNoColumn
        '
        Me.DetailNoColumn.HeaderText = "Detail No"
        Me.DetailNoColumn.Name = "DetailNoColumn"
        Me.DetailNoColumn.ReadOnly = True
        Me.DetailNoColumn.Visible = False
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Float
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
        '
        'ExpenseVDataGridView
        '
        Me.ExpenseVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExpenseVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ConvertionCostNoColumn, Me.ConvertionCostIDColumn, Me.ConvertionCostNameColumn, Me.HourColumn, Me.CostColumn, Me.TotalCostColumn})
        Me.ExpenseVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpenseVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.ExpenseVDataGridView.Name = "ExpenseVDataGridView"
        Me.ExpenseVDataGridView.RowHeadersVisible = False
        Me.ExpenseVDataGridView.RowHeadersWidth = 45
        Me.ExpenseVDataGridView.Size = New System.Drawing.Size(888, 197)
        Me.ExpenseVDataGridView.StartFromZero = True
        Me.ExpenseVDataGridView.TabIndex = 5
        '
        'ConvertionCostNoColumn
        '
        Me.ConvertionCostNoColumn.HeaderText = "Convertion Cost No"
        Me.ConvertionCostNoColumn.Name = "ConvertionCostNoColumn"
        Me.ConvertionCostNoColumn.ReadOnly = True
        Me.ConvertionCostNoColumn.Visible = False
        '
        'ConvertionCostIDColumn
        '
        Me.ConvertionCostIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ConvertionCostIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ConvertionCostIDColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ConvertionCostIDColumn.ButtonText = "..."
        Me.ConvertionCostIDColumn.HeaderText = "Convertion Cost No"
        Me.ConvertionCostIDColumn.MaxLength = 32767
        Me.ConvertionCostIDColumn.Name = "ConvertionCostIDColumn"
        Me.ConvertionCostIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        Me.ConvertionCostIDColumn.Width = 85
        '
        'ConvertionCostNameColumn
        '
        Me.ConvertionCostNameColumn.HeaderText = "Convertion Cost Name"
        Me.ConvertionCostNameColumn.Name = "ConvertionCostNameColumn"
        Me.ConvertionCostNameColumn.ReadOnly = True
        '
        'HourColumn
        '
        Me.HourColumn.HeaderText = "Hour"
        Me.HourColumn.Name = "HourColumn"
        Me.HourColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'CostColumn
        '
        Me.CostColumn.HeaderText = "Harga"
        Me.CostColumn.Name = "CostColumn"
        Me.CostColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'TotalCostColumn
        '
        Me.TotalCostColumn.HeaderText = "Jumlah"
        Me.TotalCostColumn.Name = "TotalCostColumn"
        Me.TotalCostColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'TotalExpenseMultiTypeTextBox
        '
        Me.TotalExpenseMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalExpenseMultiTypeTextBox.AllowTextEmpty = False
        Me.TotalExpenseMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalExpenseMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.TotalExpenseMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TotalExpenseMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalExpenseMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TotalExpenseMultiTypeTextBox.CueText = ""
        Me.TotalExpenseMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalExpenseMultiTypeTextBox.DefaultValue = ""
        Me.TotalExpenseMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.TotalExpenseMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalExpenseMultiTypeTextBox.Location = New System.Drawing.Point(645, 327)
        Me.TotalExpenseMultiTypeTextBox.MaxLength = 100
        Me.TotalExpenseMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalExpenseMultiTypeTextBox.MustFill = True
        Me.TotalExpenseMultiTypeTextBox.Name = "TotalExpenseMultiTypeTextBox"
        Me.TotalExpenseMultiTypeTextBox.ReadOnly = True
        Me.TotalExpenseMultiTypeTextBox.Reformat = True
        Me.TotalExpenseMultiTypeTextBox.Size = New System.Drawing.Size(249, 21)
        Me.TotalExpenseMultiTypeTextBox.TabIndex = 9
        Me.TotalExpenseMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        Me.TotalExpenseMultiTypeTextBox.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(541, 331)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 131
        Me.Label1.Text = "Total Cost"
        Me.Label1.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 13)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Nama Produk"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No Bill of Material"
        '
        'BoMIDMultiTypeTextBox
        '
        Me.BoMIDMultiTypeTextBox.AcceptButton = Nothing
        Me.BoMIDMultiTypeTextBox.AllowTextEmpty = False
        Me.BoMIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BoMIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.BoMIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BoMIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BoMIDMultiTypeTextBox.CueText = ""
        Me.BoMIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BoMIDMultiTypeTextBox.DefaultValue = ""
        Me.BoMIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BoMIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BoMIDMultiTypeTextBox.Location = New System.Drawing.Point(144, 6)
        Me.BoMIDMultiTypeTextBox.MaxLength = 100
        Me.BoMIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.BoMIDMultiTypeTextBox.MustFill = True
        Me.BoMIDMultiTypeTextBox.Name = "BoMIDMultiTypeTextBox"
        Me.BoMIDMultiTypeTextBox.Reformat = True
        Me.BoMIDMultiTypeTextBox.Size = New System.Drawing.Size(247, 21)
        Me.BoMIDMultiTypeTextBox.TabIndex = 0
        Me.BoMIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(95, 328)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(375, 78)
        Me.DescriptionMultiTypeTextBox.TabIndex = 8
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'BrowsePOToolStripMenuItem
        '
        Me.BrowsePOToolStripMenuItem.Name = "BrowsePOToolStripMenuItem"
        Me.BrowsePOToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.BrowsePOToolStripMenuItem.Text = "Pilih PO"
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 422)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 46)
        Me.InfoLabel.TabIndex = 30
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.TotalExpenseMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.GetClipboardButton)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.BoMTitleMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.ProductBrowseButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.AddProductButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.ProductNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.IsSuspendedCheckBox)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.BoMIDMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(909, 477)
        Me.Panel1.TabIndex = 31
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(12, 94)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(894, 225)
        Me.XtraTabControl1.TabIndex = 194
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.VDataGridView1)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(888, 197)
        Me.XtraTabPage1.Text = "Material"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.ExpenseVDataGridView)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(888, 197)
        Me.XtraTabPage2.Text = "Cost"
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
        Me.SplitButton2.Location = New System.Drawing.Point(530, 442)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 2
        Me.SplitButton2.SelectedItems = Me.SavePrintToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 0
        Me.SplitButton2.Text = "Simpan && Print"
        Me.SplitButton2.UseVisualStyleBackColor = True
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
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 331)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "Keterangan"
        '
        'Preview1ToolStripMenuItem
        '
        Me.Preview1ToolStripMenuItem.Name = "Preview1ToolStripMenuItem"
        Me.Preview1ToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.Preview1ToolStripMenuItem.Text = "Preview"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem2"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem3.Text = "ToolStripMenuItem3"
        '
        'BillofMaterialForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(909, 477)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BillofMaterialForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bill of Material"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExpenseVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents BrowsePOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddProductButton As System.Windows.Forms.Button
    Friend WithEvents ProductNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents IsSuspendedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents DetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WarehouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ExpenseVDataGridView As IxroRel.Control.VDataGridView
    Friend WithEvents TotalExpenseMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BoMIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ConvertionCostNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConvertionCostIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ConvertionCostNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HourColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents CostColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents TotalCostColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BoMTitleMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Preview1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents ProductBrowseButton As System.Windows.Forms.Button
    Friend WithEvents GetClipboardButton As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
