<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MaterialResultForm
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
        Me.NextButton = New System.Windows.Forms.Button()
        Me.BrowsePOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TotalQtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.WarehouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.WoDetailTitleColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.WeightColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.PortionColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.SerialNumberColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.GetMaterialButton = New System.Windows.Forms.Button()
        Me.BrowseWorkOrderButton = New System.Windows.Forms.Button()
        Me.GetFromCLipboard2Button = New System.Windows.Forms.Button()
        Me.WorkOrderMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ResultNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ResultDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.ResultTitleMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(947, 444)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 11
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(1028, 444)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 12
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(866, 444)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 10
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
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
        Me.InfoLabel.Location = New System.Drawing.Point(12, 424)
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
        Me.Panel1.Size = New System.Drawing.Size(1106, 479)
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
        Me.XtraTabControl1.Size = New System.Drawing.Size(1103, 405)
        Me.XtraTabControl1.TabIndex = 197
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1097, 377)
        Me.XtraTabPage1.Text = "Result"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.XtraTabControl2)
        Me.Panel2.Controls.Add(Me.GetMaterialButton)
        Me.Panel2.Controls.Add(Me.BrowseWorkOrderButton)
        Me.Panel2.Controls.Add(Me.GetFromCLipboard2Button)
        Me.Panel2.Controls.Add(Me.WorkOrderMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ResultNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ResultDateTimePicker)
        Me.Panel2.Controls.Add(Me.ResultTitleMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1097, 377)
        Me.Panel2.TabIndex = 0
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(827, 47)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(267, 94)
        Me.DescriptionMultiTypeTextBox.TabIndex = 5
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(6, 143)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage2
        Me.XtraTabControl2.Size = New System.Drawing.Size(1088, 231)
        Me.XtraTabControl2.TabIndex = 197
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage2})
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.VDataGridView1)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(1082, 203)
        Me.XtraTabPage2.Text = "Result Item"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.TotalQtyColumn, Me.WarehouseColumn, Me.WoDetailTitleColumn, Me.WeightColumn, Me.PortionColumn, Me.SerialNumberColumn, Me.DescriptionColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(1082, 203)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 8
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Qty
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'TotalQtyColumn
        '
        Me.TotalQtyColumn.HeaderText = "Total Qty"
        Me.TotalQtyColumn.Name = "TotalQtyColumn"
        Me.TotalQtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Qty
        Me.TotalQtyColumn.Visible = False
        '
        'WarehouseColumn
        '
        Me.WarehouseColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WarehouseColumn.HeaderText = "Gudang"
        Me.WarehouseColumn.Name = "WarehouseColumn"
        Me.WarehouseColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WoDetailTitleColumn
        '
        Me.WoDetailTitleColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WoDetailTitleColumn.HeaderText = "Job"
        Me.WoDetailTitleColumn.Name = "WoDetailTitleColumn"
        '
        'WeightColumn
        '
        Me.WeightColumn.HeaderText = "Weight"
        Me.WeightColumn.Name = "WeightColumn"
        Me.WeightColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        Me.WeightColumn.Visible = False
        '
        'PortionColumn
        '
        Me.PortionColumn.HeaderText = "Portion"
        Me.PortionColumn.Name = "PortionColumn"
        Me.PortionColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Portion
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
        Me.DescriptionColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DescriptionColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'GetMaterialButton
        '
        Me.GetMaterialButton.Location = New System.Drawing.Point(484, 60)
        Me.GetMaterialButton.Name = "GetMaterialButton"
        Me.GetMaterialButton.Size = New System.Drawing.Size(128, 23)
        Me.GetMaterialButton.TabIndex = 6
        Me.GetMaterialButton.Text = "Get Material"
        Me.GetMaterialButton.UseVisualStyleBackColor = True
        '
        'BrowseWorkOrderButton
        '
        Me.BrowseWorkOrderButton.Location = New System.Drawing.Point(417, 95)
        Me.BrowseWorkOrderButton.Name = "BrowseWorkOrderButton"
        Me.BrowseWorkOrderButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseWorkOrderButton.TabIndex = 4
        Me.BrowseWorkOrderButton.Text = "..."
        Me.BrowseWorkOrderButton.UseVisualStyleBackColor = True
        '
        'GetFromCLipboard2Button
        '
        Me.GetFromCLipboard2Button.Location = New System.Drawing.Point(484, 90)
        Me.GetFromCLipboard2Button.Name = "GetFromCLipboard2Button"
        Me.GetFromCLipboard2Button.Size = New System.Drawing.Size(128, 23)
        Me.GetFromCLipboard2Button.TabIndex = 7
        Me.GetFromCLipboard2Button.Text = "Get From Clipboard"
        Me.GetFromCLipboard2Button.UseVisualStyleBackColor = True
        '
        'WorkOrderMultiColumnComboBox
        '
        Me.WorkOrderMultiColumnComboBox.AcceptButton = Nothing
        Me.WorkOrderMultiColumnComboBox.AllowNotChoose = False
        Me.WorkOrderMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.WorkOrderMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.WorkOrderMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.WorkOrderMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WorkOrderMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.WorkOrderMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.WorkOrderMultiColumnComboBox.CueText = Nothing
        Me.WorkOrderMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.WorkOrderMultiColumnComboBox.FormattingEnabled = True
        Me.WorkOrderMultiColumnComboBox.IntegralHeight = False
        Me.WorkOrderMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.WorkOrderMultiColumnComboBox.Location = New System.Drawing.Point(105, 94)
        Me.WorkOrderMultiColumnComboBox.MessageBoxTitle = ""
        Me.WorkOrderMultiColumnComboBox.Name = "WorkOrderMultiColumnComboBox"
        Me.WorkOrderMultiColumnComboBox.ShowVerticalGridline = True
        Me.WorkOrderMultiColumnComboBox.Size = New System.Drawing.Size(306, 22)
        Me.WorkOrderMultiColumnComboBox.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Result No"
        '
        'ResultNoMultiTypeTextBox
        '
        Me.ResultNoMultiTypeTextBox.AcceptButton = Nothing
        Me.ResultNoMultiTypeTextBox.AllowTextEmpty = False
        Me.ResultNoMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResultNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ResultNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ResultNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ResultNoMultiTypeTextBox.CueText = ""
        Me.ResultNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ResultNoMultiTypeTextBox.DefaultValue = ""
        Me.ResultNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResultNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ResultNoMultiTypeTextBox.Location = New System.Drawing.Point(105, 7)
        Me.ResultNoMultiTypeTextBox.MaxLength = 100
        Me.ResultNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.ResultNoMultiTypeTextBox.MustFill = True
        Me.ResultNoMultiTypeTextBox.Name = "ResultNoMultiTypeTextBox"
        Me.ResultNoMultiTypeTextBox.Reformat = True
        Me.ResultNoMultiTypeTextBox.Size = New System.Drawing.Size(184, 21)
        Me.ResultNoMultiTypeTextBox.TabIndex = 0
        Me.ResultNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ResultDateTimePicker
        '
        Me.ResultDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ResultDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ResultDateTimePicker.Location = New System.Drawing.Point(106, 36)
        Me.ResultDateTimePicker.Name = "ResultDateTimePicker"
        Me.ResultDateTimePicker.Size = New System.Drawing.Size(184, 21)
        Me.ResultDateTimePicker.TabIndex = 1
        '
        'ResultTitleMultiTypeTextBox
        '
        Me.ResultTitleMultiTypeTextBox.AcceptButton = Nothing
        Me.ResultTitleMultiTypeTextBox.AllowTextEmpty = False
        Me.ResultTitleMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResultTitleMultiTypeTextBox.CancelButton = Nothing
        Me.ResultTitleMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ResultTitleMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ResultTitleMultiTypeTextBox.CueText = ""
        Me.ResultTitleMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ResultTitleMultiTypeTextBox.DefaultValue = ""
        Me.ResultTitleMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResultTitleMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ResultTitleMultiTypeTextBox.Location = New System.Drawing.Point(105, 65)
        Me.ResultTitleMultiTypeTextBox.MaxLength = 100
        Me.ResultTitleMultiTypeTextBox.MessageBoxTitle = ""
        Me.ResultTitleMultiTypeTextBox.MustFill = True
        Me.ResultTitleMultiTypeTextBox.Name = "ResultTitleMultiTypeTextBox"
        Me.ResultTitleMultiTypeTextBox.Reformat = True
        Me.ResultTitleMultiTypeTextBox.Size = New System.Drawing.Size(341, 21)
        Me.ResultTitleMultiTypeTextBox.TabIndex = 2
        Me.ResultTitleMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Result Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Result Title"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(758, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Keterangan"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Work Order"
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
        Me.SplitButton2.Location = New System.Drawing.Point(727, 444)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 9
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(827, 19)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(267, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 199
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(758, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 200
        Me.Label9.Text = "Cabang"
        '
        'MaterialResultForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1106, 479)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MaterialResultForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Material Result"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents XtraTabControl2 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents GetMaterialButton As System.Windows.Forms.Button
    Friend WithEvents BrowseWorkOrderButton As System.Windows.Forms.Button
    Friend WithEvents GetFromCLipboard2Button As System.Windows.Forms.Button
    Friend WithEvents WorkOrderMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ResultNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ResultDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ResultTitleMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TotalQtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents WarehouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WoDetailTitleColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WeightColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents PortionColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents SerialNumberColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DescriptionColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
