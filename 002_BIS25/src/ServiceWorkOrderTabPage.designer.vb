Partial Class ServiceWorkOrderTabPage
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ServiceWorkOrderTabPage))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ProsesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RejectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaitingCustomerConfirmationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnProgressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateFakturToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalledToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WastedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreparingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MutasiBarangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuatPerubahanSNToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KomentarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VToolStrip1 = New IxroRel.Control.vToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RefreshToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveLayoutToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripVLabel1 = New IxroRel.Control.ToolStripVLabel()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.FilterMultiTypeTextBox = New IxroRel.Control.ToolStripTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CancelRadioButton = New System.Windows.Forms.RadioButton()
        Me.BothRadioButton = New System.Windows.Forms.RadioButton()
        Me.FinishRadioButton = New System.Windows.Forms.RadioButton()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SWOdetailGroupBox = New System.Windows.Forms.GroupBox()
        Me.AvailabilityinfoTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PrintToolStrip = New System.Windows.Forms.ToolStripButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.callinfogroup = New System.Windows.Forms.GroupBox()
        Me.InsertCallButton = New System.Windows.Forms.Button()
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.CallDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TitleColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ResponseColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CallingbyColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RemarksGroupBox = New System.Windows.Forms.GroupBox()
        Me.RemarksVDataGridView = New IxroRel.Control.VDataGridView()
        Me.RemakeCreateon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FromStatusColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToStatusColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConfirmationRemarksColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.SaveTechnicianButton = New System.Windows.Forms.Button()
        Me.TechnicianMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.TechnicianNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TechnicianIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.TechnicianNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrowseTechnicianButton = New System.Windows.Forms.Button()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.KomentarVDataGridView4 = New IxroRel.Control.VDataGridView()
        Me.KomentarColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreatedByColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreatedOnColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CustomerDpMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ProductMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TicketDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.MessageMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.UserRadioButton = New System.Windows.Forms.RadioButton()
        Me.ToBothRadioButton = New System.Windows.Forms.RadioButton()
        Me.DepartmentRadioButton = New System.Windows.Forms.RadioButton()
        Me.SubjectMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TicketIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CustomerAliasMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ProductSNMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CustomerEmailMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CustomerHp2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CustomerHpMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CustomerAddressMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TicketDaysMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.AddTicketCategoryButton = New System.Windows.Forms.Button()
        Me.AddDpButton = New System.Windows.Forms.Button()
        Me.ProductSNButton = New System.Windows.Forms.Button()
        Me.BrowseProductButton = New System.Windows.Forms.Button()
        Me.CustomerDpBroewseButton = New System.Windows.Forms.Button()
        Me.AddCustomerButton = New System.Windows.Forms.Button()
        Me.CustomerMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.BrowseCustomerButton = New System.Windows.Forms.Button()
        Me.TicketCategoryMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.VToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SWOdetailGroupBox.SuspendLayout()
        CType(Me.ItemVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.callinfogroup.SuspendLayout()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RemarksGroupBox.SuspendLayout()
        CType(Me.RemarksVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.KomentarVDataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProsesToolStripMenuItem, Me.RejectToolStripMenuItem, Me.WaitingCustomerConfirmationToolStripMenuItem, Me.OnProgressToolStripMenuItem, Me.FinishToolStripMenuItem, Me.GenerateFakturToolStripMenuItem, Me.CalledToolStripMenuItem, Me.CancelToolStripMenuItem, Me.WastedToolStripMenuItem, Me.IndentToolStripMenuItem, Me.PreparingToolStripMenuItem, Me.MutasiBarangToolStripMenuItem, Me.BuatPerubahanSNToolStripMenuItem, Me.KomentarToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(224, 312)
        '
        'ProsesToolStripMenuItem
        '
        Me.ProsesToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ProsesToolStripMenuItem.Name = "ProsesToolStripMenuItem"
        Me.ProsesToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ProsesToolStripMenuItem.Text = "Proses"
        Me.ProsesToolStripMenuItem.Visible = False
        '
        'RejectToolStripMenuItem
        '
        Me.RejectToolStripMenuItem.Name = "RejectToolStripMenuItem"
        Me.RejectToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.RejectToolStripMenuItem.Text = "Reject"
        Me.RejectToolStripMenuItem.Visible = False
        '
        'WaitingCustomerConfirmationToolStripMenuItem
        '
        Me.WaitingCustomerConfirmationToolStripMenuItem.Name = "WaitingCustomerConfirmationToolStripMenuItem"
        Me.WaitingCustomerConfirmationToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.WaitingCustomerConfirmationToolStripMenuItem.Text = "Waiting Customer Confirmation"
        Me.WaitingCustomerConfirmationToolStripMenuItem.Visible = False
        '
        'OnProgressToolStripMenuItem
        '
        Me.OnProgressToolStripMenuItem.Name = "OnProgressToolStripMenuItem"
        Me.OnProgressToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.OnProgressToolStripMenuItem.Text = "On Progress"
        Me.OnProgressToolStripMenuItem.Visible = False
        '
        'FinishToolStripMenuItem
        '
        Me.FinishToolStripMenuItem.Name = "FinishToolStripMenuItem"
        Me.FinishToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.FinishToolStripMenuItem.Text = "Finish"
        Me.FinishToolStripMenuItem.Visible = False
        '
        'GenerateFakturToolStripMenuItem
        '
        Me.GenerateFakturToolStripMenuItem.Name = "GenerateFakturToolStripMenuItem"
        Me.GenerateFakturToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.GenerateFakturToolStripMenuItem.Text = "Buat Faktur"
        Me.GenerateFakturToolStripMenuItem.Visible = False
        '
        'CalledToolStripMenuItem
        '
        Me.CalledToolStripMenuItem.Name = "CalledToolStripMenuItem"
        Me.CalledToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.CalledToolStripMenuItem.Text = "Called"
        Me.CalledToolStripMenuItem.Visible = False
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        Me.CancelToolStripMenuItem.Visible = False
        '
        'WastedToolStripMenuItem
        '
        Me.WastedToolStripMenuItem.Name = "WastedToolStripMenuItem"
        Me.WastedToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.WastedToolStripMenuItem.Text = "Wasted"
        Me.WastedToolStripMenuItem.Visible = False
        '
        'IndentToolStripMenuItem
        '
        Me.IndentToolStripMenuItem.Name = "IndentToolStripMenuItem"
        Me.IndentToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.IndentToolStripMenuItem.Text = "Indent"
        '
        'PreparingToolStripMenuItem
        '
        Me.PreparingToolStripMenuItem.Name = "PreparingToolStripMenuItem"
        Me.PreparingToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.PreparingToolStripMenuItem.Text = "Preparing"
        '
        'MutasiBarangToolStripMenuItem
        '
        Me.MutasiBarangToolStripMenuItem.Name = "MutasiBarangToolStripMenuItem"
        Me.MutasiBarangToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.MutasiBarangToolStripMenuItem.Text = "Mutasi Barang"
        '
        'BuatPerubahanSNToolStripMenuItem
        '
        Me.BuatPerubahanSNToolStripMenuItem.Name = "BuatPerubahanSNToolStripMenuItem"
        Me.BuatPerubahanSNToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.BuatPerubahanSNToolStripMenuItem.Text = "Buat Perubahan SN"
        '
        'KomentarToolStripMenuItem
        '
        Me.KomentarToolStripMenuItem.Name = "KomentarToolStripMenuItem"
        Me.KomentarToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.KomentarToolStripMenuItem.Text = "Komentar"
        '
        'VToolStrip1
        '
        Me.VToolStrip1.BackColor = System.Drawing.SystemColors.Window
        Me.VToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.VToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.RefreshToolStripButton, Me.toolStripSeparator, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.PrintToolStripButton, Me.SaveLayoutToolStripButton, Me.ToolStripVLabel1, Me.toolStripSeparator1, Me.HelpToolStripButton, Me.ToolStripLabel1, Me.FilterMultiTypeTextBox})
        Me.VToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.VToolStrip1.Name = "VToolStrip1"
        Me.VToolStrip1.Size = New System.Drawing.Size(1276, 25)
        Me.VToolStrip1.TabIndex = 77
        Me.VToolStrip1.Text = "VToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "&New"
        '
        'RefreshToolStripButton
        '
        Me.RefreshToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RefreshToolStripButton.Image = CType(resources.GetObject("RefreshToolStripButton.Image"), System.Drawing.Image)
        Me.RefreshToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshToolStripButton.Name = "RefreshToolStripButton"
        Me.RefreshToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.RefreshToolStripButton.Text = "&Refresh"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "&Open"
        Me.OpenToolStripButton.Visible = False
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "&Print"
        '
        'SaveLayoutToolStripButton
        '
        Me.SaveLayoutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveLayoutToolStripButton.Image = CType(resources.GetObject("SaveLayoutToolStripButton.Image"), System.Drawing.Image)
        Me.SaveLayoutToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveLayoutToolStripButton.Name = "SaveLayoutToolStripButton"
        Me.SaveLayoutToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveLayoutToolStripButton.Text = "Save Layout"
        Me.SaveLayoutToolStripButton.Visible = False
        '
        'ToolStripVLabel1
        '
        Me.ToolStripVLabel1.Name = "ToolStripVLabel1"
        Me.ToolStripVLabel1.Size = New System.Drawing.Size(831, 22)
        Me.ToolStripVLabel1.Spring = True
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.toolStripSeparator1.Visible = False
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "He&lp"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(40, 22)
        Me.ToolStripLabel1.Text = "Search"
        '
        'FilterMultiTypeTextBox
        '
        Me.FilterMultiTypeTextBox.AcceptButton = Nothing
        Me.FilterMultiTypeTextBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.FilterMultiTypeTextBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.FilterMultiTypeTextBox.AutoSize = False
        Me.FilterMultiTypeTextBox.CancelButton = Nothing
        Me.FilterMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FilterMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.FilterMultiTypeTextBox.CueText = "Search Here"
        Me.FilterMultiTypeTextBox.Name = "FilterMultiTypeTextBox"
        Me.FilterMultiTypeTextBox.Size = New System.Drawing.Size(200, 20)
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1276, 520)
        Me.Panel1.TabIndex = 78
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.XtraTabControl2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel2.Controls.Add(Me.XtraTabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1276, 520)
        Me.SplitContainer1.SplitterDistance = 425
        Me.SplitContainer1.TabIndex = 85
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.XtraTabControl2.Appearance.Options.UseBackColor = True
        Me.XtraTabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl2.Location = New System.Drawing.Point(0, 24)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.Size = New System.Drawing.Size(425, 496)
        Me.XtraTabControl2.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.CancelRadioButton)
        Me.Panel2.Controls.Add(Me.BothRadioButton)
        Me.Panel2.Controls.Add(Me.FinishRadioButton)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(425, 24)
        Me.Panel2.TabIndex = 2
        Me.Panel2.Visible = False
        '
        'CancelRadioButton
        '
        Me.CancelRadioButton.AutoSize = True
        Me.CancelRadioButton.Location = New System.Drawing.Point(147, 5)
        Me.CancelRadioButton.Name = "CancelRadioButton"
        Me.CancelRadioButton.Size = New System.Drawing.Size(57, 17)
        Me.CancelRadioButton.TabIndex = 0
        Me.CancelRadioButton.Text = "Cancel"
        Me.CancelRadioButton.UseVisualStyleBackColor = True
        '
        'BothRadioButton
        '
        Me.BothRadioButton.AutoSize = True
        Me.BothRadioButton.Checked = True
        Me.BothRadioButton.Location = New System.Drawing.Point(2, 5)
        Me.BothRadioButton.Name = "BothRadioButton"
        Me.BothRadioButton.Size = New System.Drawing.Size(73, 17)
        Me.BothRadioButton.TabIndex = 0
        Me.BothRadioButton.TabStop = True
        Me.BothRadioButton.Text = "Keduanya"
        Me.BothRadioButton.UseVisualStyleBackColor = True
        '
        'FinishRadioButton
        '
        Me.FinishRadioButton.AutoSize = True
        Me.FinishRadioButton.Location = New System.Drawing.Point(85, 5)
        Me.FinishRadioButton.Name = "FinishRadioButton"
        Me.FinishRadioButton.Size = New System.Drawing.Size(52, 17)
        Me.FinishRadioButton.TabIndex = 0
        Me.FinishRadioButton.Text = "Finish"
        Me.FinishRadioButton.UseVisualStyleBackColor = True
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.XtraTabControl1.Appearance.Options.UseBackColor = True
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(847, 520)
        Me.XtraTabControl1.TabIndex = 3
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel3)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(841, 492)
        Me.XtraTabPage1.Text = "Detail"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.SWOdetailGroupBox)
        Me.Panel3.Controls.Add(Me.callinfogroup)
        Me.Panel3.Controls.Add(Me.RemarksGroupBox)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(841, 492)
        Me.Panel3.TabIndex = 0
        '
        'SWOdetailGroupBox
        '
        Me.SWOdetailGroupBox.Controls.Add(Me.AvailabilityinfoTextBox)
        Me.SWOdetailGroupBox.Controls.Add(Me.SplitButton2)
        Me.SWOdetailGroupBox.Controls.Add(Me.ItemVDataGridView)
        Me.SWOdetailGroupBox.Controls.Add(Me.VDataGridView3)
        Me.SWOdetailGroupBox.Controls.Add(Me.GrandtotalValueLabel)
        Me.SWOdetailGroupBox.Controls.Add(Me.itemTotalValueLabel)
        Me.SWOdetailGroupBox.Controls.Add(Me.GrandtotalLabel)
        Me.SWOdetailGroupBox.Controls.Add(Me.Total2)
        Me.SWOdetailGroupBox.Controls.Add(Me.DetailTotalValueLabel)
        Me.SWOdetailGroupBox.Controls.Add(Me.total1)
        Me.SWOdetailGroupBox.Controls.Add(Me.Label2)
        Me.SWOdetailGroupBox.Controls.Add(Me.SaveButton)
        Me.SWOdetailGroupBox.Controls.Add(Me.Label1)
        Me.SWOdetailGroupBox.Location = New System.Drawing.Point(3, 8)
        Me.SWOdetailGroupBox.Name = "SWOdetailGroupBox"
        Me.SWOdetailGroupBox.Size = New System.Drawing.Size(424, 300)
        Me.SWOdetailGroupBox.TabIndex = 28
        Me.SWOdetailGroupBox.TabStop = False
        Me.SWOdetailGroupBox.Text = "Service Work Order Detail"
        '
        'AvailabilityinfoTextBox
        '
        Me.AvailabilityinfoTextBox.AcceptButton = Nothing
        Me.AvailabilityinfoTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AvailabilityinfoTextBox.CancelButton = Nothing
        Me.AvailabilityinfoTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AvailabilityinfoTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AvailabilityinfoTextBox.CueText = ""
        Me.AvailabilityinfoTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AvailabilityinfoTextBox.DefaultValue = ""
        Me.AvailabilityinfoTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AvailabilityinfoTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AvailabilityinfoTextBox.Location = New System.Drawing.Point(9, 238)
        Me.AvailabilityinfoTextBox.MessageBoxTitle = ""
        Me.AvailabilityinfoTextBox.Multiline = True
        Me.AvailabilityinfoTextBox.MustFill = False
        Me.AvailabilityinfoTextBox.Name = "AvailabilityinfoTextBox"
        Me.AvailabilityinfoTextBox.ReadOnly = True
        Me.AvailabilityinfoTextBox.Reformat = True
        Me.AvailabilityinfoTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AvailabilityinfoTextBox.Size = New System.Drawing.Size(187, 56)
        Me.AvailabilityinfoTextBox.TabIndex = 122
        Me.AvailabilityinfoTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SplitButton2
        '
        Me.SplitButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SplitButton2.ClickedImage = "Clicked"
        Me.SplitButton2.DisabledImage = "Disabled"
        Me.SplitButton2.FocusedImage = "Focused"
        Me.SplitButton2.HoverImage = "Hover"
        Me.SplitButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton2.ImageKey = "Normal"
        Me.SplitButton2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStrip, Me.PreviewToolStripMenuItem})
        Me.SplitButton2.Location = New System.Drawing.Point(233, 271)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.PrintToolStrip
        Me.SplitButton2.Size = New System.Drawing.Size(100, 23)
        Me.SplitButton2.TabIndex = 40
        Me.SplitButton2.Text = "Print"
        Me.SplitButton2.UseVisualStyleBackColor = True
        Me.SplitButton2.Visible = False
        '
        'PrintToolStrip
        '
        Me.PrintToolStrip.Name = "PrintToolStrip"
        Me.PrintToolStrip.Size = New System.Drawing.Size(33, 17)
        Me.PrintToolStrip.Text = "Print"
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'ItemVDataGridView
        '
        Me.ItemVDataGridView.AllowUserToOrderColumns = True
        Me.ItemVDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.ItemVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ItemVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.ServiceWorkOrderItemNoColumn, Me.WarehouseDetailNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.PriceColumn, Me.DiscountColumn, Me.DiscountValueColumn, Me.SubtotalColumn, Me.WareHouseColumn, Me.SerialNumberColumn, Me.HariColumn, Me.RemarksColumn, Me.DetailNoColumn, Me.TotalPrintColumn})
        Me.ItemVDataGridView.Location = New System.Drawing.Point(5, 141)
        Me.ItemVDataGridView.Name = "ItemVDataGridView"
        Me.ItemVDataGridView.RowHeadersVisible = False
        Me.ItemVDataGridView.RowHeadersWidth = 45
        Me.ItemVDataGridView.Size = New System.Drawing.Size(410, 91)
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
        Me.ServiceWorkOrderItemNoColumn.Visible = False
        '
        'WarehouseDetailNoColumn
        '
        Me.WarehouseDetailNoColumn.HeaderText = "WarehouseDetailNo"
        Me.WarehouseDetailNoColumn.Name = "WarehouseDetailNoColumn"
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
        Me.ProductIDColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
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
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'PriceColumn
        '
        DataGridViewCellStyle8.NullValue = "0"
        Me.PriceColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.PriceColumn.HeaderText = "Harga / Unit"
        Me.PriceColumn.Name = "PriceColumn"
        Me.PriceColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'DiscountColumn
        '
        Me.DiscountColumn.HeaderText = "Disc"
        Me.DiscountColumn.Name = "DiscountColumn"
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
        Me.WareHouseColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SerialNumberColumn
        '
        Me.SerialNumberColumn.HeaderText = "SN"
        Me.SerialNumberColumn.Name = "SerialNumberColumn"
        '
        'HariColumn
        '
        Me.HariColumn.HeaderText = "Estimated Day"
        Me.HariColumn.Name = "HariColumn"
        '
        'RemarksColumn
        '
        Me.RemarksColumn.HeaderText = "Remarks"
        Me.RemarksColumn.Name = "RemarksColumn"
        '
        'DetailNoColumn
        '
        Me.DetailNoColumn.HeaderText = "SWOItemNo"
        Me.DetailNoColumn.Name = "DetailNoColumn"
        Me.DetailNoColumn.Visible = False
        '
        'TotalPrintColumn
        '
        Me.TotalPrintColumn.HeaderText = "TotalPrint"
        Me.TotalPrintColumn.Name = "TotalPrintColumn"
        Me.TotalPrintColumn.ReadOnly = True
        '
        'VDataGridView3
        '
        Me.VDataGridView3.AllowUserToOrderColumns = True
        Me.VDataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SOWProductNoColumn, Me.ServiceWorkOrderDetailNoColumn, Me.SWODetailWarehouseDetailNoColumn, Me.SOWdetailProductIDColumn, Me.SOWDetailProductName, Me.SWODetailQtyColumn, Me.SWODetailUnitColumn, Me.SOWProductDetailPrice, Me.SWODetailDiscountColumn, Me.SWODetailDiscountValueColumn, Me.SWODetailSubTotalColumn, Me.SWODetailWarehouseColumn, Me.SWODetailSNColumn, Me.SOWDetailEstimateDays, Me.SOWDetailRemarksColumn, Me.SWODetailTotalPrintColumn})
        Me.VDataGridView3.Location = New System.Drawing.Point(6, 31)
        Me.VDataGridView3.Name = "VDataGridView3"
        Me.VDataGridView3.RowHeadersVisible = False
        Me.VDataGridView3.RowHeadersWidth = 45
        Me.VDataGridView3.Size = New System.Drawing.Size(410, 91)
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
        Me.ServiceWorkOrderDetailNoColumn.Visible = False
        '
        'SWODetailWarehouseDetailNoColumn
        '
        Me.SWODetailWarehouseDetailNoColumn.HeaderText = "WarehouseDetailNo"
        Me.SWODetailWarehouseDetailNoColumn.Name = "SWODetailWarehouseDetailNoColumn"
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
        Me.SOWdetailProductIDColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SOWdetailProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SOWDetailProductName
        '
        Me.SOWDetailProductName.HeaderText = "Nama Produk"
        Me.SOWDetailProductName.Name = "SOWDetailProductName"
        '
        'SWODetailQtyColumn
        '
        Me.SWODetailQtyColumn.HeaderText = "Qty"
        Me.SWODetailQtyColumn.Name = "SWODetailQtyColumn"
        Me.SWODetailQtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'SWODetailUnitColumn
        '
        Me.SWODetailUnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.SWODetailUnitColumn.HeaderText = "Satuan"
        Me.SWODetailUnitColumn.Name = "SWODetailUnitColumn"
        Me.SWODetailUnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SOWProductDetailPrice
        '
        DataGridViewCellStyle9.NullValue = "0"
        Me.SOWProductDetailPrice.DefaultCellStyle = DataGridViewCellStyle9
        Me.SOWProductDetailPrice.HeaderText = "Harga / Unit"
        Me.SOWProductDetailPrice.Name = "SOWProductDetailPrice"
        Me.SOWProductDetailPrice.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'SWODetailDiscountColumn
        '
        Me.SWODetailDiscountColumn.HeaderText = "Disc"
        Me.SWODetailDiscountColumn.Name = "SWODetailDiscountColumn"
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
        Me.SWODetailWarehouseColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SWODetailSNColumn
        '
        Me.SWODetailSNColumn.HeaderText = "SN"
        Me.SWODetailSNColumn.Name = "SWODetailSNColumn"
        Me.SWODetailSNColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SWODetailSNColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SWODetailSNColumn.Visible = False
        '
        'SOWDetailEstimateDays
        '
        Me.SOWDetailEstimateDays.HeaderText = "Estimated Day"
        Me.SOWDetailEstimateDays.Name = "SOWDetailEstimateDays"
        '
        'SOWDetailRemarksColumn
        '
        Me.SOWDetailRemarksColumn.HeaderText = "Remarks"
        Me.SOWDetailRemarksColumn.Name = "SOWDetailRemarksColumn"
        '
        'SWODetailTotalPrintColumn
        '
        Me.SWODetailTotalPrintColumn.HeaderText = "TotalPrint"
        Me.SWODetailTotalPrintColumn.Name = "SWODetailTotalPrintColumn"
        Me.SWODetailTotalPrintColumn.ReadOnly = True
        '
        'GrandtotalValueLabel
        '
        Me.GrandtotalValueLabel.AutoSize = True
        Me.GrandtotalValueLabel.Location = New System.Drawing.Point(330, 255)
        Me.GrandtotalValueLabel.Name = "GrandtotalValueLabel"
        Me.GrandtotalValueLabel.Size = New System.Drawing.Size(86, 13)
        Me.GrandtotalValueLabel.TabIndex = 28
        Me.GrandtotalValueLabel.Text = "GrandTotalValue"
        '
        'itemTotalValueLabel
        '
        Me.itemTotalValueLabel.AutoSize = True
        Me.itemTotalValueLabel.Location = New System.Drawing.Point(330, 240)
        Me.itemTotalValueLabel.Name = "itemTotalValueLabel"
        Me.itemTotalValueLabel.Size = New System.Drawing.Size(77, 13)
        Me.itemTotalValueLabel.TabIndex = 28
        Me.itemTotalValueLabel.Text = "itemTotalValue"
        '
        'GrandtotalLabel
        '
        Me.GrandtotalLabel.AutoSize = True
        Me.GrandtotalLabel.Location = New System.Drawing.Point(252, 255)
        Me.GrandtotalLabel.Name = "GrandtotalLabel"
        Me.GrandtotalLabel.Size = New System.Drawing.Size(63, 13)
        Me.GrandtotalLabel.TabIndex = 28
        Me.GrandtotalLabel.Text = "Grand Total"
        '
        'Total2
        '
        Me.Total2.AutoSize = True
        Me.Total2.Location = New System.Drawing.Point(252, 239)
        Me.Total2.Name = "Total2"
        Me.Total2.Size = New System.Drawing.Size(31, 13)
        Me.Total2.TabIndex = 28
        Me.Total2.Text = "Total"
        '
        'DetailTotalValueLabel
        '
        Me.DetailTotalValueLabel.AutoSize = True
        Me.DetailTotalValueLabel.Location = New System.Drawing.Point(330, 125)
        Me.DetailTotalValueLabel.Name = "DetailTotalValueLabel"
        Me.DetailTotalValueLabel.Size = New System.Drawing.Size(84, 13)
        Me.DetailTotalValueLabel.TabIndex = 28
        Me.DetailTotalValueLabel.Text = "DetailTotalValue"
        '
        'total1
        '
        Me.total1.AutoSize = True
        Me.total1.Location = New System.Drawing.Point(290, 125)
        Me.total1.Name = "total1"
        Me.total1.Size = New System.Drawing.Size(31, 13)
        Me.total1.TabIndex = 28
        Me.total1.Text = "Total"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 125)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Item"
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(339, 271)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 27
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Service"
        '
        'callinfogroup
        '
        Me.callinfogroup.Controls.Add(Me.InsertCallButton)
        Me.callinfogroup.Controls.Add(Me.VDataGridView2)
        Me.callinfogroup.Location = New System.Drawing.Point(7, 449)
        Me.callinfogroup.Name = "callinfogroup"
        Me.callinfogroup.Size = New System.Drawing.Size(420, 121)
        Me.callinfogroup.TabIndex = 29
        Me.callinfogroup.TabStop = False
        Me.callinfogroup.Text = "Call info"
        '
        'InsertCallButton
        '
        Me.InsertCallButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InsertCallButton.Location = New System.Drawing.Point(325, 98)
        Me.InsertCallButton.Name = "InsertCallButton"
        Me.InsertCallButton.Size = New System.Drawing.Size(75, 23)
        Me.InsertCallButton.TabIndex = 26
        Me.InsertCallButton.Text = "Insert"
        Me.InsertCallButton.UseVisualStyleBackColor = True
        '
        'VDataGridView2
        '
        Me.VDataGridView2.AllowUserToAddRows = False
        Me.VDataGridView2.AllowUserToDeleteRows = False
        Me.VDataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CallDateColumn, Me.TitleColumn, Me.ResponseColumn, Me.CallingbyColumn})
        Me.VDataGridView2.Location = New System.Drawing.Point(6, 13)
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.ReadOnly = True
        Me.VDataGridView2.RowHeadersVisible = False
        Me.VDataGridView2.RowHeadersWidth = 45
        Me.VDataGridView2.Size = New System.Drawing.Size(406, 83)
        Me.VDataGridView2.StartFromZero = True
        Me.VDataGridView2.TabIndex = 25
        '
        'CallDateColumn
        '
        Me.CallDateColumn.HeaderText = "Tanggal"
        Me.CallDateColumn.Name = "CallDateColumn"
        Me.CallDateColumn.ReadOnly = True
        Me.CallDateColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'TitleColumn
        '
        Me.TitleColumn.HeaderText = "Title"
        Me.TitleColumn.Name = "TitleColumn"
        Me.TitleColumn.ReadOnly = True
        '
        'ResponseColumn
        '
        Me.ResponseColumn.HeaderText = "Respon"
        Me.ResponseColumn.Name = "ResponseColumn"
        Me.ResponseColumn.ReadOnly = True
        '
        'CallingbyColumn
        '
        Me.CallingbyColumn.HeaderText = "Calling By"
        Me.CallingbyColumn.Name = "CallingbyColumn"
        Me.CallingbyColumn.ReadOnly = True
        '
        'RemarksGroupBox
        '
        Me.RemarksGroupBox.Controls.Add(Me.RemarksVDataGridView)
        Me.RemarksGroupBox.Location = New System.Drawing.Point(8, 314)
        Me.RemarksGroupBox.Name = "RemarksGroupBox"
        Me.RemarksGroupBox.Size = New System.Drawing.Size(419, 129)
        Me.RemarksGroupBox.TabIndex = 29
        Me.RemarksGroupBox.TabStop = False
        Me.RemarksGroupBox.Text = "Remarks"
        '
        'RemarksVDataGridView
        '
        Me.RemarksVDataGridView.AllowUserToAddRows = False
        Me.RemarksVDataGridView.AllowUserToDeleteRows = False
        Me.RemarksVDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.RemarksVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RemarksVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RemakeCreateon, Me.FromStatusColumn, Me.ToStatusColumn, Me.ConfirmationRemarksColumn})
        Me.RemarksVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RemarksVDataGridView.Location = New System.Drawing.Point(3, 17)
        Me.RemarksVDataGridView.Name = "RemarksVDataGridView"
        Me.RemarksVDataGridView.ReadOnly = True
        Me.RemarksVDataGridView.RowHeadersVisible = False
        Me.RemarksVDataGridView.RowHeadersWidth = 45
        Me.RemarksVDataGridView.Size = New System.Drawing.Size(413, 109)
        Me.RemarksVDataGridView.StartFromZero = True
        Me.RemarksVDataGridView.TabIndex = 25
        '
        'RemakeCreateon
        '
        Me.RemakeCreateon.HeaderText = "Tanggal"
        Me.RemakeCreateon.Name = "RemakeCreateon"
        Me.RemakeCreateon.ReadOnly = True
        '
        'FromStatusColumn
        '
        Me.FromStatusColumn.HeaderText = "From Status"
        Me.FromStatusColumn.Name = "FromStatusColumn"
        Me.FromStatusColumn.ReadOnly = True
        Me.FromStatusColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ToStatusColumn
        '
        Me.ToStatusColumn.HeaderText = "To Status"
        Me.ToStatusColumn.Name = "ToStatusColumn"
        Me.ToStatusColumn.ReadOnly = True
        '
        'ConfirmationRemarksColumn
        '
        Me.ConfirmationRemarksColumn.HeaderText = "Remarks"
        Me.ConfirmationRemarksColumn.Name = "ConfirmationRemarksColumn"
        Me.ConfirmationRemarksColumn.ReadOnly = True
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.Panel4)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(841, 492)
        Me.XtraTabPage2.Text = "Teknisi"
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.Controls.Add(Me.SaveTechnicianButton)
        Me.Panel4.Controls.Add(Me.TechnicianMultiColumnComboBox)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.GroupBox5)
        Me.Panel4.Controls.Add(Me.BrowseTechnicianButton)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(841, 492)
        Me.Panel4.TabIndex = 0
        '
        'SaveTechnicianButton
        '
        Me.SaveTechnicianButton.Location = New System.Drawing.Point(196, 323)
        Me.SaveTechnicianButton.Name = "SaveTechnicianButton"
        Me.SaveTechnicianButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveTechnicianButton.TabIndex = 27
        Me.SaveTechnicianButton.Text = "Save"
        Me.SaveTechnicianButton.UseVisualStyleBackColor = True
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
        Me.TechnicianMultiColumnComboBox.Location = New System.Drawing.Point(60, 7)
        Me.TechnicianMultiColumnComboBox.MessageBoxTitle = ""
        Me.TechnicianMultiColumnComboBox.Name = "TechnicianMultiColumnComboBox"
        Me.TechnicianMultiColumnComboBox.ShowVerticalGridline = True
        Me.TechnicianMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.TechnicianMultiColumnComboBox.TabIndex = 126
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(10, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 125
        Me.Label3.Text = "Teknisi"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.VDataGridView1)
        Me.GroupBox5.Location = New System.Drawing.Point(13, 41)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(258, 276)
        Me.GroupBox5.TabIndex = 121
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Teknisi Lainnya"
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
        Me.VDataGridView1.Size = New System.Drawing.Size(252, 256)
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
        Me.TechnicianIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'TechnicianNameColumn
        '
        Me.TechnicianNameColumn.HeaderText = "Nama Teknisi"
        Me.TechnicianNameColumn.Name = "TechnicianNameColumn"
        Me.TechnicianNameColumn.Width = 150
        '
        'BrowseTechnicianButton
        '
        Me.BrowseTechnicianButton.Location = New System.Drawing.Point(271, 6)
        Me.BrowseTechnicianButton.Name = "BrowseTechnicianButton"
        Me.BrowseTechnicianButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseTechnicianButton.TabIndex = 124
        Me.BrowseTechnicianButton.Text = "..."
        Me.BrowseTechnicianButton.UseVisualStyleBackColor = True
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.KomentarVDataGridView4)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(841, 492)
        Me.XtraTabPage3.Text = "Komentar"
        '
        'KomentarVDataGridView4
        '
        Me.KomentarVDataGridView4.AllowUserToAddRows = False
        Me.KomentarVDataGridView4.AllowUserToDeleteRows = False
        Me.KomentarVDataGridView4.BackgroundColor = System.Drawing.Color.White
        Me.KomentarVDataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.KomentarVDataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KomentarColumn, Me.StatusColumn, Me.CreatedByColumn, Me.CreatedOnColumn})
        Me.KomentarVDataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KomentarVDataGridView4.Location = New System.Drawing.Point(0, 0)
        Me.KomentarVDataGridView4.Name = "KomentarVDataGridView4"
        Me.KomentarVDataGridView4.ReadOnly = True
        Me.KomentarVDataGridView4.RowHeadersVisible = False
        Me.KomentarVDataGridView4.RowHeadersWidth = 45
        Me.KomentarVDataGridView4.Size = New System.Drawing.Size(841, 492)
        Me.KomentarVDataGridView4.StartFromZero = True
        Me.KomentarVDataGridView4.TabIndex = 26
        '
        'KomentarColumn
        '
        Me.KomentarColumn.HeaderText = "Komentar"
        Me.KomentarColumn.Name = "KomentarColumn"
        Me.KomentarColumn.ReadOnly = True
        '
        'StatusColumn
        '
        Me.StatusColumn.HeaderText = "Status"
        Me.StatusColumn.Name = "StatusColumn"
        Me.StatusColumn.ReadOnly = True
        Me.StatusColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'CreatedByColumn
        '
        Me.CreatedByColumn.HeaderText = "Dibuat Oleh"
        Me.CreatedByColumn.Name = "CreatedByColumn"
        Me.CreatedByColumn.ReadOnly = True
        '
        'CreatedOnColumn
        '
        Me.CreatedOnColumn.HeaderText = "Tanggal"
        Me.CreatedOnColumn.Name = "CreatedOnColumn"
        Me.CreatedOnColumn.ReadOnly = True
        '
        'CustomerDpMultiColumnComboBox
        '
        Me.CustomerDpMultiColumnComboBox.AcceptButton = Nothing
        Me.CustomerDpMultiColumnComboBox.AllowNotChoose = False
        Me.CustomerDpMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
        Me.CustomerDpMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CustomerDpMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CustomerDpMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.CustomerDpMultiColumnComboBox.CancelButton = Nothing
        Me.CustomerDpMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerDpMultiColumnComboBox.CueText = Nothing
        Me.CustomerDpMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CustomerDpMultiColumnComboBox.FormattingEnabled = True
        Me.CustomerDpMultiColumnComboBox.IntegralHeight = False
        Me.CustomerDpMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CustomerDpMultiColumnComboBox.Location = New System.Drawing.Point(542, 29)
        Me.CustomerDpMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerDpMultiColumnComboBox.Name = "CustomerDpMultiColumnComboBox"
        Me.CustomerDpMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerDpMultiColumnComboBox.Size = New System.Drawing.Size(194, 21)
        Me.CustomerDpMultiColumnComboBox.TabIndex = 188
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(13, 181)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(257, 45)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Priority"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(467, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 13)
        Me.Label12.TabIndex = 189
        Me.Label12.Text = "Customer DP"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(472, 208)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 13)
        Me.Label13.TabIndex = 189
        Me.Label13.Text = "Product SN"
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
        Me.ProductMultiColumnComboBox.Location = New System.Drawing.Point(542, 172)
        Me.ProductMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductMultiColumnComboBox.Name = "ProductMultiColumnComboBox"
        Me.ProductMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductMultiColumnComboBox.Size = New System.Drawing.Size(194, 21)
        Me.ProductMultiColumnComboBox.TabIndex = 188
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(488, 178)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 13)
        Me.Label20.TabIndex = 189
        Me.Label20.Text = "Product"
        '
        'TicketDateTimePicker
        '
        Me.TicketDateTimePicker.CustomFormat = "dd-MMMM-yyyy / hh:mm:ss"
        Me.TicketDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TicketDateTimePicker.Location = New System.Drawing.Point(135, 63)
        Me.TicketDateTimePicker.Name = "TicketDateTimePicker"
        Me.TicketDateTimePicker.Size = New System.Drawing.Size(206, 20)
        Me.TicketDateTimePicker.TabIndex = 5
        Me.TicketDateTimePicker.Value = New Date(2015, 7, 22, 9, 44, 26, 0)
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.MessageMultiTypeTextBox)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 242)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(418, 196)
        Me.GroupBox2.TabIndex = 187
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pesan"
        '
        'MessageMultiTypeTextBox
        '
        Me.MessageMultiTypeTextBox.AcceptButton = Nothing
        Me.MessageMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MessageMultiTypeTextBox.CancelButton = Nothing
        Me.MessageMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MessageMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MessageMultiTypeTextBox.CueText = ""
        Me.MessageMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MessageMultiTypeTextBox.DefaultValue = ""
        Me.MessageMultiTypeTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MessageMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MessageMultiTypeTextBox.Location = New System.Drawing.Point(3, 16)
        Me.MessageMultiTypeTextBox.MessageBoxTitle = ""
        Me.MessageMultiTypeTextBox.Multiline = True
        Me.MessageMultiTypeTextBox.MustFill = True
        Me.MessageMultiTypeTextBox.Name = "MessageMultiTypeTextBox"
        Me.MessageMultiTypeTextBox.Reformat = True
        Me.MessageMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MessageMultiTypeTextBox.Size = New System.Drawing.Size(412, 177)
        Me.MessageMultiTypeTextBox.TabIndex = 21
        Me.MessageMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'UserRadioButton
        '
        Me.UserRadioButton.AutoSize = True
        Me.UserRadioButton.Checked = True
        Me.UserRadioButton.Location = New System.Drawing.Point(6, 14)
        Me.UserRadioButton.Name = "UserRadioButton"
        Me.UserRadioButton.Size = New System.Drawing.Size(48, 19)
        Me.UserRadioButton.TabIndex = 15
        Me.UserRadioButton.TabStop = True
        Me.UserRadioButton.Text = "User"
        Me.UserRadioButton.UseVisualStyleBackColor = True
        '
        'ToBothRadioButton
        '
        Me.ToBothRadioButton.AutoSize = True
        Me.ToBothRadioButton.Location = New System.Drawing.Point(187, 14)
        Me.ToBothRadioButton.Name = "ToBothRadioButton"
        Me.ToBothRadioButton.Size = New System.Drawing.Size(77, 19)
        Me.ToBothRadioButton.TabIndex = 16
        Me.ToBothRadioButton.TabStop = True
        Me.ToBothRadioButton.Text = "Keduanya"
        Me.ToBothRadioButton.UseVisualStyleBackColor = True
        '
        'DepartmentRadioButton
        '
        Me.DepartmentRadioButton.AutoSize = True
        Me.DepartmentRadioButton.Location = New System.Drawing.Point(93, 14)
        Me.DepartmentRadioButton.Name = "DepartmentRadioButton"
        Me.DepartmentRadioButton.Size = New System.Drawing.Size(88, 19)
        Me.DepartmentRadioButton.TabIndex = 15
        Me.DepartmentRadioButton.TabStop = True
        Me.DepartmentRadioButton.Text = "Department"
        Me.DepartmentRadioButton.UseVisualStyleBackColor = True
        '
        'SubjectMultiTypeTextBox
        '
        Me.SubjectMultiTypeTextBox.AcceptButton = Nothing
        Me.SubjectMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SubjectMultiTypeTextBox.CancelButton = Nothing
        Me.SubjectMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SubjectMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.SubjectMultiTypeTextBox.CueText = ""
        Me.SubjectMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SubjectMultiTypeTextBox.DefaultValue = ""
        Me.SubjectMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SubjectMultiTypeTextBox.FormatOnLostFocus = True
        Me.SubjectMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SubjectMultiTypeTextBox.Location = New System.Drawing.Point(136, 143)
        Me.SubjectMultiTypeTextBox.MessageBoxTitle = ""
        Me.SubjectMultiTypeTextBox.MustFill = True
        Me.SubjectMultiTypeTextBox.Name = "SubjectMultiTypeTextBox"
        Me.SubjectMultiTypeTextBox.Reformat = True
        Me.SubjectMultiTypeTextBox.Size = New System.Drawing.Size(166, 20)
        Me.SubjectMultiTypeTextBox.TabIndex = 9
        Me.SubjectMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(9, 146)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 15)
        Me.Label4.TabIndex = 174
        Me.Label4.Text = "Subject"
        '
        'TicketIDMultiTypeTextBox
        '
        Me.TicketIDMultiTypeTextBox.AcceptButton = Nothing
        Me.TicketIDMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TicketIDMultiTypeTextBox.CancelButton = Nothing
        Me.TicketIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TicketIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TicketIDMultiTypeTextBox.CueText = ""
        Me.TicketIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TicketIDMultiTypeTextBox.DefaultValue = ""
        Me.TicketIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TicketIDMultiTypeTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TicketIDMultiTypeTextBox.FormatOnLostFocus = True
        Me.TicketIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TicketIDMultiTypeTextBox.Location = New System.Drawing.Point(136, 11)
        Me.TicketIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.TicketIDMultiTypeTextBox.MustFill = False
        Me.TicketIDMultiTypeTextBox.Name = "TicketIDMultiTypeTextBox"
        Me.TicketIDMultiTypeTextBox.Reformat = True
        Me.TicketIDMultiTypeTextBox.Size = New System.Drawing.Size(166, 20)
        Me.TicketIDMultiTypeTextBox.TabIndex = 1
        Me.TicketIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(9, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 15)
        Me.Label5.TabIndex = 174
        Me.Label5.Text = "Ticket No"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 122
        Me.Label6.Text = "Tanggal Mulai"
        '
        'CustomerAliasMultiTypeTextBox
        '
        Me.CustomerAliasMultiTypeTextBox.AcceptButton = Nothing
        Me.CustomerAliasMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CustomerAliasMultiTypeTextBox.CancelButton = Nothing
        Me.CustomerAliasMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerAliasMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.CustomerAliasMultiTypeTextBox.CueText = ""
        Me.CustomerAliasMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomerAliasMultiTypeTextBox.DefaultValue = ""
        Me.CustomerAliasMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerAliasMultiTypeTextBox.FormatOnLostFocus = True
        Me.CustomerAliasMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomerAliasMultiTypeTextBox.Location = New System.Drawing.Point(542, 59)
        Me.CustomerAliasMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomerAliasMultiTypeTextBox.MustFill = False
        Me.CustomerAliasMultiTypeTextBox.Name = "CustomerAliasMultiTypeTextBox"
        Me.CustomerAliasMultiTypeTextBox.Reformat = True
        Me.CustomerAliasMultiTypeTextBox.Size = New System.Drawing.Size(194, 20)
        Me.CustomerAliasMultiTypeTextBox.TabIndex = 8
        Me.CustomerAliasMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ProductSNMultiTypeTextBox
        '
        Me.ProductSNMultiTypeTextBox.AcceptButton = Nothing
        Me.ProductSNMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ProductSNMultiTypeTextBox.CancelButton = Nothing
        Me.ProductSNMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductSNMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ProductSNMultiTypeTextBox.CueText = ""
        Me.ProductSNMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProductSNMultiTypeTextBox.DefaultValue = ""
        Me.ProductSNMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductSNMultiTypeTextBox.FormatOnLostFocus = True
        Me.ProductSNMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ProductSNMultiTypeTextBox.Location = New System.Drawing.Point(542, 202)
        Me.ProductSNMultiTypeTextBox.MessageBoxTitle = ""
        Me.ProductSNMultiTypeTextBox.MustFill = False
        Me.ProductSNMultiTypeTextBox.Name = "ProductSNMultiTypeTextBox"
        Me.ProductSNMultiTypeTextBox.ReadOnly = True
        Me.ProductSNMultiTypeTextBox.Reformat = True
        Me.ProductSNMultiTypeTextBox.Size = New System.Drawing.Size(194, 20)
        Me.ProductSNMultiTypeTextBox.TabIndex = 8
        Me.ProductSNMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'CustomerEmailMultiTypeTextBox
        '
        Me.CustomerEmailMultiTypeTextBox.AcceptButton = Nothing
        Me.CustomerEmailMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CustomerEmailMultiTypeTextBox.CancelButton = Nothing
        Me.CustomerEmailMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerEmailMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.CustomerEmailMultiTypeTextBox.CueText = ""
        Me.CustomerEmailMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomerEmailMultiTypeTextBox.DefaultValue = ""
        Me.CustomerEmailMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerEmailMultiTypeTextBox.FormatOnLostFocus = True
        Me.CustomerEmailMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomerEmailMultiTypeTextBox.Location = New System.Drawing.Point(786, 143)
        Me.CustomerEmailMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomerEmailMultiTypeTextBox.MustFill = False
        Me.CustomerEmailMultiTypeTextBox.Name = "CustomerEmailMultiTypeTextBox"
        Me.CustomerEmailMultiTypeTextBox.Reformat = True
        Me.CustomerEmailMultiTypeTextBox.Size = New System.Drawing.Size(194, 20)
        Me.CustomerEmailMultiTypeTextBox.TabIndex = 8
        Me.CustomerEmailMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(500, 63)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 15)
        Me.Label11.TabIndex = 174
        Me.Label11.Text = "Alias"
        '
        'CustomerHp2MultiTypeTextBox
        '
        Me.CustomerHp2MultiTypeTextBox.AcceptButton = Nothing
        Me.CustomerHp2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CustomerHp2MultiTypeTextBox.CancelButton = Nothing
        Me.CustomerHp2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerHp2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.CustomerHp2MultiTypeTextBox.CueText = ""
        Me.CustomerHp2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomerHp2MultiTypeTextBox.DefaultValue = ""
        Me.CustomerHp2MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerHp2MultiTypeTextBox.FormatOnLostFocus = True
        Me.CustomerHp2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomerHp2MultiTypeTextBox.Location = New System.Drawing.Point(786, 114)
        Me.CustomerHp2MultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomerHp2MultiTypeTextBox.MustFill = False
        Me.CustomerHp2MultiTypeTextBox.Name = "CustomerHp2MultiTypeTextBox"
        Me.CustomerHp2MultiTypeTextBox.Reformat = True
        Me.CustomerHp2MultiTypeTextBox.Size = New System.Drawing.Size(194, 20)
        Me.CustomerHp2MultiTypeTextBox.TabIndex = 8
        Me.CustomerHp2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PhoneNumber
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(740, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 15)
        Me.Label10.TabIndex = 174
        Me.Label10.Text = "Email"
        '
        'CustomerHpMultiTypeTextBox
        '
        Me.CustomerHpMultiTypeTextBox.AcceptButton = Nothing
        Me.CustomerHpMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CustomerHpMultiTypeTextBox.CancelButton = Nothing
        Me.CustomerHpMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerHpMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.CustomerHpMultiTypeTextBox.CueText = ""
        Me.CustomerHpMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomerHpMultiTypeTextBox.DefaultValue = ""
        Me.CustomerHpMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerHpMultiTypeTextBox.FormatOnLostFocus = True
        Me.CustomerHpMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomerHpMultiTypeTextBox.Location = New System.Drawing.Point(786, 82)
        Me.CustomerHpMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomerHpMultiTypeTextBox.MustFill = False
        Me.CustomerHpMultiTypeTextBox.Name = "CustomerHpMultiTypeTextBox"
        Me.CustomerHpMultiTypeTextBox.Reformat = True
        Me.CustomerHpMultiTypeTextBox.Size = New System.Drawing.Size(194, 20)
        Me.CustomerHpMultiTypeTextBox.TabIndex = 8
        Me.CustomerHpMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PhoneNumber
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(744, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 15)
        Me.Label9.TabIndex = 174
        Me.Label9.Text = "Hp 2"
        '
        'CustomerAddressMultiTypeTextBox
        '
        Me.CustomerAddressMultiTypeTextBox.AcceptButton = Nothing
        Me.CustomerAddressMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CustomerAddressMultiTypeTextBox.CancelButton = Nothing
        Me.CustomerAddressMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerAddressMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.CustomerAddressMultiTypeTextBox.CueText = ""
        Me.CustomerAddressMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomerAddressMultiTypeTextBox.DefaultValue = ""
        Me.CustomerAddressMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerAddressMultiTypeTextBox.FormatOnLostFocus = True
        Me.CustomerAddressMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomerAddressMultiTypeTextBox.Location = New System.Drawing.Point(542, 88)
        Me.CustomerAddressMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomerAddressMultiTypeTextBox.Multiline = True
        Me.CustomerAddressMultiTypeTextBox.MustFill = False
        Me.CustomerAddressMultiTypeTextBox.Name = "CustomerAddressMultiTypeTextBox"
        Me.CustomerAddressMultiTypeTextBox.Reformat = True
        Me.CustomerAddressMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CustomerAddressMultiTypeTextBox.Size = New System.Drawing.Size(194, 71)
        Me.CustomerAddressMultiTypeTextBox.TabIndex = 8
        Me.CustomerAddressMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(744, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 15)
        Me.Label8.TabIndex = 174
        Me.Label8.Text = "Hp"
        '
        'TicketDaysMultiTypeTextBox
        '
        Me.TicketDaysMultiTypeTextBox.AcceptButton = Nothing
        Me.TicketDaysMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TicketDaysMultiTypeTextBox.CancelButton = Nothing
        Me.TicketDaysMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TicketDaysMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TicketDaysMultiTypeTextBox.CueText = ""
        Me.TicketDaysMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TicketDaysMultiTypeTextBox.DefaultValue = ""
        Me.TicketDaysMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TicketDaysMultiTypeTextBox.FormatOnLostFocus = True
        Me.TicketDaysMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TicketDaysMultiTypeTextBox.Location = New System.Drawing.Point(135, 117)
        Me.TicketDaysMultiTypeTextBox.MessageBoxTitle = ""
        Me.TicketDaysMultiTypeTextBox.MustFill = False
        Me.TicketDaysMultiTypeTextBox.Name = "TicketDaysMultiTypeTextBox"
        Me.TicketDaysMultiTypeTextBox.Reformat = True
        Me.TicketDaysMultiTypeTextBox.Size = New System.Drawing.Size(166, 20)
        Me.TicketDaysMultiTypeTextBox.TabIndex = 8
        Me.TicketDaysMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(487, 94)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 15)
        Me.Label7.TabIndex = 174
        Me.Label7.Text = "Address"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 13)
        Me.Label14.TabIndex = 122
        Me.Label14.Text = "Pelanggan"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(8, 120)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(111, 15)
        Me.Label15.TabIndex = 174
        Me.Label15.Text = "Lama Berlaku (Hari)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 93)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 13)
        Me.Label16.TabIndex = 122
        Me.Label16.Text = "Kategori Ticket"
        '
        'AddTicketCategoryButton
        '
        Me.AddTicketCategoryButton.Location = New System.Drawing.Point(308, 88)
        Me.AddTicketCategoryButton.Name = "AddTicketCategoryButton"
        Me.AddTicketCategoryButton.Size = New System.Drawing.Size(29, 23)
        Me.AddTicketCategoryButton.TabIndex = 7
        Me.AddTicketCategoryButton.Text = "+"
        Me.AddTicketCategoryButton.UseVisualStyleBackColor = True
        '
        'AddDpButton
        '
        Me.AddDpButton.Location = New System.Drawing.Point(746, 28)
        Me.AddDpButton.Name = "AddDpButton"
        Me.AddDpButton.Size = New System.Drawing.Size(29, 23)
        Me.AddDpButton.TabIndex = 4
        Me.AddDpButton.Text = "+"
        Me.AddDpButton.UseVisualStyleBackColor = True
        '
        'ProductSNButton
        '
        Me.ProductSNButton.Location = New System.Drawing.Point(742, 203)
        Me.ProductSNButton.Name = "ProductSNButton"
        Me.ProductSNButton.Size = New System.Drawing.Size(29, 23)
        Me.ProductSNButton.TabIndex = 4
        Me.ProductSNButton.Text = "..."
        Me.ProductSNButton.UseVisualStyleBackColor = True
        '
        'BrowseProductButton
        '
        Me.BrowseProductButton.Location = New System.Drawing.Point(742, 171)
        Me.BrowseProductButton.Name = "BrowseProductButton"
        Me.BrowseProductButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseProductButton.TabIndex = 4
        Me.BrowseProductButton.Text = "..."
        Me.BrowseProductButton.UseVisualStyleBackColor = True
        '
        'CustomerDpBroewseButton
        '
        Me.CustomerDpBroewseButton.Location = New System.Drawing.Point(777, 28)
        Me.CustomerDpBroewseButton.Name = "CustomerDpBroewseButton"
        Me.CustomerDpBroewseButton.Size = New System.Drawing.Size(29, 23)
        Me.CustomerDpBroewseButton.TabIndex = 4
        Me.CustomerDpBroewseButton.Text = "..."
        Me.CustomerDpBroewseButton.UseVisualStyleBackColor = True
        '
        'AddCustomerButton
        '
        Me.AddCustomerButton.Location = New System.Drawing.Point(340, 37)
        Me.AddCustomerButton.Name = "AddCustomerButton"
        Me.AddCustomerButton.Size = New System.Drawing.Size(29, 23)
        Me.AddCustomerButton.TabIndex = 4
        Me.AddCustomerButton.Text = "+"
        Me.AddCustomerButton.UseVisualStyleBackColor = True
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
        Me.CustomerMultiColumnComboBox.Location = New System.Drawing.Point(135, 37)
        Me.CustomerMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerMultiColumnComboBox.Name = "CustomerMultiColumnComboBox"
        Me.CustomerMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerMultiColumnComboBox.Size = New System.Drawing.Size(167, 21)
        Me.CustomerMultiColumnComboBox.TabIndex = 2
        '
        'BrowseCustomerButton
        '
        Me.BrowseCustomerButton.Location = New System.Drawing.Point(308, 37)
        Me.BrowseCustomerButton.Name = "BrowseCustomerButton"
        Me.BrowseCustomerButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseCustomerButton.TabIndex = 3
        Me.BrowseCustomerButton.Text = "..."
        Me.BrowseCustomerButton.UseVisualStyleBackColor = True
        '
        'TicketCategoryMultiColumnComboBox
        '
        Me.TicketCategoryMultiColumnComboBox.AcceptButton = Nothing
        Me.TicketCategoryMultiColumnComboBox.AllowNotChoose = False
        Me.TicketCategoryMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TicketCategoryMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TicketCategoryMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TicketCategoryMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TicketCategoryMultiColumnComboBox.CancelButton = Nothing
        Me.TicketCategoryMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TicketCategoryMultiColumnComboBox.CueText = Nothing
        Me.TicketCategoryMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TicketCategoryMultiColumnComboBox.FormattingEnabled = True
        Me.TicketCategoryMultiColumnComboBox.IntegralHeight = False
        Me.TicketCategoryMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TicketCategoryMultiColumnComboBox.Location = New System.Drawing.Point(135, 90)
        Me.TicketCategoryMultiColumnComboBox.MessageBoxTitle = ""
        Me.TicketCategoryMultiColumnComboBox.Name = "TicketCategoryMultiColumnComboBox"
        Me.TicketCategoryMultiColumnComboBox.ShowVerticalGridline = True
        Me.TicketCategoryMultiColumnComboBox.Size = New System.Drawing.Size(167, 21)
        Me.TicketCategoryMultiColumnComboBox.TabIndex = 6
        '
        'ListView1
        '
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.LabelEdit = True
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1068, 462)
        Me.ListView1.TabIndex = 2
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'ServiceWorkOrderTabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1276, 545)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.VToolStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ServiceWorkOrderTabPage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Service Work Order Proses"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.VToolStrip1.ResumeLayout(False)
        Me.VToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.SWOdetailGroupBox.ResumeLayout(False)
        Me.SWOdetailGroupBox.PerformLayout()
        CType(Me.ItemVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.callinfogroup.ResumeLayout(False)
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RemarksGroupBox.ResumeLayout(False)
        CType(Me.RemarksVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        CType(Me.KomentarVDataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
