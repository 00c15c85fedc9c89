Partial Class ProductionForm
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
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.GetClipboardButton = New System.Windows.Forms.Button()
        Me.BOMbutton = New System.Windows.Forms.Button()
        Me.ProductionTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.MultiTypeTextBox1 = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BOMNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WODetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.WeightColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.WarehouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SourceIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNumberColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COGSPriceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExpenseVDataGridView = New IxroRel.Control.VDataGridView()
        Me.AccountNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AccountIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.AccountNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExpenseAmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.IsApplyToItemColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.VDataGridView3 = New IxroRel.Control.VDataGridView()
        Me.DetailNoColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BOMNoColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WODetailNoColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNoColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn1 = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn1 = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.WeightColumn1 = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.WarehouseNoColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SourceIDColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNumberColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DescriptionColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COGSPriceColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VDataGridViewTextboxButtonColumn1 = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VDataGridViewMultiTypeTextBoxColumn1 = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.TotalProductionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.TotalExpenseMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FinishedDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ProductionDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ProductionNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowsePOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.ExpenseXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.AkunLainnyaXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExpenseVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.ExpenseXtraTabPage.SuspendLayout()
        Me.XtraTabPage4.SuspendLayout()
        Me.AkunLainnyaXtraTabPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(1152, 539)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 14
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(1233, 539)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 15
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "No Production"
        '
        'ClearButton
        '
        Me.ClearButton.Location = New System.Drawing.Point(929, 0)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(128, 23)
        Me.ClearButton.TabIndex = 4
        Me.ClearButton.Text = "Kosongkan"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'GetClipboardButton
        '
        Me.GetClipboardButton.Location = New System.Drawing.Point(929, 22)
        Me.GetClipboardButton.Name = "GetClipboardButton"
        Me.GetClipboardButton.Size = New System.Drawing.Size(128, 23)
        Me.GetClipboardButton.TabIndex = 5
        Me.GetClipboardButton.Text = "Get From Clipboard"
        Me.GetClipboardButton.UseVisualStyleBackColor = True
        '
        'BOMbutton
        '
        Me.BOMbutton.Location = New System.Drawing.Point(287, 15)
        Me.BOMbutton.Name = "BOMbutton"
        Me.BOMbutton.Size = New System.Drawing.Size(93, 23)
        Me.BOMbutton.TabIndex = 1
        Me.BOMbutton.Text = "From BOM"
        Me.BOMbutton.UseVisualStyleBackColor = True
        '
        'ProductionTypeMultiColumnComboBox
        '
        Me.ProductionTypeMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.ProductionTypeMultiColumnComboBox.AllowNotChoose = False
        Me.ProductionTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductionTypeMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProductionTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductionTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductionTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ProductionTypeMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ProductionTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductionTypeMultiColumnComboBox.CueText = Nothing
        Me.ProductionTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductionTypeMultiColumnComboBox.FormattingEnabled = True
        Me.ProductionTypeMultiColumnComboBox.IntegralHeight = False
        Me.ProductionTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductionTypeMultiColumnComboBox.Location = New System.Drawing.Point(129, 333)
        Me.ProductionTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductionTypeMultiColumnComboBox.Name = "ProductionTypeMultiColumnComboBox"
        Me.ProductionTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductionTypeMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.ProductionTypeMultiColumnComboBox.TabIndex = 7
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(1071, 539)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 13
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(3, 339)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(90, 13)
        Me.Label36.TabIndex = 136
        Me.Label36.Text = "Production Types"
        '
        'MultiTypeTextBox1
        '
        Me.MultiTypeTextBox1.AcceptButton = Nothing
        Me.MultiTypeTextBox1.AllowTextEmpty = False
        Me.MultiTypeTextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MultiTypeTextBox1.BackColor = System.Drawing.Color.White
        Me.MultiTypeTextBox1.CancelButton = Me.CloseButton
        Me.MultiTypeTextBox1.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MultiTypeTextBox1.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MultiTypeTextBox1.CueText = ""
        Me.MultiTypeTextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MultiTypeTextBox1.DefaultValue = ""
        Me.MultiTypeTextBox1.FillBackColor = System.Drawing.Color.White
        Me.MultiTypeTextBox1.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MultiTypeTextBox1.Location = New System.Drawing.Point(1043, 365)
        Me.MultiTypeTextBox1.MaxLength = 100
        Me.MultiTypeTextBox1.MessageBoxTitle = ""
        Me.MultiTypeTextBox1.MustFill = True
        Me.MultiTypeTextBox1.Name = "MultiTypeTextBox1"
        Me.MultiTypeTextBox1.ReadOnly = True
        Me.MultiTypeTextBox1.Reformat = True
        Me.MultiTypeTextBox1.Size = New System.Drawing.Size(249, 21)
        Me.MultiTypeTextBox1.TabIndex = 10
        Me.MultiTypeTextBox1.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(939, 369)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 134
        Me.Label3.Text = "Total Akun Lainnya"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DetailNoColumn, Me.BOMNoColumn, Me.WODetailNoColumn, Me.ProductNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.WeightColumn, Me.WarehouseColumn, Me.SourceIDColumn, Me.SerialNumberColumn, Me.DescriptionColumn, Me.COGSPriceColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(1289, 250)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 4
        '
        'DetailNoColumn
        '
        Me.DetailNoColumn.HeaderText = "Detail No"
        Me.DetailNoColumn.Name = "DetailNoColumn"
        Me.DetailNoColumn.ReadOnly = True
        Me.DetailNoColumn.Visible = False
        '
        'BOMNoColumn
        '
        Me.BOMNoColumn.HeaderText = "BOM No"
        Me.BOMNoColumn.Name = "BOMNoColumn"
        Me.BOMNoColumn.ReadOnly = True
        Me.BOMNoColumn.Visible = False
        '
        'WODetailNoColumn
        '
        Me.WODetailNoColumn.HeaderText = "WO Detail No"
        Me.WODetailNoColumn.Name = "WODetailNoColumn"
        Me.WODetailNoColumn.ReadOnly = True
        Me.WODetailNoColumn.Visible = False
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
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.General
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.[Decimal]
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WeightColumn
        '
        Me.WeightColumn.HeaderText = "Weight (Goni)"
        Me.WeightColumn.Name = "WeightColumn"
        Me.WeightColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.[Decimal]
        '
        'WarehouseColumn
        '
        Me.WarehouseColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WarehouseColumn.HeaderText = "Gudang"
        Me.WarehouseColumn.Name = "WarehouseColumn"
        Me.WarehouseColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SourceIDColumn
        '
        Me.SourceIDColumn.HeaderText = "Sumber No"
        Me.SourceIDColumn.Name = "SourceIDColumn"
        Me.SourceIDColumn.ReadOnly = True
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
        Me.DescriptionColumn.HeaderText = "Keterangan"
        Me.DescriptionColumn.Name = "DescriptionColumn"
        '
        'COGSPriceColumn
        '
        Me.COGSPriceColumn.HeaderText = "COGSPrice"
        Me.COGSPriceColumn.Name = "COGSPriceColumn"
        Me.COGSPriceColumn.ReadOnly = True
        Me.COGSPriceColumn.Visible = False
        '
        'ExpenseVDataGridView
        '
        Me.ExpenseVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExpenseVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AccountNoColumn, Me.AccountIDColumn, Me.AccountNameColumn, Me.ExpenseAmountColumn, Me.IsApplyToItemColumn})
        Me.ExpenseVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpenseVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.ExpenseVDataGridView.Name = "ExpenseVDataGridView"
        Me.ExpenseVDataGridView.RowHeadersVisible = False
        Me.ExpenseVDataGridView.RowHeadersWidth = 45
        Me.ExpenseVDataGridView.Size = New System.Drawing.Size(1054, 250)
        Me.ExpenseVDataGridView.StartFromZero = True
        Me.ExpenseVDataGridView.TabIndex = 5
        '
        'AccountNoColumn
        '
        Me.AccountNoColumn.HeaderText = "No Akun"
        Me.AccountNoColumn.Name = "AccountNoColumn"
        Me.AccountNoColumn.ReadOnly = True
        Me.AccountNoColumn.Visible = False
        '
        'AccountIDColumn
        '
        Me.AccountIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AccountIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.AccountIDColumn.ButtonText = "..."
        Me.AccountIDColumn.HeaderText = "No Akun"
        Me.AccountIDColumn.MaxLength = 32767
        Me.AccountIDColumn.Name = "AccountIDColumn"
        Me.AccountIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.General
        '
        'AccountNameColumn
        '
        Me.AccountNameColumn.HeaderText = "Nama Akun"
        Me.AccountNameColumn.Name = "AccountNameColumn"
        Me.AccountNameColumn.ReadOnly = True
        '
        'ExpenseAmountColumn
        '
        Me.ExpenseAmountColumn.HeaderText = "Jumlah"
        Me.ExpenseAmountColumn.Name = "ExpenseAmountColumn"
        Me.ExpenseAmountColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'IsApplyToItemColumn
        '
        Me.IsApplyToItemColumn.HeaderText = "Apply To Items"
        Me.IsApplyToItemColumn.Name = "IsApplyToItemColumn"
        Me.IsApplyToItemColumn.Visible = False
        '
        'VDataGridView3
        '
        Me.VDataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DetailNoColumn1, Me.BOMNoColumn1, Me.WODetailNoColumn1, Me.ProductNoColumn1, Me.ProductIDColumn1, Me.ProductNameColumn1, Me.QtyColumn1, Me.UnitColumn1, Me.WeightColumn1, Me.WarehouseNoColumn1, Me.SourceIDColumn1, Me.SerialNumberColumn1, Me.DescriptionColumn1, Me.COGSPriceColumn1})
        Me.VDataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView3.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView3.Name = "VDataGridView3"
        Me.VDataGridView3.RowHeadersVisible = False
        Me.VDataGridView3.RowHeadersWidth = 45
        Me.VDataGridView3.Size = New System.Drawing.Size(1054, 250)
        Me.VDataGridView3.StartFromZero = True
        Me.VDataGridView3.TabIndex = 6
        '
        'DetailNoColumn1
        '
        Me.DetailNoColumn1.HeaderText = "Detail No"
        Me.DetailNoColumn1.Name = "DetailNoColumn1"
        Me.DetailNoColumn1.ReadOnly = True
        Me.DetailNoColumn1.Visible = False
        '
        'BOMNoColumn1
        '
        Me.BOMNoColumn1.HeaderText = "BOM No"
        Me.BOMNoColumn1.Name = "BOMNoColumn1"
        Me.BOMNoColumn1.ReadOnly = True
        Me.BOMNoColumn1.Visible = False
        '
        'WODetailNoColumn1
        '
        Me.WODetailNoColumn1.HeaderText = "WO Detail No"
        Me.WODetailNoColumn1.Name = "WODetailNoColumn1"
        Me.WODetailNoColumn1.ReadOnly = True
        Me.WODetailNoColumn1.Visible = False
        '
        'ProductNoColumn1
        '
        Me.ProductNoColumn1.HeaderText = "NoProduct"
        Me.ProductNoColumn1.Name = "ProductNoColumn1"
        Me.ProductNoColumn1.ReadOnly = True
        Me.ProductNoColumn1.Visible = False
        '
        'ProductIDColumn1
        '
        Me.ProductIDColumn1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductIDColumn1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ProductIDColumn1.ButtonText = "..."
        Me.ProductIDColumn1.HeaderText = "No Produk"
        Me.ProductIDColumn1.MaxLength = 32767
        Me.ProductIDColumn1.Name = "ProductIDColumn1"
        Me.ProductIDColumn1.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.General
        '
        'ProductNameColumn1
        '
        Me.ProductNameColumn1.HeaderText = "Nama Produk"
        Me.ProductNameColumn1.Name = "ProductNameColumn1"
        '
        'QtyColumn1
        '
        Me.QtyColumn1.HeaderText = "Qty"
        Me.QtyColumn1.Name = "QtyColumn1"
        Me.QtyColumn1.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.[Decimal]
        '
        'UnitColumn1
        '
        Me.UnitColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn1.HeaderText = "Satuan"
        Me.UnitColumn1.Name = "UnitColumn1"
        Me.UnitColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WeightColumn1
        '
        Me.WeightColumn1.HeaderText = "Weight"
        Me.WeightColumn1.Name = "WeightColumn1"
        Me.WeightColumn1.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.[Decimal]
        '
        'WarehouseNoColumn1
        '
        Me.WarehouseNoColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WarehouseNoColumn1.HeaderText = "Gudang"
        Me.WarehouseNoColumn1.Name = "WarehouseNoColumn1"
        Me.WarehouseNoColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SourceIDColumn1
        '
        Me.SourceIDColumn1.HeaderText = "Sumber No"
        Me.SourceIDColumn1.Name = "SourceIDColumn1"
        Me.SourceIDColumn1.ReadOnly = True
        '
        'SerialNumberColumn1
        '
        Me.SerialNumberColumn1.HeaderText = "Serial Number"
        Me.SerialNumberColumn1.Name = "SerialNumberColumn1"
        Me.SerialNumberColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SerialNumberColumn1.Text = "SN"
        Me.SerialNumberColumn1.UseColumnTextForButtonValue = True
        '
        'DescriptionColumn1
        '
        Me.DescriptionColumn1.HeaderText = "Keterangan"
        Me.DescriptionColumn1.Name = "DescriptionColumn1"
        '
        'COGSPriceColumn1
        '
        Me.COGSPriceColumn1.HeaderText = "COGSPrice"
        Me.COGSPriceColumn1.Name = "COGSPriceColumn1"
        Me.COGSPriceColumn1.ReadOnly = True
        Me.COGSPriceColumn1.Visible = False
        '
        'VDataGridView2
        '
        Me.VDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.VDataGridViewTextboxButtonColumn1, Me.DataGridViewTextBoxColumn2, Me.VDataGridViewMultiTypeTextBoxColumn1})
        Me.VDataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.RowHeadersVisible = False
        Me.VDataGridView2.RowHeadersWidth = 45
        Me.VDataGridView2.Size = New System.Drawing.Size(1054, 250)
        Me.VDataGridView2.StartFromZero = True
        Me.VDataGridView2.TabIndex = 6
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "No Akun"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'VDataGridViewTextboxButtonColumn1
        '
        Me.VDataGridViewTextboxButtonColumn1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.VDataGridViewTextboxButtonColumn1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.VDataGridViewTextboxButtonColumn1.ButtonText = "..."
        Me.VDataGridViewTextboxButtonColumn1.HeaderText = "No Akun"
        Me.VDataGridViewTextboxButtonColumn1.MaxLength = 32767
        Me.VDataGridViewTextboxButtonColumn1.Name = "VDataGridViewTextboxButtonColumn1"
        Me.VDataGridViewTextboxButtonColumn1.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.General
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Nama Akun"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'VDataGridViewMultiTypeTextBoxColumn1
        '
        Me.VDataGridViewMultiTypeTextBoxColumn1.HeaderText = "Jumlah"
        Me.VDataGridViewMultiTypeTextBoxColumn1.Name = "VDataGridViewMultiTypeTextBoxColumn1"
        Me.VDataGridViewMultiTypeTextBoxColumn1.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'TotalProductionMultiTypeTextBox
        '
        Me.TotalProductionMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalProductionMultiTypeTextBox.AllowTextEmpty = False
        Me.TotalProductionMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalProductionMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.TotalProductionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TotalProductionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalProductionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TotalProductionMultiTypeTextBox.CueText = ""
        Me.TotalProductionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalProductionMultiTypeTextBox.DefaultValue = ""
        Me.TotalProductionMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.TotalProductionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalProductionMultiTypeTextBox.Location = New System.Drawing.Point(1043, 394)
        Me.TotalProductionMultiTypeTextBox.MaxLength = 100
        Me.TotalProductionMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalProductionMultiTypeTextBox.MustFill = True
        Me.TotalProductionMultiTypeTextBox.Name = "TotalProductionMultiTypeTextBox"
        Me.TotalProductionMultiTypeTextBox.ReadOnly = True
        Me.TotalProductionMultiTypeTextBox.Reformat = True
        Me.TotalProductionMultiTypeTextBox.Size = New System.Drawing.Size(249, 21)
        Me.TotalProductionMultiTypeTextBox.TabIndex = 11
        Me.TotalProductionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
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
        Me.TotalExpenseMultiTypeTextBox.Location = New System.Drawing.Point(1043, 336)
        Me.TotalExpenseMultiTypeTextBox.MaxLength = 100
        Me.TotalExpenseMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalExpenseMultiTypeTextBox.MustFill = True
        Me.TotalExpenseMultiTypeTextBox.Name = "TotalExpenseMultiTypeTextBox"
        Me.TotalExpenseMultiTypeTextBox.ReadOnly = True
        Me.TotalExpenseMultiTypeTextBox.Reformat = True
        Me.TotalExpenseMultiTypeTextBox.Size = New System.Drawing.Size(249, 21)
        Me.TotalExpenseMultiTypeTextBox.TabIndex = 9
        Me.TotalExpenseMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(939, 340)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 131
        Me.Label1.Text = "Total Expense"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(939, 398)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = "Total Production"
        '
        'FinishedDateTimePicker
        '
        Me.FinishedDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FinishedDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FinishedDateTimePicker.Location = New System.Drawing.Point(732, 17)
        Me.FinishedDateTimePicker.Name = "FinishedDateTimePicker"
        Me.FinishedDateTimePicker.Size = New System.Drawing.Size(184, 21)
        Me.FinishedDateTimePicker.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(653, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 80
        Me.Label4.Text = "Finished Date"
        '
        'ProductionDateTimePicker
        '
        Me.ProductionDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ProductionDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ProductionDateTimePicker.Location = New System.Drawing.Point(472, 16)
        Me.ProductionDateTimePicker.Name = "ProductionDateTimePicker"
        Me.ProductionDateTimePicker.Size = New System.Drawing.Size(184, 21)
        Me.ProductionDateTimePicker.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(386, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Production Date"
        '
        'ProductionNoMultiTypeTextBox
        '
        Me.ProductionNoMultiTypeTextBox.AcceptButton = Nothing
        Me.ProductionNoMultiTypeTextBox.AllowTextEmpty = False
        Me.ProductionNoMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductionNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ProductionNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductionNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ProductionNoMultiTypeTextBox.CueText = ""
        Me.ProductionNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProductionNoMultiTypeTextBox.DefaultValue = ""
        Me.ProductionNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductionNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ProductionNoMultiTypeTextBox.Location = New System.Drawing.Point(97, 16)
        Me.ProductionNoMultiTypeTextBox.MaxLength = 100
        Me.ProductionNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.ProductionNoMultiTypeTextBox.MustFill = True
        Me.ProductionNoMultiTypeTextBox.Name = "ProductionNoMultiTypeTextBox"
        Me.ProductionNoMultiTypeTextBox.Reformat = True
        Me.ProductionNoMultiTypeTextBox.Size = New System.Drawing.Size(184, 21)
        Me.ProductionNoMultiTypeTextBox.TabIndex = 0
        Me.ProductionNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.General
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(129, 361)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(296, 89)
        Me.DescriptionMultiTypeTextBox.TabIndex = 8
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.General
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
        Me.InfoLabel.Location = New System.Drawing.Point(12, 519)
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
        Me.Panel1.Size = New System.Drawing.Size(1311, 574)
        Me.Panel1.TabIndex = 31
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(1310, 485)
        Me.XtraTabControl1.TabIndex = 5
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1304, 457)
        Me.XtraTabPage1.Text = "Produksi"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.XtraTabControl2)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ProductionTypeMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.ClearButton)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.MultiTypeTextBox1)
        Me.Panel2.Controls.Add(Me.GetClipboardButton)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.ProductionNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.BOMbutton)
        Me.Panel2.Controls.Add(Me.TotalProductionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TotalExpenseMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ProductionDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.FinishedDateTimePicker)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1304, 457)
        Me.Panel2.TabIndex = 0
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(6, 49)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage2
        Me.XtraTabControl2.Size = New System.Drawing.Size(1295, 278)
        Me.XtraTabControl2.TabIndex = 6
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage2, Me.ExpenseXtraTabPage, Me.XtraTabPage4, Me.AkunLainnyaXtraTabPage})
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.VDataGridView1)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(1289, 250)
        Me.XtraTabPage2.Text = "Item"
        '
        'ExpenseXtraTabPage
        '
        Me.ExpenseXtraTabPage.Controls.Add(Me.ExpenseVDataGridView)
        Me.ExpenseXtraTabPage.Name = "ExpenseXtraTabPage"
        Me.ExpenseXtraTabPage.Size = New System.Drawing.Size(1054, 250)
        Me.ExpenseXtraTabPage.Text = "Expenses"
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.VDataGridView3)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(1054, 250)
        Me.XtraTabPage4.Text = "Result"
        '
        'AkunLainnyaXtraTabPage
        '
        Me.AkunLainnyaXtraTabPage.Controls.Add(Me.VDataGridView2)
        Me.AkunLainnyaXtraTabPage.Name = "AkunLainnyaXtraTabPage"
        Me.AkunLainnyaXtraTabPage.Size = New System.Drawing.Size(1054, 250)
        Me.AkunLainnyaXtraTabPage.Text = "Akun Lainnya"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 364)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 136
        Me.Label5.Text = "Keteranagan"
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
        Me.SplitButton2.Location = New System.Drawing.Point(932, 539)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 2
        Me.SplitButton2.SelectedItems = Me.SavePrintToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 12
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(1130, 15)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 195
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(1061, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 196
        Me.Label9.Text = "Cabang"
        '
        'ProductionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1311, 574)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Produksi"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExpenseVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.ExpenseXtraTabPage.ResumeLayout(False)
        Me.XtraTabPage4.ResumeLayout(False)
        Me.AkunLainnyaXtraTabPage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
