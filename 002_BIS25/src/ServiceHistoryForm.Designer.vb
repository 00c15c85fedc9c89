<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceHistoryForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BrowseProductButton = New System.Windows.Forms.Button()
        Me.SerialNumberTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ProductMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ScrapWarehouseComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.StokWarehouseComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.ProblemLabel = New System.Windows.Forms.Label()
        Me.SerialNumberLabel = New System.Windows.Forms.Label()
        Me.ProductNameLabel = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BrowseServiceButton = New System.Windows.Forms.Button()
        Me.ServiceNoComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ServiceStatusComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TechnicianTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ServisDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ServiceHistoryIdMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.VDataGridView1)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.ProblemLabel)
        Me.Panel1.Controls.Add(Me.SerialNumberLabel)
        Me.Panel1.Controls.Add(Me.ProductNameLabel)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.BrowseServiceButton)
        Me.Panel1.Controls.Add(Me.ServiceNoComboBox)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ServiceStatusComboBox)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TechnicianTextBox)
        Me.Panel1.Controls.Add(Me.ServisDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ServiceHistoryIdMultiTypeTextBox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(700, 600)
        Me.Panel1.TabIndex = 3
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(3, 338)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(694, 154)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 11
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
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.String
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label12.Location = New System.Drawing.Point(11, 317)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(150, 15)
        Me.Label12.TabIndex = 147
        Me.Label12.Text = "Component / Sevice Used :"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(449, 565)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 12
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(611, 565)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(530, 565)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 13
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.BrowseProductButton)
        Me.GroupBox1.Controls.Add(Me.SerialNumberTextBox)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.ProductMultiColumnComboBox)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.ScrapWarehouseComboBox)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.StokWarehouseComboBox)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 223)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(694, 91)
        Me.GroupBox1.TabIndex = 141
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Replaced Item With :"
        '
        'BrowseProductButton
        '
        Me.BrowseProductButton.Location = New System.Drawing.Point(314, 22)
        Me.BrowseProductButton.Name = "BrowseProductButton"
        Me.BrowseProductButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseProductButton.TabIndex = 7
        Me.BrowseProductButton.Text = "..."
        Me.BrowseProductButton.UseVisualStyleBackColor = True
        '
        'SerialNumberTextBox
        '
        Me.SerialNumberTextBox.AcceptButton = Nothing
        Me.SerialNumberTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SerialNumberTextBox.CancelButton = Nothing
        Me.SerialNumberTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SerialNumberTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.SerialNumberTextBox.CueText = ""
        Me.SerialNumberTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SerialNumberTextBox.DefaultValue = ""
        Me.SerialNumberTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SerialNumberTextBox.FormatOnLostFocus = True
        Me.SerialNumberTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SerialNumberTextBox.Location = New System.Drawing.Point(118, 50)
        Me.SerialNumberTextBox.MessageBoxTitle = ""
        Me.SerialNumberTextBox.MustFill = False
        Me.SerialNumberTextBox.Name = "SerialNumberTextBox"
        Me.SerialNumberTextBox.Reformat = True
        Me.SerialNumberTextBox.Size = New System.Drawing.Size(189, 23)
        Me.SerialNumberTextBox.TabIndex = 8
        Me.SerialNumberTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SerialNumberTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label13.Location = New System.Drawing.Point(9, 54)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(82, 15)
        Me.Label13.TabIndex = 143
        Me.Label13.Text = "Serial Number"
        '
        'ProductMultiColumnComboBox
        '
        Me.ProductMultiColumnComboBox.AcceptButton = Nothing
        Me.ProductMultiColumnComboBox.AllowNotChoose = False
        Me.ProductMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ProductMultiColumnComboBox.CancelButton = Nothing
        Me.ProductMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductMultiColumnComboBox.CueText = Nothing
        Me.ProductMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductMultiColumnComboBox.FormattingEnabled = True
        Me.ProductMultiColumnComboBox.IntegralHeight = False
        Me.ProductMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductMultiColumnComboBox.Location = New System.Drawing.Point(118, 22)
        Me.ProductMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductMultiColumnComboBox.Name = "ProductMultiColumnComboBox"
        Me.ProductMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductMultiColumnComboBox.Size = New System.Drawing.Size(189, 24)
        Me.ProductMultiColumnComboBox.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label7.Location = New System.Drawing.Point(8, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 15)
        Me.Label7.TabIndex = 123
        Me.Label7.Text = "Exchange Product"
        '
        'ScrapWarehouseComboBox
        '
        Me.ScrapWarehouseComboBox.AcceptButton = Nothing
        Me.ScrapWarehouseComboBox.AllowNotChoose = False
        Me.ScrapWarehouseComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ScrapWarehouseComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ScrapWarehouseComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ScrapWarehouseComboBox.BackColor = System.Drawing.Color.White
        Me.ScrapWarehouseComboBox.CancelButton = Nothing
        Me.ScrapWarehouseComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ScrapWarehouseComboBox.CueText = Nothing
        Me.ScrapWarehouseComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ScrapWarehouseComboBox.FormattingEnabled = True
        Me.ScrapWarehouseComboBox.IntegralHeight = False
        Me.ScrapWarehouseComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ScrapWarehouseComboBox.Location = New System.Drawing.Point(475, 51)
        Me.ScrapWarehouseComboBox.MessageBoxTitle = ""
        Me.ScrapWarehouseComboBox.Name = "ScrapWarehouseComboBox"
        Me.ScrapWarehouseComboBox.ShowVerticalGridline = True
        Me.ScrapWarehouseComboBox.Size = New System.Drawing.Size(194, 24)
        Me.ScrapWarehouseComboBox.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label10.Location = New System.Drawing.Point(373, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 15)
        Me.Label10.TabIndex = 129
        Me.Label10.Text = "Scrap Warehouse"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label9.Location = New System.Drawing.Point(373, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 15)
        Me.Label9.TabIndex = 127
        Me.Label9.Text = "Stok Warehouse"
        '
        'StokWarehouseComboBox
        '
        Me.StokWarehouseComboBox.AcceptButton = Nothing
        Me.StokWarehouseComboBox.AllowNotChoose = False
        Me.StokWarehouseComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.StokWarehouseComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.StokWarehouseComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.StokWarehouseComboBox.BackColor = System.Drawing.Color.White
        Me.StokWarehouseComboBox.CancelButton = Nothing
        Me.StokWarehouseComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.StokWarehouseComboBox.CueText = Nothing
        Me.StokWarehouseComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.StokWarehouseComboBox.FormattingEnabled = True
        Me.StokWarehouseComboBox.IntegralHeight = False
        Me.StokWarehouseComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.StokWarehouseComboBox.Location = New System.Drawing.Point(475, 22)
        Me.StokWarehouseComboBox.MessageBoxTitle = ""
        Me.StokWarehouseComboBox.Name = "StokWarehouseComboBox"
        Me.StokWarehouseComboBox.ShowVerticalGridline = True
        Me.StokWarehouseComboBox.Size = New System.Drawing.Size(194, 24)
        Me.StokWarehouseComboBox.TabIndex = 9
        '
        'ProblemLabel
        '
        Me.ProblemLabel.AutoSize = True
        Me.ProblemLabel.BackColor = System.Drawing.Color.Transparent
        Me.ProblemLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ProblemLabel.Location = New System.Drawing.Point(118, 170)
        Me.ProblemLabel.Name = "ProblemLabel"
        Me.ProblemLabel.Size = New System.Drawing.Size(52, 15)
        Me.ProblemLabel.TabIndex = 0
        Me.ProblemLabel.Text = "Problem"
        '
        'SerialNumberLabel
        '
        Me.SerialNumberLabel.AutoSize = True
        Me.SerialNumberLabel.BackColor = System.Drawing.Color.Transparent
        Me.SerialNumberLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.SerialNumberLabel.Location = New System.Drawing.Point(118, 144)
        Me.SerialNumberLabel.Name = "SerialNumberLabel"
        Me.SerialNumberLabel.Size = New System.Drawing.Size(82, 15)
        Me.SerialNumberLabel.TabIndex = 0
        Me.SerialNumberLabel.Text = "Serial Number"
        '
        'ProductNameLabel
        '
        Me.ProductNameLabel.AutoSize = True
        Me.ProductNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.ProductNameLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ProductNameLabel.Location = New System.Drawing.Point(118, 115)
        Me.ProductNameLabel.Name = "ProductNameLabel"
        Me.ProductNameLabel.Size = New System.Drawing.Size(80, 15)
        Me.ProductNameLabel.TabIndex = 0
        Me.ProductNameLabel.Text = "Produk Name"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label11.Location = New System.Drawing.Point(12, 170)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 15)
        Me.Label11.TabIndex = 130
        Me.Label11.Text = "Description"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label8.Location = New System.Drawing.Point(11, 144)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 15)
        Me.Label8.TabIndex = 125
        Me.Label8.Text = "Serial Number"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label4.Location = New System.Drawing.Point(11, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 15)
        Me.Label4.TabIndex = 118
        Me.Label4.Text = "Produk Name"
        '
        'BrowseServiceButton
        '
        Me.BrowseServiceButton.Location = New System.Drawing.Point(317, 91)
        Me.BrowseServiceButton.Name = "BrowseServiceButton"
        Me.BrowseServiceButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseServiceButton.TabIndex = 4
        Me.BrowseServiceButton.Text = "..."
        Me.BrowseServiceButton.UseVisualStyleBackColor = True
        '
        'ServiceNoComboBox
        '
        Me.ServiceNoComboBox.AcceptButton = Nothing
        Me.ServiceNoComboBox.AllowNotChoose = False
        Me.ServiceNoComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ServiceNoComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ServiceNoComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ServiceNoComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ServiceNoComboBox.CancelButton = Nothing
        Me.ServiceNoComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ServiceNoComboBox.CueText = Nothing
        Me.ServiceNoComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ServiceNoComboBox.FormattingEnabled = True
        Me.ServiceNoComboBox.IntegralHeight = False
        Me.ServiceNoComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ServiceNoComboBox.Location = New System.Drawing.Point(121, 91)
        Me.ServiceNoComboBox.MessageBoxTitle = ""
        Me.ServiceNoComboBox.Name = "ServiceNoComboBox"
        Me.ServiceNoComboBox.ShowVerticalGridline = True
        Me.ServiceNoComboBox.Size = New System.Drawing.Size(190, 22)
        Me.ServiceNoComboBox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label3.Location = New System.Drawing.Point(11, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 15)
        Me.Label3.TabIndex = 115
        Me.Label3.Text = "Service No"
        '
        'ServiceStatusComboBox
        '
        Me.ServiceStatusComboBox.AcceptButton = Nothing
        Me.ServiceStatusComboBox.AllowNotChoose = False
        Me.ServiceStatusComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ServiceStatusComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ServiceStatusComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ServiceStatusComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ServiceStatusComboBox.CancelButton = Nothing
        Me.ServiceStatusComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ServiceStatusComboBox.CueText = Nothing
        Me.ServiceStatusComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ServiceStatusComboBox.FormattingEnabled = True
        Me.ServiceStatusComboBox.IntegralHeight = False
        Me.ServiceStatusComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ServiceStatusComboBox.Location = New System.Drawing.Point(121, 196)
        Me.ServiceStatusComboBox.MessageBoxTitle = ""
        Me.ServiceStatusComboBox.Name = "ServiceStatusComboBox"
        Me.ServiceStatusComboBox.ShowVerticalGridline = True
        Me.ServiceStatusComboBox.Size = New System.Drawing.Size(189, 22)
        Me.ServiceStatusComboBox.TabIndex = 5
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label20.Location = New System.Drawing.Point(11, 198)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(79, 15)
        Me.Label20.TabIndex = 113
        Me.Label20.Text = "Service Status"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label1.Location = New System.Drawing.Point(11, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 15)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Technician"
        '
        'TechnicianTextBox
        '
        Me.TechnicianTextBox.AcceptButton = Nothing
        Me.TechnicianTextBox.AllowTextEmpty = False
        Me.TechnicianTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TechnicianTextBox.CancelButton = Nothing
        Me.TechnicianTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TechnicianTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TechnicianTextBox.CueText = ""
        Me.TechnicianTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TechnicianTextBox.DefaultValue = ""
        Me.TechnicianTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TechnicianTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TechnicianTextBox.Location = New System.Drawing.Point(121, 66)
        Me.TechnicianTextBox.MaxLength = 100
        Me.TechnicianTextBox.MessageBoxTitle = ""
        Me.TechnicianTextBox.MustFill = True
        Me.TechnicianTextBox.Name = "TechnicianTextBox"
        Me.TechnicianTextBox.Reformat = True
        Me.TechnicianTextBox.Size = New System.Drawing.Size(190, 21)
        Me.TechnicianTextBox.TabIndex = 2
        Me.TechnicianTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.String
        '
        'ServisDateTimePicker
        '
        Me.ServisDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ServisDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ServisDateTimePicker.Location = New System.Drawing.Point(121, 40)
        Me.ServisDateTimePicker.Name = "ServisDateTimePicker"
        Me.ServisDateTimePicker.Size = New System.Drawing.Size(190, 21)
        Me.ServisDateTimePicker.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label6.Location = New System.Drawing.Point(12, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 15)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Service Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label2.Location = New System.Drawing.Point(11, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 15)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "No Service History"
        '
        'ServiceHistoryIdMultiTypeTextBox
        '
        Me.ServiceHistoryIdMultiTypeTextBox.AcceptButton = Nothing
        Me.ServiceHistoryIdMultiTypeTextBox.AllowTextEmpty = False
        Me.ServiceHistoryIdMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ServiceHistoryIdMultiTypeTextBox.CancelButton = Nothing
        Me.ServiceHistoryIdMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ServiceHistoryIdMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ServiceHistoryIdMultiTypeTextBox.CueText = ""
        Me.ServiceHistoryIdMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ServiceHistoryIdMultiTypeTextBox.DefaultValue = ""
        Me.ServiceHistoryIdMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ServiceHistoryIdMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ServiceHistoryIdMultiTypeTextBox.Location = New System.Drawing.Point(121, 15)
        Me.ServiceHistoryIdMultiTypeTextBox.MaxLength = 100
        Me.ServiceHistoryIdMultiTypeTextBox.MessageBoxTitle = ""
        Me.ServiceHistoryIdMultiTypeTextBox.MustFill = True
        Me.ServiceHistoryIdMultiTypeTextBox.Name = "ServiceHistoryIdMultiTypeTextBox"
        Me.ServiceHistoryIdMultiTypeTextBox.Reformat = True
        Me.ServiceHistoryIdMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.ServiceHistoryIdMultiTypeTextBox.TabIndex = 0
        Me.ServiceHistoryIdMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.String
        '
        'ServiceHistoryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 600)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ServiceHistoryForm"
        Me.Text = "ServiceHistoryForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ServiceHistoryIdMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ServisDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TechnicianTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ServiceStatusComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ServiceNoComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BrowseServiceButton As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ScrapWarehouseComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents StokWarehouseComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ProblemLabel As System.Windows.Forms.Label
    Friend WithEvents SerialNumberLabel As System.Windows.Forms.Label
    Friend WithEvents ProductNameLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ProductMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents SerialNumberTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BrowseProductButton As System.Windows.Forms.Button
End Class
