Partial Class AdvanceReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvanceReportForm))
        Me.VToolStrip1 = New IxroRel.Control.vToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.EditToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DeleteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RefreshToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ExportChartToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripVLabel1 = New IxroRel.Control.ToolStripVLabel()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.FilterMultiTypeTextBox = New IxroRel.Control.ToolStripTextBox()
        Me.PivotGridControl1 = New DevExpress.XtraPivotGrid.PivotGridControl()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ReportNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UnboundColumnButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PivotPrintGroupBox = New System.Windows.Forms.GroupBox()
        Me.PivotRadioButton = New System.Windows.Forms.RadioButton()
        Me.ChartRadioButton = New System.Windows.Forms.RadioButton()
        Me.PivotAndChartRadioButton = New System.Windows.Forms.RadioButton()
        Me.ChartGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ChartTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.ShowChartPoinLabelCheckBox = New System.Windows.Forms.CheckBox()
        Me.ChartColumnGrandTotalCheckBox = New System.Windows.Forms.CheckBox()
        Me.ChartSeriesFromColumnCheckBox = New System.Windows.Forms.CheckBox()
        Me.SelectionOnlyCheckBox = New System.Windows.Forms.CheckBox()
        Me.ChartRowGrandTotalCheckBox = New System.Windows.Forms.CheckBox()
        Me.GridviewPanel = New System.Windows.Forms.Panel()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ChartControl1 = New DevExpress.XtraCharts.ChartControl()
        Me.IsPivotCheckBox = New System.Windows.Forms.CheckBox()
        Me.VToolStrip1.SuspendLayout()
        CType(Me.PivotGridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PivotPrintGroupBox.SuspendLayout()
        Me.ChartGroupBox.SuspendLayout()
        Me.GridviewPanel.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ChartControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VToolStrip1
        '
        Me.VToolStrip1.BackColor = System.Drawing.SystemColors.Window
        Me.VToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.VToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NewToolStripButton, Me.EditToolStripButton, Me.DeleteToolStripButton, Me.RefreshToolStripButton, Me.toolStripSeparator, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.PrintToolStripButton, Me.ExportChartToolStripButton, Me.toolStripSeparator1, Me.HelpToolStripButton, Me.ToolStripVLabel1, Me.ToolStripLabel1, Me.FilterMultiTypeTextBox})
        Me.VToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.VToolStrip1.Name = "VToolStrip1"
        Me.VToolStrip1.Size = New System.Drawing.Size(979, 25)
        Me.VToolStrip1.TabIndex = 49
        Me.VToolStrip1.Text = "VToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "&New"
        Me.NewToolStripButton.Visible = False
        '
        'EditToolStripButton
        '
        Me.EditToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditToolStripButton.Image = CType(resources.GetObject("EditToolStripButton.Image"), System.Drawing.Image)
        Me.EditToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditToolStripButton.Name = "EditToolStripButton"
        Me.EditToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.EditToolStripButton.Text = "&Edit"
        Me.EditToolStripButton.Visible = False
        '
        'DeleteToolStripButton
        '
        Me.DeleteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteToolStripButton.Image = CType(resources.GetObject("DeleteToolStripButton.Image"), System.Drawing.Image)
        Me.DeleteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteToolStripButton.Name = "DeleteToolStripButton"
        Me.DeleteToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DeleteToolStripButton.Text = "&Delete"
        Me.DeleteToolStripButton.Visible = False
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
        'ExportChartToolStripButton
        '
        Me.ExportChartToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExportChartToolStripButton.Image = CType(resources.GetObject("ExportChartToolStripButton.Image"), System.Drawing.Image)
        Me.ExportChartToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExportChartToolStripButton.Name = "ExportChartToolStripButton"
        Me.ExportChartToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ExportChartToolStripButton.Text = "Save Chart"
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
        'ToolStripVLabel1
        '
        Me.ToolStripVLabel1.Name = "ToolStripVLabel1"
        Me.ToolStripVLabel1.Size = New System.Drawing.Size(480, 22)
        Me.ToolStripVLabel1.Spring = True
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(42, 22)
        Me.ToolStripLabel1.Text = "Search"
        Me.ToolStripLabel1.Visible = False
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
        Me.FilterMultiTypeTextBox.Visible = False
        '
        'PivotGridControl1
        '
        Me.PivotGridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PivotGridControl1.Location = New System.Drawing.Point(0, 0)
        Me.PivotGridControl1.Name = "PivotGridControl1"
        Me.PivotGridControl1.Size = New System.Drawing.Size(971, 92)
        Me.PivotGridControl1.TabIndex = 50
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(794, 328)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 26)
        Me.SaveButton.TabIndex = 13
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(892, 328)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 26)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ReportNameMultiTypeTextBox
        '
        Me.ReportNameMultiTypeTextBox.AcceptButton = Nothing
        Me.ReportNameMultiTypeTextBox.AllowTextEmpty = False
        Me.ReportNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportNameMultiTypeTextBox.CancelButton = Nothing
        Me.ReportNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ReportNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ReportNameMultiTypeTextBox.CueText = ""
        Me.ReportNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ReportNameMultiTypeTextBox.DefaultValue = ""
        Me.ReportNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ReportNameMultiTypeTextBox.Location = New System.Drawing.Point(79, 9)
        Me.ReportNameMultiTypeTextBox.MaxLength = 100
        Me.ReportNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.ReportNameMultiTypeTextBox.MustFill = True
        Me.ReportNameMultiTypeTextBox.Name = "ReportNameMultiTypeTextBox"
        Me.ReportNameMultiTypeTextBox.Reformat = True
        Me.ReportNameMultiTypeTextBox.ShowErrorProvider = False
        Me.ReportNameMultiTypeTextBox.Size = New System.Drawing.Size(283, 21)
        Me.ReportNameMultiTypeTextBox.TabIndex = 0
        Me.ReportNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlfaNumeric
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Nama Report"
        '
        'UnboundColumnButton
        '
        Me.UnboundColumnButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UnboundColumnButton.Location = New System.Drawing.Point(857, 12)
        Me.UnboundColumnButton.Name = "UnboundColumnButton"
        Me.UnboundColumnButton.Size = New System.Drawing.Size(119, 23)
        Me.UnboundColumnButton.TabIndex = 2
        Me.UnboundColumnButton.Text = "Tambah Kolom"
        Me.UnboundColumnButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.PivotPrintGroupBox)
        Me.Panel1.Controls.Add(Me.ChartGroupBox)
        Me.Panel1.Controls.Add(Me.GridviewPanel)
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.IsPivotCheckBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.UnboundColumnButton)
        Me.Panel1.Controls.Add(Me.ReportNameMultiTypeTextBox)
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(979, 357)
        Me.Panel1.TabIndex = 56
        '
        'PivotPrintGroupBox
        '
        Me.PivotPrintGroupBox.Controls.Add(Me.PivotRadioButton)
        Me.PivotPrintGroupBox.Controls.Add(Me.ChartRadioButton)
        Me.PivotPrintGroupBox.Controls.Add(Me.PivotAndChartRadioButton)
        Me.PivotPrintGroupBox.Location = New System.Drawing.Point(788, 41)
        Me.PivotPrintGroupBox.Name = "PivotPrintGroupBox"
        Me.PivotPrintGroupBox.Size = New System.Drawing.Size(185, 78)
        Me.PivotPrintGroupBox.TabIndex = 102
        Me.PivotPrintGroupBox.TabStop = False
        Me.PivotPrintGroupBox.Text = "Print Option"
        Me.PivotPrintGroupBox.Visible = False
        '
        'PivotRadioButton
        '
        Me.PivotRadioButton.AutoSize = True
        Me.PivotRadioButton.Location = New System.Drawing.Point(19, 53)
        Me.PivotRadioButton.Name = "PivotRadioButton"
        Me.PivotRadioButton.Size = New System.Drawing.Size(49, 17)
        Me.PivotRadioButton.TabIndex = 11
        Me.PivotRadioButton.Text = "Pivot"
        Me.PivotRadioButton.UseVisualStyleBackColor = True
        '
        'ChartRadioButton
        '
        Me.ChartRadioButton.AutoSize = True
        Me.ChartRadioButton.Location = New System.Drawing.Point(19, 33)
        Me.ChartRadioButton.Name = "ChartRadioButton"
        Me.ChartRadioButton.Size = New System.Drawing.Size(53, 17)
        Me.ChartRadioButton.TabIndex = 10
        Me.ChartRadioButton.Text = "Grafik"
        Me.ChartRadioButton.UseVisualStyleBackColor = True
        '
        'PivotAndChartRadioButton
        '
        Me.PivotAndChartRadioButton.AutoSize = True
        Me.PivotAndChartRadioButton.Checked = True
        Me.PivotAndChartRadioButton.Location = New System.Drawing.Point(19, 13)
        Me.PivotAndChartRadioButton.Name = "PivotAndChartRadioButton"
        Me.PivotAndChartRadioButton.Size = New System.Drawing.Size(102, 17)
        Me.PivotAndChartRadioButton.TabIndex = 9
        Me.PivotAndChartRadioButton.TabStop = True
        Me.PivotAndChartRadioButton.Text = "Pivot Dan Grafik"
        Me.PivotAndChartRadioButton.UseVisualStyleBackColor = True
        '
        'ChartGroupBox
        '
        Me.ChartGroupBox.Controls.Add(Me.Label2)
        Me.ChartGroupBox.Controls.Add(Me.ChartTypeMultiColumnComboBox)
        Me.ChartGroupBox.Controls.Add(Me.ShowChartPoinLabelCheckBox)
        Me.ChartGroupBox.Controls.Add(Me.ChartColumnGrandTotalCheckBox)
        Me.ChartGroupBox.Controls.Add(Me.ChartSeriesFromColumnCheckBox)
        Me.ChartGroupBox.Controls.Add(Me.SelectionOnlyCheckBox)
        Me.ChartGroupBox.Controls.Add(Me.ChartRowGrandTotalCheckBox)
        Me.ChartGroupBox.Location = New System.Drawing.Point(8, 36)
        Me.ChartGroupBox.Name = "ChartGroupBox"
        Me.ChartGroupBox.Size = New System.Drawing.Size(776, 62)
        Me.ChartGroupBox.TabIndex = 100
        Me.ChartGroupBox.TabStop = False
        Me.ChartGroupBox.Text = "Chart Option"
        Me.ChartGroupBox.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Tipe Chart"
        '
        'ChartTypeMultiColumnComboBox
        '
        Me.ChartTypeMultiColumnComboBox.AcceptButton = Nothing
        Me.ChartTypeMultiColumnComboBox.AllowNotChoose = False
        Me.ChartTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
        Me.ChartTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ChartTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ChartTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ChartTypeMultiColumnComboBox.CancelButton = Nothing
        Me.ChartTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ChartTypeMultiColumnComboBox.CueText = Nothing
        Me.ChartTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ChartTypeMultiColumnComboBox.FormattingEnabled = True
        Me.ChartTypeMultiColumnComboBox.IntegralHeight = False
        Me.ChartTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ChartTypeMultiColumnComboBox.Location = New System.Drawing.Point(83, 23)
        Me.ChartTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.ChartTypeMultiColumnComboBox.Name = "ChartTypeMultiColumnComboBox"
        Me.ChartTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.ChartTypeMultiColumnComboBox.Size = New System.Drawing.Size(216, 22)
        Me.ChartTypeMultiColumnComboBox.TabIndex = 3
        '
        'ShowChartPoinLabelCheckBox
        '
        Me.ShowChartPoinLabelCheckBox.AutoSize = True
        Me.ShowChartPoinLabelCheckBox.Location = New System.Drawing.Point(339, 40)
        Me.ShowChartPoinLabelCheckBox.Name = "ShowChartPoinLabelCheckBox"
        Me.ShowChartPoinLabelCheckBox.Size = New System.Drawing.Size(103, 17)
        Me.ShowChartPoinLabelCheckBox.TabIndex = 4
        Me.ShowChartPoinLabelCheckBox.Text = "Show Poin Label"
        Me.ShowChartPoinLabelCheckBox.UseVisualStyleBackColor = True
        '
        'ChartColumnGrandTotalCheckBox
        '
        Me.ChartColumnGrandTotalCheckBox.AutoSize = True
        Me.ChartColumnGrandTotalCheckBox.Location = New System.Drawing.Point(622, 15)
        Me.ChartColumnGrandTotalCheckBox.Name = "ChartColumnGrandTotalCheckBox"
        Me.ChartColumnGrandTotalCheckBox.Size = New System.Drawing.Size(146, 17)
        Me.ChartColumnGrandTotalCheckBox.TabIndex = 7
        Me.ChartColumnGrandTotalCheckBox.Text = "Show Column GrandTotal"
        Me.ChartColumnGrandTotalCheckBox.UseVisualStyleBackColor = True
        Me.ChartColumnGrandTotalCheckBox.Visible = False
        '
        'ChartSeriesFromColumnCheckBox
        '
        Me.ChartSeriesFromColumnCheckBox.AutoSize = True
        Me.ChartSeriesFromColumnCheckBox.Location = New System.Drawing.Point(448, 40)
        Me.ChartSeriesFromColumnCheckBox.Name = "ChartSeriesFromColumnCheckBox"
        Me.ChartSeriesFromColumnCheckBox.Size = New System.Drawing.Size(168, 17)
        Me.ChartSeriesFromColumnCheckBox.TabIndex = 6
        Me.ChartSeriesFromColumnCheckBox.Text = "Generate Series From Column"
        Me.ChartSeriesFromColumnCheckBox.UseVisualStyleBackColor = True
        '
        'SelectionOnlyCheckBox
        '
        Me.SelectionOnlyCheckBox.AutoSize = True
        Me.SelectionOnlyCheckBox.Location = New System.Drawing.Point(505, 17)
        Me.SelectionOnlyCheckBox.Name = "SelectionOnlyCheckBox"
        Me.SelectionOnlyCheckBox.Size = New System.Drawing.Size(94, 17)
        Me.SelectionOnlyCheckBox.TabIndex = 5
        Me.SelectionOnlyCheckBox.Text = "Selection Only"
        Me.SelectionOnlyCheckBox.UseVisualStyleBackColor = True
        '
        'ChartRowGrandTotalCheckBox
        '
        Me.ChartRowGrandTotalCheckBox.AutoSize = True
        Me.ChartRowGrandTotalCheckBox.Location = New System.Drawing.Point(622, 38)
        Me.ChartRowGrandTotalCheckBox.Name = "ChartRowGrandTotalCheckBox"
        Me.ChartRowGrandTotalCheckBox.Size = New System.Drawing.Size(132, 17)
        Me.ChartRowGrandTotalCheckBox.TabIndex = 8
        Me.ChartRowGrandTotalCheckBox.Text = "Show Row GrandTotal"
        Me.ChartRowGrandTotalCheckBox.UseVisualStyleBackColor = True
        Me.ChartRowGrandTotalCheckBox.Visible = False
        '
        'GridviewPanel
        '
        Me.GridviewPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridviewPanel.Controls.Add(Me.GridControl1)
        Me.GridviewPanel.Location = New System.Drawing.Point(5, 125)
        Me.GridviewPanel.Name = "GridviewPanel"
        Me.GridviewPanel.Size = New System.Drawing.Size(971, 179)
        Me.GridviewPanel.TabIndex = 99
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(971, 179)
        Me.GridControl1.TabIndex = 12
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsLayout.StoreAllOptions = True
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        Me.GridView1.OptionsView.ShowFooter = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(5, 125)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PivotGridControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ChartControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(971, 185)
        Me.SplitContainer1.SplitterDistance = 92
        Me.SplitContainer1.TabIndex = 98
        Me.SplitContainer1.Visible = False
        '
        'ChartControl1
        '
        Me.ChartControl1.DataBindings = Nothing
        Me.ChartControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControl1.Legend.Name = "Default Legend"
        Me.ChartControl1.Location = New System.Drawing.Point(0, 0)
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.ChartControl1.Size = New System.Drawing.Size(971, 89)
        Me.ChartControl1.TabIndex = 56
        '
        'IsPivotCheckBox
        '
        Me.IsPivotCheckBox.AutoSize = True
        Me.IsPivotCheckBox.Location = New System.Drawing.Point(377, 11)
        Me.IsPivotCheckBox.Name = "IsPivotCheckBox"
        Me.IsPivotCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.IsPivotCheckBox.TabIndex = 1
        Me.IsPivotCheckBox.Text = "Is Pivot"
        Me.IsPivotCheckBox.UseVisualStyleBackColor = True
        '
        'AdvanceReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(979, 382)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.VToolStrip1)
        Me.Name = "AdvanceReportForm"
        Me.Text = "Advance Report"
        Me.VToolStrip1.ResumeLayout(False)
        Me.VToolStrip1.PerformLayout()
        CType(Me.PivotGridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PivotPrintGroupBox.ResumeLayout(False)
        Me.PivotPrintGroupBox.PerformLayout()
        Me.ChartGroupBox.ResumeLayout(False)
        Me.ChartGroupBox.PerformLayout()
        Me.GridviewPanel.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ChartControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
