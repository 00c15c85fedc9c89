Partial Class ServiceWorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SalesmanMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CancelTicketButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GetTicketButton = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.TechnicianNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TechnicianIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.TechnicianNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.AliasMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.IdServiceTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ProductMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BrowseCustomerDetailButton = New System.Windows.Forms.Button()
        Me.BrowseCustomerButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TechnicianMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CustomerMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.HPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.TitleMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BrowseSalesmanButton = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.BrowseDPButton = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.SalesMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EmailMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AddressMultiTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Hp2TextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ServiceDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BrowseSNButton = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BrowseTechnicianButton = New System.Windows.Forms.Button()
        Me.SerialNumberTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowseProductButton = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.DetailXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.SWOdetailGroupBox = New System.Windows.Forms.GroupBox()
        Me.ItemVDataGridView = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ServiceWorkOrderItemNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WarehouseDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PriceColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.DiscountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubtotalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WareHouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SerialNumberColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.HariColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RemarksColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalPrintColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.itemPrintColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.VDataGridView3 = New IxroRel.Control.VDataGridView()
        Me.SOWProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ServiceWorkOrderDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SWODetailWarehouseDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SOWdetailProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.SOWDetailProductName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SWODetailQtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.SWODetailUnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SOWProductDetailPrice = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.SWODetailDiscountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SWODetailDiscountValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SWODetailSubTotalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SWODetailWarehouseColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SWODetailSNColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.SOWDetailEstimateDays = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SOWDetailRemarksColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SWODetailTotalPrintColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrandtotalValueLabel = New System.Windows.Forms.Label()
        Me.itemTotalValueLabel = New System.Windows.Forms.Label()
        Me.GrandtotalLabel = New System.Windows.Forms.Label()
        Me.Total2 = New System.Windows.Forms.Label()
        Me.DetailTotalValueLabel = New System.Windows.Forms.Label()
        Me.total1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.SaveandPrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.DetailXtraTabPage.SuspendLayout()
        Me.SWOdetailGroupBox.SuspendLayout()
        CType(Me.ItemVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(603, 540)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 28
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(684, 540)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 29
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(763, 578)
        Me.Panel1.TabIndex = 26
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 526)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 39)
        Me.InfoLabel.TabIndex = 193
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(2, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(757, 523)
        Me.XtraTabControl1.TabIndex = 2
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.DetailXtraTabPage})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(751, 495)
        Me.XtraTabPage1.Text = "Data Servis Work Order"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.SalesmanMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.CancelTicketButton)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.GetTicketButton)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.DPMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.AliasMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.IdServiceTextBox)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.ProductMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.BrowseCustomerDetailButton)
        Me.Panel2.Controls.Add(Me.BrowseCustomerButton)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TechnicianMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.CustomerMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.HPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TitleMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.BrowseSalesmanButton)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.BrowseDPButton)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.SalesMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.EmailMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.AddressMultiTextBox)
        Me.Panel2.Controls.Add(Me.Hp2TextBox)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.ServiceDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.BrowseSNButton)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.BrowseTechnicianButton)
        Me.Panel2.Controls.Add(Me.SerialNumberTextBox)
        Me.Panel2.Controls.Add(Me.BrowseProductButton)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(751, 495)
        Me.Panel2.TabIndex = 0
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(481, 324)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(257, 146)
        Me.DescriptionMultiTypeTextBox.TabIndex = 25
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'SalesmanMultiColumnComboBox
        '
        Me.SalesmanMultiColumnComboBox.AcceptButton = Nothing
        Me.SalesmanMultiColumnComboBox.AllowNotChoose = False
        Me.SalesmanMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
        Me.SalesmanMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesmanMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesmanMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesmanMultiColumnComboBox.CancelButton = Nothing
        Me.SalesmanMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesmanMultiColumnComboBox.CueText = Nothing
        Me.SalesmanMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesmanMultiColumnComboBox.FormattingEnabled = True
        Me.SalesmanMultiColumnComboBox.IntegralHeight = False
        Me.SalesmanMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesmanMultiColumnComboBox.Location = New System.Drawing.Point(141, 421)
        Me.SalesmanMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesmanMultiColumnComboBox.Name = "SalesmanMultiColumnComboBox"
        Me.SalesmanMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesmanMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.SalesmanMultiColumnComboBox.TabIndex = 22
        '
        'CancelTicketButton
        '
        Me.CancelTicketButton.Location = New System.Drawing.Point(381, 33)
        Me.CancelTicketButton.Name = "CancelTicketButton"
        Me.CancelTicketButton.Size = New System.Drawing.Size(136, 23)
        Me.CancelTicketButton.TabIndex = 4
        Me.CancelTicketButton.Text = "Batal Ticket"
        Me.CancelTicketButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label1.Location = New System.Drawing.Point(13, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 15)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "No Work Order"
        '
        'GetTicketButton
        '
        Me.GetTicketButton.Location = New System.Drawing.Point(381, 7)
        Me.GetTicketButton.Name = "GetTicketButton"
        Me.GetTicketButton.Size = New System.Drawing.Size(136, 23)
        Me.GetTicketButton.TabIndex = 2
        Me.GetTicketButton.Text = "Get From Ticket"
        Me.GetTicketButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.VDataGridView1)
        Me.GroupBox1.Location = New System.Drawing.Point(481, 93)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 225)
        Me.GroupBox1.TabIndex = 119
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Teknisi Lainnya"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToOrderColumns = True
        Me.VDataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TechnicianNoColumn, Me.TechnicianIDColumn, Me.TechnicianNameColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(3, 17)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(254, 205)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 23
        '
        'TechnicianNoColumn
        '
        Me.TechnicianNoColumn.HeaderText = "NoTeknisi"
        Me.TechnicianNoColumn.Name = "TechnicianNoColumn"
        Me.TechnicianNoColumn.ReadOnly = True
        Me.TechnicianNoColumn.Visible = False
        '
        'TechnicianIDColumn
        '
        Me.TechnicianIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TechnicianIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TechnicianIDColumn.ButtonText = "..."
        Me.TechnicianIDColumn.HeaderText = "No Teknisi"
        Me.TechnicianIDColumn.MaxLength = 32767
        Me.TechnicianIDColumn.Name = "TechnicianIDColumn"
        Me.TechnicianIDColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.TechnicianIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'TechnicianNameColumn
        '
        Me.TechnicianNameColumn.HeaderText = "Nama Teknisi"
        Me.TechnicianNameColumn.Name = "TechnicianNameColumn"
        Me.TechnicianNameColumn.Width = 150
        '
        'DPMultiColumnComboBox
        '
        Me.DPMultiColumnComboBox.AcceptButton = Nothing
        Me.DPMultiColumnComboBox.AllowNotChoose = False
        Me.DPMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
        Me.DPMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DPMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DPMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.DPMultiColumnComboBox.CancelButton = Nothing
        Me.DPMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DPMultiColumnComboBox.CueText = Nothing
        Me.DPMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DPMultiColumnComboBox.FormattingEnabled = True
        Me.DPMultiColumnComboBox.IntegralHeight = False
        Me.DPMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DPMultiColumnComboBox.Location = New System.Drawing.Point(141, 391)
        Me.DPMultiColumnComboBox.MessageBoxTitle = ""
        Me.DPMultiColumnComboBox.Name = "DPMultiColumnComboBox"
        Me.DPMultiColumnComboBox.ShowVerticalGridline = True
        Me.DPMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.DPMultiColumnComboBox.TabIndex = 20
        '
        'AliasMultiTypeTextBox
        '
        Me.AliasMultiTypeTextBox.AcceptButton = Nothing
        Me.AliasMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AliasMultiTypeTextBox.CancelButton = Nothing
        Me.AliasMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AliasMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AliasMultiTypeTextBox.CueText = ""
        Me.AliasMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AliasMultiTypeTextBox.DefaultValue = ""
        Me.AliasMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AliasMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AliasMultiTypeTextBox.Location = New System.Drawing.Point(558, 62)
        Me.AliasMultiTypeTextBox.MaxLength = 100
        Me.AliasMultiTypeTextBox.MessageBoxTitle = ""
        Me.AliasMultiTypeTextBox.MustFill = False
        Me.AliasMultiTypeTextBox.Name = "AliasMultiTypeTextBox"
        Me.AliasMultiTypeTextBox.Reformat = True
        Me.AliasMultiTypeTextBox.Size = New System.Drawing.Size(136, 21)
        Me.AliasMultiTypeTextBox.TabIndex = 7
        Me.AliasMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'IdServiceTextBox
        '
        Me.IdServiceTextBox.AcceptButton = Me.NextButton
        Me.IdServiceTextBox.AllowTextEmpty = False
        Me.IdServiceTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IdServiceTextBox.CancelButton = Me.CloseButton
        Me.IdServiceTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.IdServiceTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.IdServiceTextBox.CueText = ""
        Me.IdServiceTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IdServiceTextBox.DefaultValue = ""
        Me.IdServiceTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IdServiceTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.IdServiceTextBox.Location = New System.Drawing.Point(141, 7)
        Me.IdServiceTextBox.MaxLength = 100
        Me.IdServiceTextBox.MessageBoxTitle = ""
        Me.IdServiceTextBox.MustFill = True
        Me.IdServiceTextBox.Name = "IdServiceTextBox"
        Me.IdServiceTextBox.Reformat = True
        Me.IdServiceTextBox.ShowErrorProvider = False
        Me.IdServiceTextBox.Size = New System.Drawing.Size(201, 21)
        Me.IdServiceTextBox.TabIndex = 0
        Me.IdServiceTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(522, 540)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 27
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(412, 327)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 13)
        Me.Label16.TabIndex = 115
        Me.Label16.Text = "Keterangan"
        '
        'ProductMultiColumnComboBox
        '
        Me.ProductMultiColumnComboBox.AcceptButton = Nothing
        Me.ProductMultiColumnComboBox.AllowNotChoose = False
        Me.ProductMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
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
        Me.ProductMultiColumnComboBox.Location = New System.Drawing.Point(141, 302)
        Me.ProductMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductMultiColumnComboBox.Name = "ProductMultiColumnComboBox"
        Me.ProductMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.ProductMultiColumnComboBox.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label3.Location = New System.Drawing.Point(516, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 15)
        Me.Label3.TabIndex = 103
        Me.Label3.Text = "Alias"
        '
        'BrowseCustomerDetailButton
        '
        Me.BrowseCustomerDetailButton.Location = New System.Drawing.Point(700, 60)
        Me.BrowseCustomerDetailButton.Name = "BrowseCustomerDetailButton"
        Me.BrowseCustomerDetailButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseCustomerDetailButton.TabIndex = 8
        Me.BrowseCustomerDetailButton.Text = "..."
        Me.BrowseCustomerDetailButton.UseVisualStyleBackColor = True
        '
        'BrowseCustomerButton
        '
        Me.BrowseCustomerButton.Location = New System.Drawing.Point(348, 56)
        Me.BrowseCustomerButton.Name = "BrowseCustomerButton"
        Me.BrowseCustomerButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseCustomerButton.TabIndex = 6
        Me.BrowseCustomerButton.Text = "..."
        Me.BrowseCustomerButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label2.Location = New System.Drawing.Point(13, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 15)
        Me.Label2.TabIndex = 97
        Me.Label2.Text = "Tanggal Servis"
        '
        'TechnicianMultiColumnComboBox
        '
        Me.TechnicianMultiColumnComboBox.AcceptButton = Nothing
        Me.TechnicianMultiColumnComboBox.AllowNotChoose = False
        Me.TechnicianMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TechnicianMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TechnicianMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TechnicianMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.TechnicianMultiColumnComboBox.CancelButton = Nothing
        Me.TechnicianMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TechnicianMultiColumnComboBox.CueText = Nothing
        Me.TechnicianMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TechnicianMultiColumnComboBox.FormattingEnabled = True
        Me.TechnicianMultiColumnComboBox.IntegralHeight = False
        Me.TechnicianMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TechnicianMultiColumnComboBox.Location = New System.Drawing.Point(141, 361)
        Me.TechnicianMultiColumnComboBox.MessageBoxTitle = ""
        Me.TechnicianMultiColumnComboBox.Name = "TechnicianMultiColumnComboBox"
        Me.TechnicianMultiColumnComboBox.ShowVerticalGridline = True
        Me.TechnicianMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.TechnicianMultiColumnComboBox.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label4.Location = New System.Drawing.Point(13, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 15)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "Hp 2"
        '
        'CustomerMultiColumnComboBox
        '
        Me.CustomerMultiColumnComboBox.AcceptButton = Nothing
        Me.CustomerMultiColumnComboBox.AllowNotChoose = False
        Me.CustomerMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CustomerMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CustomerMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CustomerMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerMultiColumnComboBox.CancelButton = Nothing
        Me.CustomerMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerMultiColumnComboBox.CueText = Nothing
        Me.CustomerMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CustomerMultiColumnComboBox.FormattingEnabled = True
        Me.CustomerMultiColumnComboBox.IntegralHeight = False
        Me.CustomerMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CustomerMultiColumnComboBox.Location = New System.Drawing.Point(141, 58)
        Me.CustomerMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerMultiColumnComboBox.Name = "CustomerMultiColumnComboBox"
        Me.CustomerMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.CustomerMultiColumnComboBox.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label12.Location = New System.Drawing.Point(15, 273)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 15)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "Email"
        '
        'HPMultiTypeTextBox
        '
        Me.HPMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.HPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.HPMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.HPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.HPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.HPMultiTypeTextBox.CueText = ""
        Me.HPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HPMultiTypeTextBox.DefaultValue = ""
        Me.HPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.HPMultiTypeTextBox.Location = New System.Drawing.Point(141, 110)
        Me.HPMultiTypeTextBox.MaxLength = 15
        Me.HPMultiTypeTextBox.MessageBoxTitle = ""
        Me.HPMultiTypeTextBox.MustFill = False
        Me.HPMultiTypeTextBox.Name = "HPMultiTypeTextBox"
        Me.HPMultiTypeTextBox.Reformat = True
        Me.HPMultiTypeTextBox.Size = New System.Drawing.Size(203, 21)
        Me.HPMultiTypeTextBox.TabIndex = 10
        Me.HPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PhoneNumber
        '
        'TitleMultiTypeTextBox
        '
        Me.TitleMultiTypeTextBox.AcceptButton = Nothing
        Me.TitleMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleMultiTypeTextBox.CancelButton = Nothing
        Me.TitleMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TitleMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TitleMultiTypeTextBox.CueText = ""
        Me.TitleMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TitleMultiTypeTextBox.DefaultValue = ""
        Me.TitleMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TitleMultiTypeTextBox.Location = New System.Drawing.Point(141, 84)
        Me.TitleMultiTypeTextBox.MaxLength = 100
        Me.TitleMultiTypeTextBox.MessageBoxTitle = ""
        Me.TitleMultiTypeTextBox.MustFill = True
        Me.TitleMultiTypeTextBox.Name = "TitleMultiTypeTextBox"
        Me.TitleMultiTypeTextBox.Reformat = True
        Me.TitleMultiTypeTextBox.Size = New System.Drawing.Size(203, 21)
        Me.TitleMultiTypeTextBox.TabIndex = 9
        Me.TitleMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label9.Location = New System.Drawing.Point(15, 398)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 15)
        Me.Label9.TabIndex = 102
        Me.Label9.Text = "DownPayment"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(15, 110)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 107
        Me.Label10.Text = "HP"
        '
        'BrowseSalesmanButton
        '
        Me.BrowseSalesmanButton.Location = New System.Drawing.Point(354, 420)
        Me.BrowseSalesmanButton.Name = "BrowseSalesmanButton"
        Me.BrowseSalesmanButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSalesmanButton.TabIndex = 23
        Me.BrowseSalesmanButton.Text = "..."
        Me.BrowseSalesmanButton.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label14.Location = New System.Drawing.Point(15, 424)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 15)
        Me.Label14.TabIndex = 102
        Me.Label14.Text = "Salesman"
        '
        'BrowseDPButton
        '
        Me.BrowseDPButton.Location = New System.Drawing.Point(354, 390)
        Me.BrowseDPButton.Name = "BrowseDPButton"
        Me.BrowseDPButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseDPButton.TabIndex = 21
        Me.BrowseDPButton.Text = "..."
        Me.BrowseDPButton.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(13, 83)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 107
        Me.Label13.Text = "Title"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label15.Location = New System.Drawing.Point(15, 454)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(59, 15)
        Me.Label15.TabIndex = 102
        Me.Label15.Text = "No Faktur"
        '
        'SalesMultiTypeTextBox
        '
        Me.SalesMultiTypeTextBox.AcceptButton = Nothing
        Me.SalesMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SalesMultiTypeTextBox.CancelButton = Nothing
        Me.SalesMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SalesMultiTypeTextBox.CueText = ""
        Me.SalesMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SalesMultiTypeTextBox.DefaultValue = ""
        Me.SalesMultiTypeTextBox.FillBackColor = System.Drawing.Color.Silver
        Me.SalesMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SalesMultiTypeTextBox.Location = New System.Drawing.Point(141, 451)
        Me.SalesMultiTypeTextBox.MaxLength = 100
        Me.SalesMultiTypeTextBox.MessageBoxTitle = ""
        Me.SalesMultiTypeTextBox.MustFill = False
        Me.SalesMultiTypeTextBox.Name = "SalesMultiTypeTextBox"
        Me.SalesMultiTypeTextBox.ReadOnly = True
        Me.SalesMultiTypeTextBox.Reformat = True
        Me.SalesMultiTypeTextBox.Size = New System.Drawing.Size(201, 21)
        Me.SalesMultiTypeTextBox.TabIndex = 24
        Me.SalesMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(13, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 108
        Me.Label5.Text = "Customer"
        '
        'EmailMultiTypeTextBox
        '
        Me.EmailMultiTypeTextBox.AcceptButton = Nothing
        Me.EmailMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.EmailMultiTypeTextBox.CancelButton = Nothing
        Me.EmailMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.EmailMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.EmailMultiTypeTextBox.CueText = ""
        Me.EmailMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EmailMultiTypeTextBox.DefaultValue = ""
        Me.EmailMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EmailMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.EmailMultiTypeTextBox.Location = New System.Drawing.Point(141, 273)
        Me.EmailMultiTypeTextBox.MaxLength = 100
        Me.EmailMultiTypeTextBox.MessageBoxTitle = ""
        Me.EmailMultiTypeTextBox.MustFill = False
        Me.EmailMultiTypeTextBox.Name = "EmailMultiTypeTextBox"
        Me.EmailMultiTypeTextBox.Reformat = True
        Me.EmailMultiTypeTextBox.Size = New System.Drawing.Size(201, 21)
        Me.EmailMultiTypeTextBox.TabIndex = 13
        Me.EmailMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'AddressMultiTextBox
        '
        Me.AddressMultiTextBox.AcceptButton = Me.NextButton
        Me.AddressMultiTextBox.AllowTextEmpty = False
        Me.AddressMultiTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AddressMultiTextBox.CancelButton = Me.CloseButton
        Me.AddressMultiTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AddressMultiTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AddressMultiTextBox.CueText = ""
        Me.AddressMultiTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddressMultiTextBox.DefaultValue = ""
        Me.AddressMultiTextBox.FillBackColor = System.Drawing.Color.White
        Me.AddressMultiTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AddressMultiTextBox.Location = New System.Drawing.Point(141, 163)
        Me.AddressMultiTextBox.MaxLength = 1000
        Me.AddressMultiTextBox.MessageBoxTitle = ""
        Me.AddressMultiTextBox.Multiline = True
        Me.AddressMultiTextBox.MustFill = False
        Me.AddressMultiTextBox.Name = "AddressMultiTextBox"
        Me.AddressMultiTextBox.Reformat = True
        Me.AddressMultiTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressMultiTextBox.ShowErrorProvider = False
        Me.AddressMultiTextBox.Size = New System.Drawing.Size(203, 104)
        Me.AddressMultiTextBox.TabIndex = 12
        Me.AddressMultiTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'Hp2TextBox
        '
        Me.Hp2TextBox.AcceptButton = Me.NextButton
        Me.Hp2TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Hp2TextBox.CancelButton = Me.CloseButton
        Me.Hp2TextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Hp2TextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Hp2TextBox.CueText = ""
        Me.Hp2TextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Hp2TextBox.DefaultValue = ""
        Me.Hp2TextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Hp2TextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Hp2TextBox.Location = New System.Drawing.Point(141, 137)
        Me.Hp2TextBox.MaxLength = 15
        Me.Hp2TextBox.MessageBoxTitle = ""
        Me.Hp2TextBox.MustFill = False
        Me.Hp2TextBox.Name = "Hp2TextBox"
        Me.Hp2TextBox.Reformat = True
        Me.Hp2TextBox.Size = New System.Drawing.Size(201, 21)
        Me.Hp2TextBox.TabIndex = 11
        Me.Hp2TextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PhoneNumber
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(15, 166)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 113
        Me.Label6.Text = "Alamat"
        '
        'ServiceDateTimePicker
        '
        Me.ServiceDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ServiceDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ServiceDateTimePicker.Location = New System.Drawing.Point(141, 33)
        Me.ServiceDateTimePicker.Name = "ServiceDateTimePicker"
        Me.ServiceDateTimePicker.Size = New System.Drawing.Size(201, 21)
        Me.ServiceDateTimePicker.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(15, 305)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 115
        Me.Label8.Text = "Produk"
        '
        'BrowseSNButton
        '
        Me.BrowseSNButton.Location = New System.Drawing.Point(354, 331)
        Me.BrowseSNButton.Name = "BrowseSNButton"
        Me.BrowseSNButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSNButton.TabIndex = 17
        Me.BrowseSNButton.Text = "..."
        Me.BrowseSNButton.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(16, 364)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 115
        Me.Label7.Text = "Teknisi"
        '
        'BrowseTechnicianButton
        '
        Me.BrowseTechnicianButton.Location = New System.Drawing.Point(354, 360)
        Me.BrowseTechnicianButton.Name = "BrowseTechnicianButton"
        Me.BrowseTechnicianButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseTechnicianButton.TabIndex = 19
        Me.BrowseTechnicianButton.Text = "..."
        Me.BrowseTechnicianButton.UseVisualStyleBackColor = True
        '
        'SerialNumberTextBox
        '
        Me.SerialNumberTextBox.AcceptButton = Me.NextButton
        Me.SerialNumberTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SerialNumberTextBox.CancelButton = Me.CloseButton
        Me.SerialNumberTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SerialNumberTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SerialNumberTextBox.CueText = ""
        Me.SerialNumberTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SerialNumberTextBox.DefaultValue = ""
        Me.SerialNumberTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SerialNumberTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SerialNumberTextBox.Location = New System.Drawing.Point(141, 332)
        Me.SerialNumberTextBox.MaxLength = 100
        Me.SerialNumberTextBox.MessageBoxTitle = ""
        Me.SerialNumberTextBox.MustFill = False
        Me.SerialNumberTextBox.Name = "SerialNumberTextBox"
        Me.SerialNumberTextBox.Reformat = True
        Me.SerialNumberTextBox.Size = New System.Drawing.Size(201, 21)
        Me.SerialNumberTextBox.TabIndex = 16
        Me.SerialNumberTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'BrowseProductButton
        '
        Me.BrowseProductButton.Location = New System.Drawing.Point(354, 301)
        Me.BrowseProductButton.Name = "BrowseProductButton"
        Me.BrowseProductButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseProductButton.TabIndex = 15
        Me.BrowseProductButton.Text = "..."
        Me.BrowseProductButton.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(15, 335)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 13)
        Me.Label11.TabIndex = 117
        Me.Label11.Text = "Serial Number"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.ListView1)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(751, 495)
        Me.XtraTabPage2.Text = "File"
        '
        'ListView1
        '
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(751, 495)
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
        'DetailXtraTabPage
        '
        Me.DetailXtraTabPage.Controls.Add(Me.SWOdetailGroupBox)
        Me.DetailXtraTabPage.Name = "DetailXtraTabPage"
        Me.DetailXtraTabPage.PageVisible = False
        Me.DetailXtraTabPage.Size = New System.Drawing.Size(751, 495)
        Me.DetailXtraTabPage.Text = "Detail"
        '
        'SWOdetailGroupBox
        '
        Me.SWOdetailGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SWOdetailGroupBox.Controls.Add(Me.ItemVDataGridView)
        Me.SWOdetailGroupBox.Controls.Add(Me.VDataGridView3)
        Me.SWOdetailGroupBox.Controls.Add(Me.GrandtotalValueLabel)
        Me.SWOdetailGroupBox.Controls.Add(Me.itemTotalValueLabel)
        Me.SWOdetailGroupBox.Controls.Add(Me.GrandtotalLabel)
        Me.SWOdetailGroupBox.Controls.Add(Me.Total2)
        Me.SWOdetailGroupBox.Controls.Add(Me.DetailTotalValueLabel)
        Me.SWOdetailGroupBox.Controls.Add(Me.total1)
        Me.SWOdetailGroupBox.Controls.Add(Me.Label17)
        Me.SWOdetailGroupBox.Controls.Add(Me.Label18)
        Me.SWOdetailGroupBox.Location = New System.Drawing.Point(12, 14)
        Me.SWOdetailGroupBox.Name = "SWOdetailGroupBox"
        Me.SWOdetailGroupBox.Size = New System.Drawing.Size(739, 478)
        Me.SWOdetailGroupBox.TabIndex = 29
        Me.SWOdetailGroupBox.TabStop = False
        Me.SWOdetailGroupBox.Text = "Service Work Order Detail"
        '
        'ItemVDataGridView
        '
        Me.ItemVDataGridView.AllowUserToAddRows = False
        Me.ItemVDataGridView.AllowUserToDeleteRows = False
        Me.ItemVDataGridView.AllowUserToOrderColumns = True
        Me.ItemVDataGridView.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemVDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.ItemVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ItemVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.ServiceWorkOrderItemNoColumn, Me.WarehouseDetailNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.PriceColumn, Me.DiscountColumn, Me.DiscountValueColumn, Me.SubtotalColumn, Me.WareHouseColumn, Me.SerialNumberColumn, Me.HariColumn, Me.RemarksColumn, Me.DetailNoColumn, Me.itemPrintColumn, Me.TotalPrintColumn})
        Me.ItemVDataGridView.Location = New System.Drawing.Point(5, 229)
        Me.ItemVDataGridView.Name = "ItemVDataGridView"
        Me.ItemVDataGridView.ReadOnly = True
        Me.ItemVDataGridView.RowHeadersVisible = False
        Me.ItemVDataGridView.RowHeadersWidth = 45
        Me.ItemVDataGridView.Size = New System.Drawing.Size(727, 174)
        Me.ItemVDataGridView.StartFromZero = True
        Me.ItemVDataGridView.TabIndex = 24
        '
        'ProductNoColumn
        '
        Me.ProductNoColumn.HeaderText = "NoProduct"
        Me.ProductNoColumn.Name = "ProductNoColumn"
        Me.ProductNoColumn.ReadOnly = True
        Me.ProductNoColumn.Visible = False
        '
        'ServiceWorkOrderItemNoColumn
        '
        Me.ServiceWorkOrderItemNoColumn.HeaderText = "ServiceWorkOrderItemNoColumn"
        Me.ServiceWorkOrderItemNoColumn.Name = "ServiceWorkOrderItemNoColumn"
        Me.ServiceWorkOrderItemNoColumn.ReadOnly = True
        Me.ServiceWorkOrderItemNoColumn.Visible = False
        '
        'WarehouseDetailNoColumn
        '
        Me.WarehouseDetailNoColumn.HeaderText = "WarehouseDetailNo"
        Me.WarehouseDetailNoColumn.Name = "WarehouseDetailNoColumn"
        Me.WarehouseDetailNoColumn.ReadOnly = True
        Me.WarehouseDetailNoColumn.Visible = False
        '
        'ProductIDColumn
        '
        Me.ProductIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ProductIDColumn.ButtonText = "..."
        Me.ProductIDColumn.HeaderText = "No Produk"
        Me.ProductIDColumn.MaxLength = 32767
        Me.ProductIDColumn.Name = "ProductIDColumn"
        Me.ProductIDColumn.ReadOnly = True
        Me.ProductIDColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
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
        Me.QtyColumn.ReadOnly = True
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumberDecimal
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.ReadOnly = True
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'PriceColumn
        '
        DataGridViewCellStyle14.NullValue = "0"
        Me.PriceColumn.DefaultCellStyle = DataGridViewCellStyle14
        Me.PriceColumn.HeaderText = "Harga / Unit"
        Me.PriceColumn.Name = "PriceColumn"
        Me.PriceColumn.ReadOnly = True
        Me.PriceColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Number
        '
        'DiscountColumn
        '
        Me.DiscountColumn.HeaderText = "Disc"
        Me.DiscountColumn.Name = "DiscountColumn"
        Me.DiscountColumn.ReadOnly = True
        '
        'DiscountValueColumn
        '
        Me.DiscountValueColumn.HeaderText = "Disc Value"
        Me.DiscountValueColumn.Name = "DiscountValueColumn"
        Me.DiscountValueColumn.ReadOnly = True
        Me.DiscountValueColumn.Visible = False
        '
        'SubtotalColumn
        '
        Me.SubtotalColumn.HeaderText = "Total"
        Me.SubtotalColumn.Name = "SubtotalColumn"
        Me.SubtotalColumn.ReadOnly = True
        '
        'WareHouseColumn
        '
        Me.WareHouseColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.WareHouseColumn.HeaderText = "Gudang"
        Me.WareHouseColumn.Name = "WareHouseColumn"
        Me.WareHouseColumn.ReadOnly = True
        Me.WareHouseColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SerialNumberColumn
        '
        Me.SerialNumberColumn.HeaderText = "SN"
        Me.SerialNumberColumn.Name = "SerialNumberColumn"
        Me.SerialNumberColumn.ReadOnly = True
        '
        'HariColumn
        '
        Me.HariColumn.HeaderText = "Estimated Day"
        Me.HariColumn.Name = "HariColumn"
        Me.HariColumn.ReadOnly = True
        '
        'RemarksColumn
        '
        Me.RemarksColumn.HeaderText = "Remarks"
        Me.RemarksColumn.Name = "RemarksColumn"
        Me.RemarksColumn.ReadOnly = True
        '
        'DetailNoColumn
        '
        Me.DetailNoColumn.HeaderText = "SWOItemNo"
        Me.DetailNoColumn.Name = "DetailNoColumn"
        Me.DetailNoColumn.ReadOnly = True
        Me.DetailNoColumn.Visible = False
        '
        'itemPrintColumn
        '
        Me.itemPrintColumn.HeaderText = "Print"
        Me.itemPrintColumn.Name = "itemPrintColumn"
        '
        'TotalPrintColumn
        '
        Me.TotalPrintColumn.HeaderText = "TotalPrint"
        Me.TotalPrintColumn.Name = "TotalPrintColumn"
        Me.TotalPrintColumn.ReadOnly = True
        '
        'VDataGridView3
        '
        Me.VDataGridView3.AllowUserToAddRows = False
        Me.VDataGridView3.AllowUserToDeleteRows = False
        Me.VDataGridView3.AllowUserToOrderColumns = True
        Me.VDataGridView3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SOWProductNoColumn, Me.ServiceWorkOrderDetailNoColumn, Me.SWODetailWarehouseDetailNoColumn, Me.SOWdetailProductIDColumn, Me.SOWDetailProductName, Me.SWODetailQtyColumn, Me.SWODetailUnitColumn, Me.SOWProductDetailPrice, Me.SWODetailDiscountColumn, Me.SWODetailDiscountValueColumn, Me.SWODetailSubTotalColumn, Me.SWODetailWarehouseColumn, Me.SWODetailSNColumn, Me.SOWDetailEstimateDays, Me.SOWDetailRemarksColumn, Me.SWODetailTotalPrintColumn})
        Me.VDataGridView3.Location = New System.Drawing.Point(6, 31)
        Me.VDataGridView3.Name = "VDataGridView3"
        Me.VDataGridView3.ReadOnly = True
        Me.VDataGridView3.RowHeadersVisible = False
        Me.VDataGridView3.RowHeadersWidth = 45
        Me.VDataGridView3.Size = New System.Drawing.Size(727, 158)
        Me.VDataGridView3.StartFromZero = True
        Me.VDataGridView3.TabIndex = 23
        '
        'SOWProductNoColumn
        '
        Me.SOWProductNoColumn.HeaderText = "NoProduct"
        Me.SOWProductNoColumn.Name = "SOWProductNoColumn"
        Me.SOWProductNoColumn.ReadOnly = True
        Me.SOWProductNoColumn.Visible = False
        '
        'ServiceWorkOrderDetailNoColumn
        '
        Me.ServiceWorkOrderDetailNoColumn.HeaderText = "ServiceWorkOrderDetailNoColumn"
        Me.ServiceWorkOrderDetailNoColumn.Name = "ServiceWorkOrderDetailNoColumn"
        Me.ServiceWorkOrderDetailNoColumn.ReadOnly = True
        Me.ServiceWorkOrderDetailNoColumn.Visible = False
        '
        'SWODetailWarehouseDetailNoColumn
        '
        Me.SWODetailWarehouseDetailNoColumn.HeaderText = "WarehouseDetailNo"
        Me.SWODetailWarehouseDetailNoColumn.Name = "SWODetailWarehouseDetailNoColumn"
        Me.SWODetailWarehouseDetailNoColumn.ReadOnly = True
        Me.SWODetailWarehouseDetailNoColumn.Visible = False
        '
        'SOWdetailProductIDColumn
        '
        Me.SOWdetailProductIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SOWdetailProductIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.SOWdetailProductIDColumn.ButtonText = "..."
        Me.SOWdetailProductIDColumn.HeaderText = "No Produk"
        Me.SOWdetailProductIDColumn.MaxLength = 32767
        Me.SOWdetailProductIDColumn.Name = "SOWdetailProductIDColumn"
        Me.SOWdetailProductIDColumn.ReadOnly = True
        Me.SOWdetailProductIDColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SOWdetailProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'SOWDetailProductName
        '
        Me.SOWDetailProductName.HeaderText = "Nama Produk"
        Me.SOWDetailProductName.Name = "SOWDetailProductName"
        Me.SOWDetailProductName.ReadOnly = True
        '
        'SWODetailQtyColumn
        '
        Me.SWODetailQtyColumn.HeaderText = "Qty"
        Me.SWODetailQtyColumn.Name = "SWODetailQtyColumn"
        Me.SWODetailQtyColumn.ReadOnly = True
        Me.SWODetailQtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumberDecimal
        '
        'SWODetailUnitColumn
        '
        Me.SWODetailUnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.SWODetailUnitColumn.HeaderText = "Satuan"
        Me.SWODetailUnitColumn.Name = "SWODetailUnitColumn"
        Me.SWODetailUnitColumn.ReadOnly = True
        Me.SWODetailUnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SOWProductDetailPrice
        '
        DataGridViewCellStyle15.NullValue = "0"
        Me.SOWProductDetailPrice.DefaultCellStyle = DataGridViewCellStyle15
        Me.SOWProductDetailPrice.HeaderText = "Harga / Unit"
        Me.SOWProductDetailPrice.Name = "SOWProductDetailPrice"
        Me.SOWProductDetailPrice.ReadOnly = True
        Me.SOWProductDetailPrice.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Number
        '
        'SWODetailDiscountColumn
        '
        Me.SWODetailDiscountColumn.HeaderText = "Disc"
        Me.SWODetailDiscountColumn.Name = "SWODetailDiscountColumn"
        Me.SWODetailDiscountColumn.ReadOnly = True
        '
        'SWODetailDiscountValueColumn
        '
        Me.SWODetailDiscountValueColumn.HeaderText = "Disc Value"
        Me.SWODetailDiscountValueColumn.Name = "SWODetailDiscountValueColumn"
        Me.SWODetailDiscountValueColumn.ReadOnly = True
        Me.SWODetailDiscountValueColumn.Visible = False
        '
        'SWODetailSubTotalColumn
        '
        Me.SWODetailSubTotalColumn.HeaderText = "Total"
        Me.SWODetailSubTotalColumn.Name = "SWODetailSubTotalColumn"
        Me.SWODetailSubTotalColumn.ReadOnly = True
        '
        'SWODetailWarehouseColumn
        '
        Me.SWODetailWarehouseColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.SWODetailWarehouseColumn.HeaderText = "Gudang"
        Me.SWODetailWarehouseColumn.Name = "SWODetailWarehouseColumn"
        Me.SWODetailWarehouseColumn.ReadOnly = True
        Me.SWODetailWarehouseColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SWODetailSNColumn
        '
        Me.SWODetailSNColumn.HeaderText = "SN"
        Me.SWODetailSNColumn.Name = "SWODetailSNColumn"
        Me.SWODetailSNColumn.ReadOnly = True
        Me.SWODetailSNColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SWODetailSNColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SWODetailSNColumn.Visible = False
        '
        'SOWDetailEstimateDays
        '
        Me.SOWDetailEstimateDays.HeaderText = "Estimated Day"
        Me.SOWDetailEstimateDays.Name = "SOWDetailEstimateDays"
        Me.SOWDetailEstimateDays.ReadOnly = True
        '
        'SOWDetailRemarksColumn
        '
        Me.SOWDetailRemarksColumn.HeaderText = "Remarks"
        Me.SOWDetailRemarksColumn.Name = "SOWDetailRemarksColumn"
        Me.SOWDetailRemarksColumn.ReadOnly = True
        '
        'SWODetailTotalPrintColumn
        '
        Me.SWODetailTotalPrintColumn.HeaderText = "TotalPrint"
        Me.SWODetailTotalPrintColumn.Name = "SWODetailTotalPrintColumn"
        Me.SWODetailTotalPrintColumn.ReadOnly = True
        '
        'GrandtotalValueLabel
        '
        Me.GrandtotalValueLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrandtotalValueLabel.AutoSize = True
        Me.GrandtotalValueLabel.Location = New System.Drawing.Point(647, 453)
        Me.GrandtotalValueLabel.Name = "GrandtotalValueLabel"
        Me.GrandtotalValueLabel.Size = New System.Drawing.Size(86, 13)
        Me.GrandtotalValueLabel.TabIndex = 28
        Me.GrandtotalValueLabel.Text = "GrandTotalValue"
        '
        'itemTotalValueLabel
        '
        Me.itemTotalValueLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.itemTotalValueLabel.AutoSize = True
        Me.itemTotalValueLabel.Location = New System.Drawing.Point(647, 409)
        Me.itemTotalValueLabel.Name = "itemTotalValueLabel"
        Me.itemTotalValueLabel.Size = New System.Drawing.Size(77, 13)
        Me.itemTotalValueLabel.TabIndex = 28
        Me.itemTotalValueLabel.Text = "itemTotalValue"
        '
        'GrandtotalLabel
        '
        Me.GrandtotalLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrandtotalLabel.AutoSize = True
        Me.GrandtotalLabel.Location = New System.Drawing.Point(569, 453)
        Me.GrandtotalLabel.Name = "GrandtotalLabel"
        Me.GrandtotalLabel.Size = New System.Drawing.Size(63, 13)
        Me.GrandtotalLabel.TabIndex = 28
        Me.GrandtotalLabel.Text = "Grand Total"
        '
        'Total2
        '
        Me.Total2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Total2.AutoSize = True
        Me.Total2.Location = New System.Drawing.Point(578, 409)
        Me.Total2.Name = "Total2"
        Me.Total2.Size = New System.Drawing.Size(31, 13)
        Me.Total2.TabIndex = 28
        Me.Total2.Text = "Total"
        '
        'DetailTotalValueLabel
        '
        Me.DetailTotalValueLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailTotalValueLabel.AutoSize = True
        Me.DetailTotalValueLabel.Location = New System.Drawing.Point(643, 202)
        Me.DetailTotalValueLabel.Name = "DetailTotalValueLabel"
        Me.DetailTotalValueLabel.Size = New System.Drawing.Size(84, 13)
        Me.DetailTotalValueLabel.TabIndex = 28
        Me.DetailTotalValueLabel.Text = "DetailTotalValue"
        '
        'total1
        '
        Me.total1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.total1.AutoSize = True
        Me.total1.Location = New System.Drawing.Point(592, 202)
        Me.total1.Name = "total1"
        Me.total1.Size = New System.Drawing.Size(31, 13)
        Me.total1.TabIndex = 28
        Me.total1.Text = "Total"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 213)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 13)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "Item"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(42, 13)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Service"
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
        Me.SplitButton2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveandPrintToolStripMenuItem, Me.PrintToolStripMenuItem})
        Me.SplitButton2.Location = New System.Drawing.Point(384, 540)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = -1
        Me.SplitButton2.SelectedItems = Nothing
        Me.SplitButton2.Size = New System.Drawing.Size(132, 23)
        Me.SplitButton2.TabIndex = 26
        Me.SplitButton2.Text = "Save and Print"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'SaveandPrintToolStripMenuItem
        '
        Me.SaveandPrintToolStripMenuItem.Name = "SaveandPrintToolStripMenuItem"
        Me.SaveandPrintToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.SaveandPrintToolStripMenuItem.Text = "Save and Print"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'ServiceWorkOrderForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(763, 578)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ServiceWorkOrderForm"
        Me.Text = "ServicesForm"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.DetailXtraTabPage.ResumeLayout(False)
        Me.SWOdetailGroupBox.ResumeLayout(False)
        Me.SWOdetailGroupBox.PerformLayout()
        CType(Me.ItemVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
