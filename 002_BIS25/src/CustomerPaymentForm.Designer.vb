Partial Class CustomerPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SisaMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.FineDiscAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.FineAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TotalReturnMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.BrowseDPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.CheckedColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SalesInstallmentNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InvoiceNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InvoiceIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.InstallmentNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InvoiceDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.AmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.DueDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OwingColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Disc2Column = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.LewatHariColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FinePercentageColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FineColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FineDiscountPercentageColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FineDiscountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PaidAmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.DPVDataGridView = New IxroRel.Control.VDataGridView()
        Me.DPNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPAmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPLeftColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPUsedColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.ReturnDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ReturnNoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReturnIDVDataGridViewTextboxButtonColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ReturnDateDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalReturnVDataGridViewMultiTypeTextBoxColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.DPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DiscountAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.RealizeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.IsVoidChequeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ChequeAmountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ChequeDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RateMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CollectorNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BankAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ChequeNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SupplierMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.TotalPaymentMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PaymentDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.PaymentIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DistributeChequeButton = New System.Windows.Forms.Button()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.InstallmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DPVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.XtraTabPage3.SuspendLayout()
        Me.XtraTabPage4.SuspendLayout()
        Me.SuspendLayout()
        'DescriptionMultiTypeTextBox
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Nothing
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(363, 391)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(263, 117)
        Me.DescriptionMultiTypeTextBox.TabIndex = 18
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        'SisaMultiTypeTextBox
        Me.SisaMultiTypeTextBox.AcceptButton = Nothing
        Me.SisaMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SisaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SisaMultiTypeTextBox.CancelButton = Nothing
        Me.SisaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SisaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.SisaMultiTypeTextBox.CueText = ""
        Me.SisaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SisaMultiTypeTextBox.DefaultValue = ""
        Me.SisaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SisaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SisaMultiTypeTextBox.Location = New System.Drawing.Point(777, 480)
        Me.SisaMultiTypeTextBox.MessageBoxTitle = ""
        Me.SisaMultiTypeTextBox.MustFill = False
        Me.SisaMultiTypeTextBox.Name = "SisaMultiTypeTextBox"
        Me.SisaMultiTypeTextBox.ReadOnly = True
        Me.SisaMultiTypeTextBox.Reformat = True
        Me.SisaMultiTypeTextBox.Size = New System.Drawing.Size(175, 21)
        Me.SisaMultiTypeTextBox.TabIndex = 22
        Me.SisaMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SisaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        'Label16
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(646, 484)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(131, 13)
        Me.Label16.TabIndex = 158
        Me.Label16.Text = "Sisa yg harus di bayar"
        'Label14
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 426)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 13)
        Me.Label14.TabIndex = 157
        Me.Label14.Text = "Akun Disc Denda"
        'FineDiscAccountMultiColumnComboBox
        Me.FineDiscAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.FineDiscAccountMultiColumnComboBox.AllowNotChoose = False
        Me.FineDiscAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FineDiscAccountMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FineDiscAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FineDiscAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FineDiscAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.FineDiscAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FineDiscAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FineDiscAccountMultiColumnComboBox.CueText = Nothing
        Me.FineDiscAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FineDiscAccountMultiColumnComboBox.FormattingEnabled = True
        Me.FineDiscAccountMultiColumnComboBox.IntegralHeight = False
        Me.FineDiscAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FineDiscAccountMultiColumnComboBox.Location = New System.Drawing.Point(111, 422)
        Me.FineDiscAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.FineDiscAccountMultiColumnComboBox.Name = "FineDiscAccountMultiColumnComboBox"
        Me.FineDiscAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.FineDiscAccountMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.FineDiscAccountMultiColumnComboBox.TabIndex = 15
        'CloseButton
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(896, 579)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 26
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        'FineAccountMultiColumnComboBox
        Me.FineAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.FineAccountMultiColumnComboBox.AllowNotChoose = False
        Me.FineAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FineAccountMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FineAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FineAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FineAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.FineAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FineAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FineAccountMultiColumnComboBox.CueText = Nothing
        Me.FineAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FineAccountMultiColumnComboBox.FormattingEnabled = True
        Me.FineAccountMultiColumnComboBox.IntegralHeight = False
        Me.FineAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FineAccountMultiColumnComboBox.Location = New System.Drawing.Point(111, 392)
        Me.FineAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.FineAccountMultiColumnComboBox.Name = "FineAccountMultiColumnComboBox"
        Me.FineAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.FineAccountMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.FineAccountMultiColumnComboBox.TabIndex = 14
        'Label15
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 399)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 155
        Me.Label15.Text = "Akun Denda"
        'TotalReturnMultiTypeTextBox
        Me.TotalReturnMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalReturnMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalReturnMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TotalReturnMultiTypeTextBox.CancelButton = Nothing
        Me.TotalReturnMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalReturnMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TotalReturnMultiTypeTextBox.CueText = ""
        Me.TotalReturnMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalReturnMultiTypeTextBox.DefaultValue = ""
        Me.TotalReturnMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalReturnMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalReturnMultiTypeTextBox.Location = New System.Drawing.Point(777, 396)
        Me.TotalReturnMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalReturnMultiTypeTextBox.MustFill = False
        Me.TotalReturnMultiTypeTextBox.Name = "TotalReturnMultiTypeTextBox"
        Me.TotalReturnMultiTypeTextBox.ReadOnly = True
        Me.TotalReturnMultiTypeTextBox.Reformat = True
        Me.TotalReturnMultiTypeTextBox.Size = New System.Drawing.Size(175, 21)
        Me.TotalReturnMultiTypeTextBox.TabIndex = 19
        Me.TotalReturnMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalReturnMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        'Label17
        Me.Label17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(283, 395)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(73, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Keterangan"
        'Label12
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(646, 393)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 13)
        Me.Label12.TabIndex = 152
        Me.Label12.Text = "Jumlah Retur"
        'SplitButton2
        Me.SplitButton2.ClickedImage = "Clicked"
        Me.SplitButton2.DisabledImage = "Disabled"
        Me.SplitButton2.FocusedImage = "Focused"
        Me.SplitButton2.HoverImage = "Hover"
        Me.SplitButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton2.ImageKey = "Normal"
        Me.SplitButton2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowseDPToolStripMenuItem})
        Me.SplitButton2.Location = New System.Drawing.Point(295, 9)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.BrowseDPToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 1
        Me.SplitButton2.Text = "Pilih DP"
        Me.SplitButton2.UseVisualStyleBackColor = True
        'BrowseDPToolStripMenuItem
        Me.BrowseDPToolStripMenuItem.Name = "BrowseDPToolStripMenuItem"
        Me.BrowseDPToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.BrowseDPToolStripMenuItem.Text = "Pilih DP"
        'VDataGridView1
        Me.VDataGridView1.AllowUserToAddRows = False
        Me.VDataGridView1.AllowUserToDeleteRows = False
        Me.VDataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.VDataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CheckedColumn, Me.SalesInstallmentNoColumn, Me.InvoiceNoColumn, Me.InvoiceIDColumn, Me.InstallmentNoColumn, Me.InvoiceDateColumn, Me.DPColumn, Me.AmountColumn, Me.DueDateColumn, Me.OwingColumn, Me.DiscountDateColumn, Me.DiscountValueColumn, Me.Disc2Column, Me.LewatHariColumn, Me.FinePercentageColumn, Me.FineColumn, Me.FineDiscountPercentageColumn, Me.FineDiscountColumn, Me.PaidAmountColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(948, 187)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 13
        'CheckedColumn
        Me.CheckedColumn.HeaderText = ""
        Me.CheckedColumn.Name = "CheckedColumn"
        Me.CheckedColumn.Width = 5
        'SalesInstallmentNoColumn
        Me.SalesInstallmentNoColumn.HeaderText = "SalesInstallmentNo"
        Me.SalesInstallmentNoColumn.Name = "SalesInstallmentNoColumn"
        Me.SalesInstallmentNoColumn.ReadOnly = True
        Me.SalesInstallmentNoColumn.Visible = False
        Me.SalesInstallmentNoColumn.Width = 122
        'InvoiceNoColumn
        Me.InvoiceNoColumn.HeaderText = "No Purchase"
        Me.InvoiceNoColumn.Name = "InvoiceNoColumn"
        Me.InvoiceNoColumn.ReadOnly = True
        Me.InvoiceNoColumn.Visible = False
        Me.InvoiceNoColumn.Width = 94
        'InvoiceIDColumn
        Me.InvoiceIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.InvoiceIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.InvoiceIDColumn.ButtonText = "..."
        Me.InvoiceIDColumn.HeaderText = "No Invoice"
        Me.InvoiceIDColumn.MaxLength = 32767
        Me.InvoiceIDColumn.Name = "InvoiceIDColumn"
        Me.InvoiceIDColumn.ReadOnly = True
        Me.InvoiceIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        Me.InvoiceIDColumn.Width = 58
        'InstallmentNoColumn
        Me.InstallmentNoColumn.HeaderText = "Cicilan ke"
        Me.InstallmentNoColumn.Name = "InstallmentNoColumn"
        Me.InstallmentNoColumn.ReadOnly = True
        Me.InstallmentNoColumn.Width = 70
        'InvoiceDateColumn
        Me.InvoiceDateColumn.HeaderText = "Tanggal"
        Me.InvoiceDateColumn.Name = "InvoiceDateColumn"
        Me.InvoiceDateColumn.ReadOnly = True
        Me.InvoiceDateColumn.Width = 70
        'DPColumn
        Me.DPColumn.HeaderText = "DP"
        Me.DPColumn.Name = "DPColumn"
        Me.DPColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DPColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DPColumn.Width = 45
        'AmountColumn
        Me.AmountColumn.HeaderText = "Jumlah"
        Me.AmountColumn.Name = "AmountColumn"
        Me.AmountColumn.ReadOnly = True
        Me.AmountColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        Me.AmountColumn.Width = 46
        'DueDateColumn
        Me.DueDateColumn.HeaderText = "Jatuh Tempo"
        Me.DueDateColumn.Name = "DueDateColumn"
        Me.DueDateColumn.ReadOnly = True
        Me.DueDateColumn.Width = 87
        'OwingColumn
        Me.OwingColumn.HeaderText = "Sisa"
        Me.OwingColumn.Name = "OwingColumn"
        Me.OwingColumn.ReadOnly = True
        Me.OwingColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OwingColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.OwingColumn.Width = 32
        'DiscountDateColumn
        Me.DiscountDateColumn.HeaderText = "Tanggal Disc"
        Me.DiscountDateColumn.Name = "DiscountDateColumn"
        Me.DiscountDateColumn.ReadOnly = True
        Me.DiscountDateColumn.Width = 85
        'DiscountValueColumn
        Me.DiscountValueColumn.HeaderText = "Disc"
        Me.DiscountValueColumn.Name = "DiscountValueColumn"
        Me.DiscountValueColumn.ReadOnly = True
        Me.DiscountValueColumn.Width = 51
        'Disc2Column
        Me.Disc2Column.HeaderText = "Disc 2"
        Me.Disc2Column.Name = "Disc2Column"
        Me.Disc2Column.Width = 32
        'LewatHariColumn
        Me.LewatHariColumn.HeaderText = "Lewat Hari"
        Me.LewatHariColumn.Name = "LewatHariColumn"
        Me.LewatHariColumn.ReadOnly = True
        Me.LewatHariColumn.Width = 77
        'FinePercentageColumn
        Me.FinePercentageColumn.HeaderText = "Denda (%)"
        Me.FinePercentageColumn.Name = "FinePercentageColumn"
        Me.FinePercentageColumn.ReadOnly = True
        Me.FinePercentageColumn.Width = 78
        'FineColumn
        Me.FineColumn.HeaderText = "Denda"
        Me.FineColumn.Name = "FineColumn"
        Me.FineColumn.ReadOnly = True
        Me.FineColumn.Width = 63
        'FineDiscountPercentageColumn
        Me.FineDiscountPercentageColumn.HeaderText = "Diskon Denda (%)"
        Me.FineDiscountPercentageColumn.Name = "FineDiscountPercentageColumn"
        Me.FineDiscountPercentageColumn.ReadOnly = True
        Me.FineDiscountPercentageColumn.Width = 92
        'FineDiscountColumn
        Me.FineDiscountColumn.HeaderText = "Diskon Denda"
        Me.FineDiscountColumn.Name = "FineDiscountColumn"
        Me.FineDiscountColumn.ReadOnly = True
        Me.FineDiscountColumn.Width = 89
        'PaidAmountColumn
        Me.PaidAmountColumn.HeaderText = "Jumlah Bayar"
        Me.PaidAmountColumn.Name = "PaidAmountColumn"
        Me.PaidAmountColumn.ReadOnly = True
        Me.PaidAmountColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        Me.PaidAmountColumn.Width = 69
        'DPVDataGridView
        Me.DPVDataGridView.AllowUserToAddRows = False
        Me.DPVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DPVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DPNoColumn, Me.DPIDColumn, Me.DPDateColumn, Me.DPAmountColumn, Me.DPLeftColumn, Me.DPUsedColumn})
        Me.DPVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DPVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.DPVDataGridView.Name = "DPVDataGridView"
        Me.DPVDataGridView.RowHeadersVisible = False
        Me.DPVDataGridView.RowHeadersWidth = 45
        Me.DPVDataGridView.Size = New System.Drawing.Size(948, 187)
        Me.DPVDataGridView.StartFromZero = True
        Me.DPVDataGridView.TabIndex = 14
        'DPNoColumn
        Me.DPNoColumn.HeaderText = "DP NO"
        Me.DPNoColumn.Name = "DPNoColumn"
        Me.DPNoColumn.ReadOnly = True
        Me.DPNoColumn.Visible = False
        'DPIDColumn
        Me.DPIDColumn.HeaderText = "No DP"
        Me.DPIDColumn.Name = "DPIDColumn"
        Me.DPIDColumn.ReadOnly = True
        'DPDateColumn
        Me.DPDateColumn.HeaderText = "Tanggal"
        Me.DPDateColumn.Name = "DPDateColumn"
        Me.DPDateColumn.ReadOnly = True
        'DPAmountColumn
        Me.DPAmountColumn.HeaderText = "Jumlah"
        Me.DPAmountColumn.Name = "DPAmountColumn"
        Me.DPAmountColumn.ReadOnly = True
        'DPLeftColumn
        Me.DPLeftColumn.HeaderText = "Sisa DP"
        Me.DPLeftColumn.Name = "DPLeftColumn"
        Me.DPLeftColumn.ReadOnly = True
        'DPUsedColumn
        Me.DPUsedColumn.HeaderText = "Dp yg dipakai"
        Me.DPUsedColumn.Name = "DPUsedColumn"
        Me.DPUsedColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        'VDataGridView2
        Me.VDataGridView2.AllowUserToAddRows = False
        Me.VDataGridView2.AllowUserToDeleteRows = False
        Me.VDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ReturnDataGridViewCheckBoxColumn, Me.ReturnNoDataGridViewTextBoxColumn, Me.ReturnIDVDataGridViewTextboxButtonColumn, Me.ReturnDateDataGridViewTextBoxColumn, Me.TotalReturnVDataGridViewMultiTypeTextBoxColumn})
        Me.VDataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.RowHeadersVisible = False
        Me.VDataGridView2.RowHeadersWidth = 45
        Me.VDataGridView2.Size = New System.Drawing.Size(948, 187)
        Me.VDataGridView2.StartFromZero = True
        Me.VDataGridView2.TabIndex = 10
        'ReturnDataGridViewCheckBoxColumn
        Me.ReturnDataGridViewCheckBoxColumn.HeaderText = ""
        Me.ReturnDataGridViewCheckBoxColumn.Name = "ReturnDataGridViewCheckBoxColumn"
        Me.ReturnDataGridViewCheckBoxColumn.Width = 50
        'ReturnNoDataGridViewTextBoxColumn
        Me.ReturnNoDataGridViewTextBoxColumn.HeaderText = "No Retur"
        Me.ReturnNoDataGridViewTextBoxColumn.Name = "ReturnNoDataGridViewTextBoxColumn"
        Me.ReturnNoDataGridViewTextBoxColumn.ReadOnly = True
        Me.ReturnNoDataGridViewTextBoxColumn.Visible = False
        'ReturnIDVDataGridViewTextboxButtonColumn
        Me.ReturnIDVDataGridViewTextboxButtonColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ReturnIDVDataGridViewTextboxButtonColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ReturnIDVDataGridViewTextboxButtonColumn.ButtonText = "..."
        Me.ReturnIDVDataGridViewTextboxButtonColumn.HeaderText = "No Retur"
        Me.ReturnIDVDataGridViewTextboxButtonColumn.MaxLength = 32767
        Me.ReturnIDVDataGridViewTextboxButtonColumn.Name = "ReturnIDVDataGridViewTextboxButtonColumn"
        Me.ReturnIDVDataGridViewTextboxButtonColumn.ReadOnly = True
        Me.ReturnIDVDataGridViewTextboxButtonColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        'ReturnDateDataGridViewTextBoxColumn
        Me.ReturnDateDataGridViewTextBoxColumn.HeaderText = "Tanggal"
        Me.ReturnDateDataGridViewTextBoxColumn.Name = "ReturnDateDataGridViewTextBoxColumn"
        Me.ReturnDateDataGridViewTextBoxColumn.ReadOnly = True
        'TotalReturnVDataGridViewMultiTypeTextBoxColumn
        Me.TotalReturnVDataGridViewMultiTypeTextBoxColumn.HeaderText = "Jumlah"
        Me.TotalReturnVDataGridViewMultiTypeTextBoxColumn.Name = "TotalReturnVDataGridViewMultiTypeTextBoxColumn"
        Me.TotalReturnVDataGridViewMultiTypeTextBoxColumn.ReadOnly = True
        Me.TotalReturnVDataGridViewMultiTypeTextBoxColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        'DPMultiTypeTextBox
        Me.DPMultiTypeTextBox.AcceptButton = Nothing
        Me.DPMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DPMultiTypeTextBox.CancelButton = Nothing
        Me.DPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.DPMultiTypeTextBox.CueText = ""
        Me.DPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DPMultiTypeTextBox.DefaultValue = ""
        Me.DPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DPMultiTypeTextBox.Location = New System.Drawing.Point(777, 423)
        Me.DPMultiTypeTextBox.MessageBoxTitle = ""
        Me.DPMultiTypeTextBox.MustFill = False
        Me.DPMultiTypeTextBox.Name = "DPMultiTypeTextBox"
        Me.DPMultiTypeTextBox.ReadOnly = True
        Me.DPMultiTypeTextBox.Reformat = True
        Me.DPMultiTypeTextBox.Size = New System.Drawing.Size(175, 21)
        Me.DPMultiTypeTextBox.TabIndex = 20
        Me.DPMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        'Label11
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(646, 426)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 13)
        Me.Label11.TabIndex = 130
        Me.Label11.Text = "Jumlah DP"
        'Label10
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 484)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 129
        Me.Label10.Text = "Akun Disc"
        'DiscountAccountMultiColumnComboBox
        Me.DiscountAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.DiscountAccountMultiColumnComboBox.AllowNotChoose = False
        Me.DiscountAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.DiscountAccountMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DiscountAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DiscountAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DiscountAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.DiscountAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.DiscountAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DiscountAccountMultiColumnComboBox.CueText = Nothing
        Me.DiscountAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DiscountAccountMultiColumnComboBox.FormattingEnabled = True
        Me.DiscountAccountMultiColumnComboBox.IntegralHeight = False
        Me.DiscountAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DiscountAccountMultiColumnComboBox.Location = New System.Drawing.Point(111, 484)
        Me.DiscountAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.DiscountAccountMultiColumnComboBox.Name = "DiscountAccountMultiColumnComboBox"
        Me.DiscountAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.DiscountAccountMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.DiscountAccountMultiColumnComboBox.TabIndex = 17
        'RealizeMultiColumnComboBox
        Me.RealizeMultiColumnComboBox.AcceptButton = Nothing
        Me.RealizeMultiColumnComboBox.AllowNotChoose = False
        Me.RealizeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RealizeMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RealizeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RealizeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RealizeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.RealizeMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.RealizeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RealizeMultiColumnComboBox.CueText = Nothing
        Me.RealizeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RealizeMultiColumnComboBox.FormattingEnabled = True
        Me.RealizeMultiColumnComboBox.IntegralHeight = False
        Me.RealizeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.RealizeMultiColumnComboBox.Location = New System.Drawing.Point(111, 456)
        Me.RealizeMultiColumnComboBox.MessageBoxTitle = ""
        Me.RealizeMultiColumnComboBox.Name = "RealizeMultiColumnComboBox"
        Me.RealizeMultiColumnComboBox.ShowVerticalGridline = True
        Me.RealizeMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.RealizeMultiColumnComboBox.TabIndex = 16
        'Label9
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 458)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 13)
        Me.Label9.TabIndex = 127
        Me.Label9.Text = "Selisih Kurs"
        'IsVoidChequeCheckBox
        Me.IsVoidChequeCheckBox.AutoSize = True
        Me.IsVoidChequeCheckBox.Location = New System.Drawing.Point(360, 102)
        Me.IsVoidChequeCheckBox.Name = "IsVoidChequeCheckBox"
        Me.IsVoidChequeCheckBox.Size = New System.Drawing.Size(86, 17)
        Me.IsVoidChequeCheckBox.TabIndex = 7
        Me.IsVoidChequeCheckBox.Text = "Void Cheque"
        Me.IsVoidChequeCheckBox.UseVisualStyleBackColor = True
        'ChequeAmountMultiTypeTextBox
        Me.ChequeAmountMultiTypeTextBox.AcceptButton = Nothing
        Me.ChequeAmountMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChequeAmountMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ChequeAmountMultiTypeTextBox.CancelButton = Nothing
        Me.ChequeAmountMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ChequeAmountMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ChequeAmountMultiTypeTextBox.CueText = ""
        Me.ChequeAmountMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ChequeAmountMultiTypeTextBox.DefaultValue = ""
        Me.ChequeAmountMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChequeAmountMultiTypeTextBox.FormatOnLostFocus = True
        Me.ChequeAmountMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ChequeAmountMultiTypeTextBox.Location = New System.Drawing.Point(764, 118)
        Me.ChequeAmountMultiTypeTextBox.MessageBoxTitle = ""
        Me.ChequeAmountMultiTypeTextBox.MustFill = False
        Me.ChequeAmountMultiTypeTextBox.Name = "ChequeAmountMultiTypeTextBox"
        Me.ChequeAmountMultiTypeTextBox.Reformat = True
        Me.ChequeAmountMultiTypeTextBox.Size = New System.Drawing.Size(167, 21)
        Me.ChequeAmountMultiTypeTextBox.TabIndex = 11
        Me.ChequeAmountMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ChequeAmountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        'Label8
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(716, 122)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 124
        Me.Label8.Text = "Jumlah"
        'ChequeDateDateTimePicker
        Me.ChequeDateDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChequeDateDateTimePicker.Checked = False
        Me.ChequeDateDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ChequeDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ChequeDateDateTimePicker.Location = New System.Drawing.Point(797, 61)
        Me.ChequeDateDateTimePicker.Name = "ChequeDateDateTimePicker"
        Me.ChequeDateDateTimePicker.ShowCheckBox = True
        Me.ChequeDateDateTimePicker.Size = New System.Drawing.Size(166, 21)
        Me.ChequeDateDateTimePicker.TabIndex = 10
        'Label6
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(724, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "Tanggal Giro"
        'RateMultiTypeTextBox
        Me.RateMultiTypeTextBox.AcceptButton = Nothing
        Me.RateMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RateMultiTypeTextBox.CancelButton = Nothing
        Me.RateMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RateMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.RateMultiTypeTextBox.CueText = ""
        Me.RateMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RateMultiTypeTextBox.DefaultValue = ""
        Me.RateMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RateMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RateMultiTypeTextBox.Location = New System.Drawing.Point(103, 105)
        Me.RateMultiTypeTextBox.MessageBoxTitle = ""
        Me.RateMultiTypeTextBox.MustFill = False
        Me.RateMultiTypeTextBox.Name = "RateMultiTypeTextBox"
        Me.RateMultiTypeTextBox.Reformat = True
        Me.RateMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.RateMultiTypeTextBox.TabIndex = 5
        Me.RateMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RateMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TwoDecimalNumeric
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(3, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 120
        Me.Label7.Text = "Rate"
        'CollectorNoMultiColumnComboBox
        Me.CollectorNoMultiColumnComboBox.AcceptButton = Nothing
        Me.CollectorNoMultiColumnComboBox.AllowNotChoose = False
        Me.CollectorNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CollectorNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CollectorNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CollectorNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.CollectorNoMultiColumnComboBox.CancelButton = Nothing
        Me.CollectorNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CollectorNoMultiColumnComboBox.CueText = Nothing
        Me.CollectorNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CollectorNoMultiColumnComboBox.FormattingEnabled = True
        Me.CollectorNoMultiColumnComboBox.IntegralHeight = False
        Me.CollectorNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CollectorNoMultiColumnComboBox.Location = New System.Drawing.Point(103, 134)
        Me.CollectorNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.CollectorNoMultiColumnComboBox.Name = "CollectorNoMultiColumnComboBox"
        Me.CollectorNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.CollectorNoMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.CollectorNoMultiColumnComboBox.TabIndex = 6
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 138)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 13)
        Me.Label13.TabIndex = 118
        Me.Label13.Text = "Collector"
        'BankAccountNoMultiColumnComboBox
        Me.BankAccountNoMultiColumnComboBox.AcceptButton = Nothing
        Me.BankAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.BankAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BankAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BankAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BankAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BankAccountNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.BankAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BankAccountNoMultiColumnComboBox.CueText = Nothing
        Me.BankAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BankAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.BankAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.BankAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BankAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(103, 75)
        Me.BankAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.BankAccountNoMultiColumnComboBox.Name = "BankAccountNoMultiColumnComboBox"
        Me.BankAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.BankAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.BankAccountNoMultiColumnComboBox.TabIndex = 4
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(3, 79)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(30, 13)
        Me.Label20.TabIndex = 118
        Me.Label20.Text = "Bank"
        'ChequeNoMultiTypeTextBox
        Me.ChequeNoMultiTypeTextBox.AcceptButton = Nothing
        Me.ChequeNoMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChequeNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ChequeNoMultiTypeTextBox.CancelButton = Nothing
        Me.ChequeNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ChequeNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ChequeNoMultiTypeTextBox.CueText = ""
        Me.ChequeNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ChequeNoMultiTypeTextBox.DefaultValue = ""
        Me.ChequeNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChequeNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ChequeNoMultiTypeTextBox.Location = New System.Drawing.Point(797, 33)
        Me.ChequeNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.ChequeNoMultiTypeTextBox.MustFill = False
        Me.ChequeNoMultiTypeTextBox.Name = "ChequeNoMultiTypeTextBox"
        Me.ChequeNoMultiTypeTextBox.Reformat = True
        Me.ChequeNoMultiTypeTextBox.Size = New System.Drawing.Size(165, 21)
        Me.ChequeNoMultiTypeTextBox.TabIndex = 9
        Me.ChequeNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        'Label5
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(749, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "No Giro"
        'SupplierMultiColumnComboBox
        Me.SupplierMultiColumnComboBox.AcceptButton = Nothing
        Me.SupplierMultiColumnComboBox.AllowNotChoose = False
        Me.SupplierMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SupplierMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SupplierMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SupplierMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierMultiColumnComboBox.CancelButton = Nothing
        Me.SupplierMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SupplierMultiColumnComboBox.CueText = Nothing
        Me.SupplierMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SupplierMultiColumnComboBox.FormattingEnabled = True
        Me.SupplierMultiColumnComboBox.IntegralHeight = False
        Me.SupplierMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SupplierMultiColumnComboBox.Location = New System.Drawing.Point(103, 43)
        Me.SupplierMultiColumnComboBox.MessageBoxTitle = ""
        Me.SupplierMultiColumnComboBox.Name = "SupplierMultiColumnComboBox"
        Me.SupplierMultiColumnComboBox.ShowVerticalGridline = True
        Me.SupplierMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.SupplierMultiColumnComboBox.TabIndex = 2
        'BrowseSupplierButton
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(275, 46)
        Me.BrowseSupplierButton.Name = "BrowseSupplierButton"
        Me.BrowseSupplierButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSupplierButton.TabIndex = 3
        Me.BrowseSupplierButton.Text = "..."
        Me.BrowseSupplierButton.UseVisualStyleBackColor = True
        'TotalPaymentMultiTypeTextBox
        Me.TotalPaymentMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalPaymentMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalPaymentMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TotalPaymentMultiTypeTextBox.CancelButton = Nothing
        Me.TotalPaymentMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalPaymentMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TotalPaymentMultiTypeTextBox.CueText = ""
        Me.TotalPaymentMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalPaymentMultiTypeTextBox.DefaultValue = ""
        Me.TotalPaymentMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalPaymentMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalPaymentMultiTypeTextBox.Location = New System.Drawing.Point(777, 450)
        Me.TotalPaymentMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalPaymentMultiTypeTextBox.MustFill = False
        Me.TotalPaymentMultiTypeTextBox.Name = "TotalPaymentMultiTypeTextBox"
        Me.TotalPaymentMultiTypeTextBox.ReadOnly = True
        Me.TotalPaymentMultiTypeTextBox.Reformat = True
        Me.TotalPaymentMultiTypeTextBox.Size = New System.Drawing.Size(175, 21)
        Me.TotalPaymentMultiTypeTextBox.TabIndex = 21
        Me.TotalPaymentMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalPaymentMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        'PaymentDateTimePicker
        Me.PaymentDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PaymentDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.PaymentDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.PaymentDateTimePicker.Location = New System.Drawing.Point(797, 6)
        Me.PaymentDateTimePicker.Name = "PaymentDateTimePicker"
        Me.PaymentDateTimePicker.Size = New System.Drawing.Size(166, 21)
        Me.PaymentDateTimePicker.TabIndex = 8
        'PaymentIDMultiTypeTextBox
        Me.PaymentIDMultiTypeTextBox.AcceptButton = Nothing
        Me.PaymentIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PaymentIDMultiTypeTextBox.CancelButton = Nothing
        Me.PaymentIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PaymentIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PaymentIDMultiTypeTextBox.CueText = ""
        Me.PaymentIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PaymentIDMultiTypeTextBox.DefaultValue = ""
        Me.PaymentIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PaymentIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PaymentIDMultiTypeTextBox.Location = New System.Drawing.Point(103, 11)
        Me.PaymentIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.PaymentIDMultiTypeTextBox.MustFill = True
        Me.PaymentIDMultiTypeTextBox.Name = "PaymentIDMultiTypeTextBox"
        Me.PaymentIDMultiTypeTextBox.Reformat = True
        Me.PaymentIDMultiTypeTextBox.ShowErrorProvider = False
        Me.PaymentIDMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.PaymentIDMultiTypeTextBox.TabIndex = 0
        Me.PaymentIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        'Label4
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(646, 454)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(123, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Jumlah Pembayaran"
        'Label3
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(746, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Tanggal"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Nama Customer"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "No Pembayaran"
        'SaveButton
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(815, 579)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 25
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        'SavePrintToolStripMenuItem
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save And Print"
        'PreviewToolStripMenuItem
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        'PrintToolStripMenuItem
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        'InfoLabel
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 571)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 40)
        Me.InfoLabel.TabIndex = 31
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        'Panel1
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.SplitButton1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(974, 620)
        Me.Panel1.TabIndex = 32
        'XtraTabControl1
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(971, 570)
        Me.XtraTabControl1.TabIndex = 159
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        'XtraTabPage1
        Me.XtraTabPage1.AutoScroll = True
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(965, 542)
        Me.XtraTabPage1.Text = "Pembayaran"
        'Panel2
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.DistributeChequeButton)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.XtraTabControl2)
        Me.Panel2.Controls.Add(Me.SisaMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.PaymentIDMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.FineDiscAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.BrowseSupplierButton)
        Me.Panel2.Controls.Add(Me.FineAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.SupplierMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.TotalReturnMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.BankAccountNoMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.DPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.CollectorNoMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.RateMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.DiscountAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.SplitButton2)
        Me.Panel2.Controls.Add(Me.RealizeMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.IsVoidChequeCheckBox)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TotalPaymentMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.PaymentDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.ChequeNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.ChequeAmountMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ChequeDateDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(965, 542)
        Me.Panel2.TabIndex = 0
        'DistributeChequeButton
        Me.DistributeChequeButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DistributeChequeButton.Location = New System.Drawing.Point(934, 116)
        Me.DistributeChequeButton.Name = "DistributeChequeButton"
        Me.DistributeChequeButton.Size = New System.Drawing.Size(28, 23)
        Me.DistributeChequeButton.TabIndex = 12
        Me.DistributeChequeButton.UseVisualStyleBackColor = True
        'XtraTabControl2
        Me.XtraTabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(8, 162)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage2
        Me.XtraTabControl2.Size = New System.Drawing.Size(954, 215)
        Me.XtraTabControl2.TabIndex = 13
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4})
        'XtraTabPage2
        Me.XtraTabPage2.Controls.Add(Me.VDataGridView1)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(948, 187)
        Me.XtraTabPage2.Text = "Invoice"
        'XtraTabPage3
        Me.XtraTabPage3.Controls.Add(Me.DPVDataGridView)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(948, 187)
        Me.XtraTabPage3.Text = "DP"
        'XtraTabPage4
        Me.XtraTabPage4.Controls.Add(Me.VDataGridView2)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(948, 187)
        Me.XtraTabPage4.Text = "Retur"
        'SplitButton1
        Me.SplitButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitButton1.ClickedImage = "Clicked"
        Me.SplitButton1.DisabledImage = "Disabled"
        Me.SplitButton1.FocusedImage = "Focused"
        Me.SplitButton1.HoverImage = "Hover"
        Me.SplitButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton1.ImageKey = "Normal"
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SavePrintToolStripMenuItem, Me.InstallmentToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(607, 579)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(115, 23)
        Me.SplitButton1.TabIndex = 23
        Me.SplitButton1.Text = "Preview"
        Me.SplitButton1.UseVisualStyleBackColor = True
        'InstallmentToolStripMenuItem
        Me.InstallmentToolStripMenuItem.Name = "InstallmentToolStripMenuItem"
        Me.InstallmentToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.InstallmentToolStripMenuItem.Text = "Preview Cicilan"
        Me.InstallmentToolStripMenuItem.Visible = False
        'NextButton
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(734, 579)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 24
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        'BranchMultiColumnComboBox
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(797, 88)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 209
        'Label32
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(747, 91)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 210
        Me.Label32.Text = "Cabang"
        'CustomerPaymentForm
        Me.AcceptButton = Me.SaveButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(974, 620)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.Name = "CustomerPaymentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Payment"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DPVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.XtraTabPage3.ResumeLayout(False)
        Me.XtraTabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
