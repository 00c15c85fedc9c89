Partial Class WorkOrderForm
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
        Me.ResultVDataGridView = New IxroRel.Control.VDataGridView()
        Me.WoDetProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkOrderTitleColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.WoDetProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.WoDetProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WoDetQtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.WoDetUnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.WoDetTotalCostColumnST = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.WoDetWarehouseNoColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.WoDetIsClosedColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MaterialListColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CostListColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkOrderDetailColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GetBoMButton = New System.Windows.Forms.Button()
        Me.AddProductionDepartmentButton = New System.Windows.Forms.Button()
        Me.ProductionDepartmentMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PersonInChargeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.MaterialVDataGridView = New IxroRel.Control.VDataGridView()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.StandardCostColumnST = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.TotalCostColumnST = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.WarehouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.QtyTakenColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.GetFromCLipboard2Button = New System.Windows.Forms.Button()
        Me.ExpenseVDataGridView = New IxroRel.Control.VDataGridView()
        Me.ConvertionCostNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConvertionCostIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ConvertionCostNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HourColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.CostColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.TotalCostColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.ExpectedDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.StartDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.WorkOrderTitleMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.WorkOrderNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowsePOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.XtraTabControl3 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.WOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WOFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialSlipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintWOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintWOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ResultVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaterialVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExpenseVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.XtraTabControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl3.SuspendLayout()
        Me.XtraTabPage3.SuspendLayout()
        Me.XtraTabPage4.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(1023, 592)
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
        Me.CloseButton.Location = New System.Drawing.Point(1104, 592)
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
        Me.Label2.Location = New System.Drawing.Point(13, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Work Order No"
        '
        'GetClipboardButton
        '
        Me.GetClipboardButton.Location = New System.Drawing.Point(431, 96)
        Me.GetClipboardButton.Name = "GetClipboardButton"
        Me.GetClipboardButton.Size = New System.Drawing.Size(128, 23)
        Me.GetClipboardButton.TabIndex = 194
        Me.GetClipboardButton.Text = "Get From Clipboard"
        Me.GetClipboardButton.UseVisualStyleBackColor = True
        '
        'ResultVDataGridView
        '
        Me.ResultVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResultVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.WoDetProductNoColumn, Me.WorkOrderTitleColumn, Me.WoDetProductIDColumn, Me.WoDetProductNameColumn, Me.WoDetQtyColumn, Me.WoDetUnitColumn, Me.WoDetTotalCostColumnST, Me.WoDetWarehouseNoColumn, Me.WoDetIsClosedColumn, Me.MaterialListColumn, Me.CostListColumn, Me.WorkOrderDetailColumn})
        Me.ResultVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.ResultVDataGridView.Name = "ResultVDataGridView"
        Me.ResultVDataGridView.RowHeadersVisible = False
        Me.ResultVDataGridView.RowHeadersWidth = 45
        Me.ResultVDataGridView.Size = New System.Drawing.Size(1164, 139)
        Me.ResultVDataGridView.StartFromZero = True
        Me.ResultVDataGridView.TabIndex = 9
        '
        'WoDetProductNoColumn
        '
        Me.WoDetProductNoColumn.HeaderText = "NoProduct"
        Me.WoDetProductNoColumn.Name = "WoDetProductNoColumn"
        Me.WoDetProductNoColumn.ReadOnly = True
        Me.WoDetProductNoColumn.Visible = False
        '
        'WorkOrderTitleColumn
        '
        Me.WorkOrderTitleColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.WorkOrderTitleColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.WorkOrderTitleColumn.ButtonText = "..."
        Me.WorkOrderTitleColumn.HeaderText = "Job"
        Me.WorkOrderTitleColumn.MaxLength = 32767
        Me.WorkOrderTitleColumn.Name = "WorkOrderTitleColumn"
        Me.WorkOrderTitleColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
        '
        'WoDetProductIDColumn
        '
        Me.WoDetProductIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.WoDetProductIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.WoDetProductIDColumn.ButtonText = "..."
        Me.WoDetProductIDColumn.HeaderText = "No Produk"
        Me.WoDetProductIDColumn.MaxLength = 32767
        Me.WoDetProductIDColumn.Name = "WoDetProductIDColumn"
        Me.WoDetProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
        '
        'WoDetProductNameColumn
        '
        Me.WoDetProductNameColumn.HeaderText = "Nama Produk"
        Me.WoDetProductNameColumn.Name = "WoDetProductNameColumn"
        '
        'WoDetQtyColumn
        '
        Me.WoDetQtyColumn.HeaderText = "Qty"
        Me.WoDetQtyColumn.Name = "WoDetQtyColumn"
        Me.WoDetQtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'WoDetUnitColumn
        '
        Me.WoDetUnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WoDetUnitColumn.HeaderText = "Satuan"
        Me.WoDetUnitColumn.Name = "WoDetUnitColumn"
        Me.WoDetUnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WoDetTotalCostColumnST
        '
        Me.WoDetTotalCostColumnST.HeaderText = "Harga Total"
        Me.WoDetTotalCostColumnST.Name = "WoDetTotalCostColumnST"
        Me.WoDetTotalCostColumnST.ReadOnly = True
        Me.WoDetTotalCostColumnST.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'WoDetWarehouseNoColumn
        '
        Me.WoDetWarehouseNoColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WoDetWarehouseNoColumn.HeaderText = "Gudang"
        Me.WoDetWarehouseNoColumn.Name = "WoDetWarehouseNoColumn"
        Me.WoDetWarehouseNoColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WoDetIsClosedColumn
        '
        Me.WoDetIsClosedColumn.HeaderText = "Closed"
        Me.WoDetIsClosedColumn.Name = "WoDetIsClosedColumn"
        Me.WoDetIsClosedColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'MaterialListColumn
        '
        Me.MaterialListColumn.HeaderText = "MaterialList"
        Me.MaterialListColumn.Name = "MaterialListColumn"
        Me.MaterialListColumn.Visible = False
        '
        'CostListColumn
        '
        Me.CostListColumn.HeaderText = "CostList"
        Me.CostListColumn.Name = "CostListColumn"
        Me.CostListColumn.Visible = False
        '
        'WorkOrderDetailColumn
        '
        Me.WorkOrderDetailColumn.HeaderText = "Detail No"
        Me.WorkOrderDetailColumn.Name = "WorkOrderDetailColumn"
        Me.WorkOrderDetailColumn.ReadOnly = True
        Me.WorkOrderDetailColumn.Visible = False
        '
        'GetBoMButton
        '
        Me.GetBoMButton.Location = New System.Drawing.Point(565, 97)
        Me.GetBoMButton.Name = "GetBoMButton"
        Me.GetBoMButton.Size = New System.Drawing.Size(153, 23)
        Me.GetBoMButton.TabIndex = 5
        Me.GetBoMButton.Text = "Get From Bill of Material"
        Me.GetBoMButton.UseVisualStyleBackColor = True
        '
        'AddProductionDepartmentButton
        '
        Me.AddProductionDepartmentButton.Location = New System.Drawing.Point(376, 97)
        Me.AddProductionDepartmentButton.Name = "AddProductionDepartmentButton"
        Me.AddProductionDepartmentButton.Size = New System.Drawing.Size(34, 23)
        Me.AddProductionDepartmentButton.TabIndex = 4
        Me.AddProductionDepartmentButton.Text = "+"
        Me.AddProductionDepartmentButton.UseVisualStyleBackColor = True
        '
        'ProductionDepartmentMultiColumnComboBox
        '
        Me.ProductionDepartmentMultiColumnComboBox.AcceptButton = Nothing
        Me.ProductionDepartmentMultiColumnComboBox.AllowNotChoose = False
        Me.ProductionDepartmentMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductionDepartmentMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductionDepartmentMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductionDepartmentMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ProductionDepartmentMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ProductionDepartmentMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductionDepartmentMultiColumnComboBox.CueText = Nothing
        Me.ProductionDepartmentMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductionDepartmentMultiColumnComboBox.FormattingEnabled = True
        Me.ProductionDepartmentMultiColumnComboBox.IntegralHeight = False
        Me.ProductionDepartmentMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductionDepartmentMultiColumnComboBox.Location = New System.Drawing.Point(145, 96)
        Me.ProductionDepartmentMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductionDepartmentMultiColumnComboBox.Name = "ProductionDepartmentMultiColumnComboBox"
        Me.ProductionDepartmentMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductionDepartmentMultiColumnComboBox.Size = New System.Drawing.Size(225, 22)
        Me.ProductionDepartmentMultiColumnComboBox.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(13, 100)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(118, 13)
        Me.Label19.TabIndex = 170
        Me.Label19.Text = "Production Department"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 138
        Me.Label5.Text = "Person In Charge"
        '
        'PersonInChargeMultiTypeTextBox
        '
        Me.PersonInChargeMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.PersonInChargeMultiTypeTextBox.AllowTextEmpty = False
        Me.PersonInChargeMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PersonInChargeMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.PersonInChargeMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PersonInChargeMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PersonInChargeMultiTypeTextBox.CueText = ""
        Me.PersonInChargeMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PersonInChargeMultiTypeTextBox.DefaultValue = ""
        Me.PersonInChargeMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PersonInChargeMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PersonInChargeMultiTypeTextBox.Location = New System.Drawing.Point(145, 67)
        Me.PersonInChargeMultiTypeTextBox.MaxLength = 50
        Me.PersonInChargeMultiTypeTextBox.MessageBoxTitle = ""
        Me.PersonInChargeMultiTypeTextBox.MustFill = False
        Me.PersonInChargeMultiTypeTextBox.Name = "PersonInChargeMultiTypeTextBox"
        Me.PersonInChargeMultiTypeTextBox.Reformat = True
        Me.PersonInChargeMultiTypeTextBox.ShowErrorProvider = False
        Me.PersonInChargeMultiTypeTextBox.Size = New System.Drawing.Size(225, 21)
        Me.PersonInChargeMultiTypeTextBox.TabIndex = 2
        Me.PersonInChargeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(942, 592)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 13
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'MaterialVDataGridView
        '
        Me.MaterialVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MaterialVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DetailNoColumn, Me.ProductNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.StandardCostColumnST, Me.TotalCostColumnST, Me.WarehouseColumn, Me.QtyTakenColumn})
        Me.MaterialVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MaterialVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.MaterialVDataGridView.Name = "MaterialVDataGridView"
        Me.MaterialVDataGridView.RowHeadersVisible = False
        Me.MaterialVDataGridView.RowHeadersWidth = 45
        Me.MaterialVDataGridView.Size = New System.Drawing.Size(991, 151)
        Me.MaterialVDataGridView.StartFromZero = True
        Me.MaterialVDataGridView.TabIndex = 11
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
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'StandardCostColumnST
        '
        Me.StandardCostColumnST.HeaderText = "Harga Standard"
        Me.StandardCostColumnST.Name = "StandardCostColumnST"
        Me.StandardCostColumnST.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'TotalCostColumnST
        '
        Me.TotalCostColumnST.HeaderText = "Harga Total"
        Me.TotalCostColumnST.Name = "TotalCostColumnST"
        Me.TotalCostColumnST.ReadOnly = True
        Me.TotalCostColumnST.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'WarehouseColumn
        '
        Me.WarehouseColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WarehouseColumn.HeaderText = "Gudang"
        Me.WarehouseColumn.Name = "WarehouseColumn"
        Me.WarehouseColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'QtyTakenColumn
        '
        Me.QtyTakenColumn.HeaderText = "Qty Taken"
        Me.QtyTakenColumn.Name = "QtyTakenColumn"
        Me.QtyTakenColumn.ReadOnly = True
        Me.QtyTakenColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'GetFromCLipboard2Button
        '
        Me.GetFromCLipboard2Button.Location = New System.Drawing.Point(465, 331)
        Me.GetFromCLipboard2Button.Name = "GetFromCLipboard2Button"
        Me.GetFromCLipboard2Button.Size = New System.Drawing.Size(128, 23)
        Me.GetFromCLipboard2Button.TabIndex = 194
        Me.GetFromCLipboard2Button.Text = "Get From Clipboard"
        Me.GetFromCLipboard2Button.UseVisualStyleBackColor = True
        '
        'ExpenseVDataGridView
        '
        Me.ExpenseVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExpenseVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ConvertionCostNoColumn, Me.ConvertionCostIDColumn, Me.ConvertionCostNameColumn, Me.HourColumn, Me.CostColumn, Me.TotalCostColumn})
        Me.ExpenseVDataGridView.Location = New System.Drawing.Point(3, 3)
        Me.ExpenseVDataGridView.Name = "ExpenseVDataGridView"
        Me.ExpenseVDataGridView.RowHeadersVisible = False
        Me.ExpenseVDataGridView.RowHeadersWidth = 45
        Me.ExpenseVDataGridView.Size = New System.Drawing.Size(1180, 126)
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
        Me.ConvertionCostIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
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
        Me.HourColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'CostColumn
        '
        Me.CostColumn.HeaderText = "Harga"
        Me.CostColumn.Name = "CostColumn"
        Me.CostColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'TotalCostColumn
        '
        Me.TotalCostColumn.HeaderText = "Jumlah"
        Me.TotalCostColumn.Name = "TotalCostColumn"
        Me.TotalCostColumn.ReadOnly = True
        Me.TotalCostColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'ExpectedDateTimePicker
        '
        Me.ExpectedDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpectedDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ExpectedDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ExpectedDateTimePicker.Location = New System.Drawing.Point(959, 34)
        Me.ExpectedDateTimePicker.Name = "ExpectedDateTimePicker"
        Me.ExpectedDateTimePicker.Size = New System.Drawing.Size(206, 21)
        Me.ExpectedDateTimePicker.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(856, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 80
        Me.Label4.Text = "Expected Date"
        '
        'StartDateTimePicker
        '
        Me.StartDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StartDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.StartDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartDateTimePicker.Location = New System.Drawing.Point(959, 5)
        Me.StartDateTimePicker.Name = "StartDateTimePicker"
        Me.StartDateTimePicker.Size = New System.Drawing.Size(206, 21)
        Me.StartDateTimePicker.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(856, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Start Date"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 13)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "Work Order Title"
        '
        'WorkOrderTitleMultiTypeTextBox
        '
        Me.WorkOrderTitleMultiTypeTextBox.AcceptButton = Nothing
        Me.WorkOrderTitleMultiTypeTextBox.AllowTextEmpty = False
        Me.WorkOrderTitleMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WorkOrderTitleMultiTypeTextBox.CancelButton = Nothing
        Me.WorkOrderTitleMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.WorkOrderTitleMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.WorkOrderTitleMultiTypeTextBox.CueText = ""
        Me.WorkOrderTitleMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.WorkOrderTitleMultiTypeTextBox.DefaultValue = ""
        Me.WorkOrderTitleMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WorkOrderTitleMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.WorkOrderTitleMultiTypeTextBox.Location = New System.Drawing.Point(145, 40)
        Me.WorkOrderTitleMultiTypeTextBox.MaxLength = 100
        Me.WorkOrderTitleMultiTypeTextBox.MessageBoxTitle = ""
        Me.WorkOrderTitleMultiTypeTextBox.MustFill = True
        Me.WorkOrderTitleMultiTypeTextBox.Name = "WorkOrderTitleMultiTypeTextBox"
        Me.WorkOrderTitleMultiTypeTextBox.Reformat = True
        Me.WorkOrderTitleMultiTypeTextBox.ShowErrorProvider = False
        Me.WorkOrderTitleMultiTypeTextBox.Size = New System.Drawing.Size(432, 21)
        Me.WorkOrderTitleMultiTypeTextBox.TabIndex = 1
        Me.WorkOrderTitleMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
        '
        'WorkOrderNoMultiTypeTextBox
        '
        Me.WorkOrderNoMultiTypeTextBox.AcceptButton = Nothing
        Me.WorkOrderNoMultiTypeTextBox.AllowTextEmpty = False
        Me.WorkOrderNoMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WorkOrderNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.WorkOrderNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.WorkOrderNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.WorkOrderNoMultiTypeTextBox.CueText = ""
        Me.WorkOrderNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.WorkOrderNoMultiTypeTextBox.DefaultValue = ""
        Me.WorkOrderNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WorkOrderNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.WorkOrderNoMultiTypeTextBox.Location = New System.Drawing.Point(145, 12)
        Me.WorkOrderNoMultiTypeTextBox.MaxLength = 100
        Me.WorkOrderNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.WorkOrderNoMultiTypeTextBox.MustFill = True
        Me.WorkOrderNoMultiTypeTextBox.Name = "WorkOrderNoMultiTypeTextBox"
        Me.WorkOrderNoMultiTypeTextBox.Reformat = True
        Me.WorkOrderNoMultiTypeTextBox.ShowErrorProvider = False
        Me.WorkOrderNoMultiTypeTextBox.Size = New System.Drawing.Size(225, 21)
        Me.WorkOrderNoMultiTypeTextBox.TabIndex = 0
        Me.WorkOrderNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(959, 89)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(206, 63)
        Me.DescriptionMultiTypeTextBox.TabIndex = 8
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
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
        Me.InfoLabel.Location = New System.Drawing.Point(12, 572)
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
        Me.Panel1.Size = New System.Drawing.Size(1182, 627)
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
        Me.XtraTabControl1.Size = New System.Drawing.Size(1179, 566)
        Me.XtraTabControl1.TabIndex = 10
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1173, 538)
        Me.XtraTabPage1.Text = "Produksi"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.GetFromCLipboard2Button)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.XtraTabControl3)
        Me.Panel2.Controls.Add(Me.XtraTabControl2)
        Me.Panel2.Controls.Add(Me.GetClipboardButton)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.WorkOrderNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.GetBoMButton)
        Me.Panel2.Controls.Add(Me.WorkOrderTitleMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.AddProductionDepartmentButton)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ProductionDepartmentMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.StartDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.PersonInChargeMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ExpectedDateTimePicker)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1173, 538)
        Me.Panel2.TabIndex = 0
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(959, 61)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 207
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(856, 64)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 208
        Me.Label32.Text = "Cabang"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(856, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 170
        Me.Label1.Text = "Keterangan"
        '
        'XtraTabControl3
        '
        Me.XtraTabControl3.Location = New System.Drawing.Point(8, 356)
        Me.XtraTabControl3.Name = "XtraTabControl3"
        Me.XtraTabControl3.SelectedTabPage = Me.XtraTabPage3
        Me.XtraTabControl3.Size = New System.Drawing.Size(997, 179)
        Me.XtraTabControl3.TabIndex = 196
        Me.XtraTabControl3.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage3, Me.XtraTabPage4})
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.MaterialVDataGridView)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(991, 151)
        Me.XtraTabPage3.Text = "Material"
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.ExpenseVDataGridView)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(991, 151)
        Me.XtraTabPage4.Text = "Cost"
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(3, 158)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage2
        Me.XtraTabControl2.Size = New System.Drawing.Size(1170, 167)
        Me.XtraTabControl2.TabIndex = 195
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage2})
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.ResultVDataGridView)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(1164, 139)
        Me.XtraTabPage2.Text = "Result"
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
        Me.SplitButton2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WOToolStripMenuItem, Me.WOFToolStripMenuItem, Me.MaterialSlipToolStripMenuItem, Me.PrintWOToolStripMenuItem, Me.SavePrintWOToolStripMenuItem})
        Me.SplitButton2.Location = New System.Drawing.Point(785, 592)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.WOToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(151, 23)
        Me.SplitButton2.TabIndex = 12
        Me.SplitButton2.Text = "Work Order"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'WOToolStripMenuItem
        '
        Me.WOToolStripMenuItem.Name = "WOToolStripMenuItem"
        Me.WOToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.WOToolStripMenuItem.Text = "Work Order"
        '
        'WOFToolStripMenuItem
        '
        Me.WOFToolStripMenuItem.Name = "WOFToolStripMenuItem"
        Me.WOFToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.WOFToolStripMenuItem.Text = "Work Order Formula"
        '
        'MaterialSlipToolStripMenuItem
        '
        Me.MaterialSlipToolStripMenuItem.Name = "MaterialSlipToolStripMenuItem"
        Me.MaterialSlipToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.MaterialSlipToolStripMenuItem.Text = "Material Slip"
        '
        'PrintWOToolStripMenuItem
        '
        Me.PrintWOToolStripMenuItem.Name = "PrintWOToolStripMenuItem"
        Me.PrintWOToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.PrintWOToolStripMenuItem.Text = "Print Work Order"
        '
        'SavePrintWOToolStripMenuItem
        '
        Me.SavePrintWOToolStripMenuItem.Name = "SavePrintWOToolStripMenuItem"
        Me.SavePrintWOToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SavePrintWOToolStripMenuItem.Text = "Save && Print WO"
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
        'WorkOrderForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1182, 627)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WorkOrderForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Work Order"
        CType(Me.ResultVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaterialVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExpenseVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.XtraTabControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl3.ResumeLayout(False)
        Me.XtraTabPage3.ResumeLayout(False)
        Me.XtraTabPage4.ResumeLayout(False)
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
