<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductTabPage
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductTabPage))
        Me.VToolStrip1 = New IxroRel.Control.vToolStrip()
        Me.SelectAllCheckBox = New IxroRel.Control.ToolStripCheckBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.EditToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DeleteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RefreshToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.BalanceToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveLayoutToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CalculateCOGSToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColumnVisibilityToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripVLabel1 = New IxroRel.Control.ToolStripVLabel()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.FilterMultiTypeTextBox = New IxroRel.Control.ToolStripTextBox()
        Me.GudangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoSerialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HistoryJualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryBeliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryBelumDiterimaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryBelumDikirimToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarStokKombinasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryUbahToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.NonSuspendRadioButton = New System.Windows.Forms.RadioButton()
        Me.SuspendRadioButton = New System.Windows.Forms.RadioButton()
        Me.AllRadioButton = New System.Windows.Forms.RadioButton()
        Me.CategoryMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VToolStrip1
        '
        Me.VToolStrip1.BackColor = System.Drawing.SystemColors.Window
        Me.VToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.VToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAllCheckBox, Me.ToolStripSeparator2, Me.NewToolStripButton, Me.EditToolStripButton, Me.DeleteToolStripButton, Me.RefreshToolStripButton, Me.BalanceToolStripButton, Me.toolStripSeparator, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.PrintToolStripButton, Me.SaveLayoutToolStripButton, Me.CalculateCOGSToolStripButton, Me.toolStripSeparator1, Me.ColumnVisibilityToolStripButton, Me.HelpToolStripButton, Me.ToolStripVLabel1, Me.ToolStripLabel1, Me.FilterMultiTypeTextBox})
        Me.VToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.VToolStrip1.Name = "VToolStrip1"
        Me.VToolStrip1.Size = New System.Drawing.Size(680, 27)
        Me.VToolStrip1.TabIndex = 41
        Me.VToolStrip1.Text = "VToolStrip1"
        '
        'SelectAllCheckBox
        '
        Me.SelectAllCheckBox.AutoCheck = True
        Me.SelectAllCheckBox.AutoSize = False
        Me.SelectAllCheckBox.Checked = False
        Me.SelectAllCheckBox.CheckedState = System.Windows.Forms.CheckState.Unchecked
        Me.SelectAllCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.SelectAllCheckBox.Name = "SelectAllCheckBox"
        Me.SelectAllCheckBox.Size = New System.Drawing.Size(80, 24)
        Me.SelectAllCheckBox.Text = "Select All"
        Me.SelectAllCheckBox.ThreeState = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.NewToolStripButton.Text = "&New"
        '
        'EditToolStripButton
        '
        Me.EditToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditToolStripButton.Image = CType(resources.GetObject("EditToolStripButton.Image"), System.Drawing.Image)
        Me.EditToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditToolStripButton.Name = "EditToolStripButton"
        Me.EditToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.EditToolStripButton.Text = "&Edit"
        '
        'DeleteToolStripButton
        '
        Me.DeleteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteToolStripButton.Image = CType(resources.GetObject("DeleteToolStripButton.Image"), System.Drawing.Image)
        Me.DeleteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteToolStripButton.Name = "DeleteToolStripButton"
        Me.DeleteToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.DeleteToolStripButton.Text = "&Delete"
        '
        'RefreshToolStripButton
        '
        Me.RefreshToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RefreshToolStripButton.Image = CType(resources.GetObject("RefreshToolStripButton.Image"), System.Drawing.Image)
        Me.RefreshToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshToolStripButton.Name = "RefreshToolStripButton"
        Me.RefreshToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.RefreshToolStripButton.Text = "&Refresh"
        '
        'BalanceToolStripButton
        '
        Me.BalanceToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BalanceToolStripButton.Image = CType(resources.GetObject("BalanceToolStripButton.Image"), System.Drawing.Image)
        Me.BalanceToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BalanceToolStripButton.Name = "BalanceToolStripButton"
        Me.BalanceToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.BalanceToolStripButton.ToolTipText = "Cek Stok"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 27)
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.OpenToolStripButton.Text = "&Open"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.PrintToolStripButton.Text = "&Print"
        '
        'SaveLayoutToolStripButton
        '
        Me.SaveLayoutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveLayoutToolStripButton.Image = CType(resources.GetObject("SaveLayoutToolStripButton.Image"), System.Drawing.Image)
        Me.SaveLayoutToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveLayoutToolStripButton.Name = "SaveLayoutToolStripButton"
        Me.SaveLayoutToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.SaveLayoutToolStripButton.Text = "Save Layout"
        '
        'CalculateCOGSToolStripButton
        '
        Me.CalculateCOGSToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CalculateCOGSToolStripButton.Image = CType(resources.GetObject("CalculateCOGSToolStripButton.Image"), System.Drawing.Image)
        Me.CalculateCOGSToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalculateCOGSToolStripButton.Name = "CalculateCOGSToolStripButton"
        Me.CalculateCOGSToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.CalculateCOGSToolStripButton.Text = "KalKulasi COGS"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        Me.toolStripSeparator1.Visible = False
        '
        'ColumnVisibilityToolStripButton
        '
        Me.ColumnVisibilityToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColumnVisibilityToolStripButton.Image = CType(resources.GetObject("ColumnVisibilityToolStripButton.Image"), System.Drawing.Image)
        Me.ColumnVisibilityToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ColumnVisibilityToolStripButton.Name = "ColumnVisibilityToolStripButton"
        Me.ColumnVisibilityToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.ColumnVisibilityToolStripButton.Text = "Column Visibility"
        Me.ColumnVisibilityToolStripButton.Visible = False
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 24)
        Me.HelpToolStripButton.Text = "He&lp"
        '
        'ToolStripVLabel1
        '
        Me.ToolStripVLabel1.Name = "ToolStripVLabel1"
        Me.ToolStripVLabel1.Size = New System.Drawing.Size(34, 24)
        Me.ToolStripVLabel1.Spring = True
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(40, 24)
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
        'GudangToolStripMenuItem
        '
        Me.GudangToolStripMenuItem.Name = "GudangToolStripMenuItem"
        Me.GudangToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.GudangToolStripMenuItem.Text = "Gudang"
        '
        'NoSerialToolStripMenuItem
        '
        Me.NoSerialToolStripMenuItem.Name = "NoSerialToolStripMenuItem"
        Me.NoSerialToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.NoSerialToolStripMenuItem.Text = "No Serial"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem1.Text = "History"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GudangToolStripMenuItem, Me.NoSerialToolStripMenuItem, Me.ToolStripMenuItem1, Me.HistoryJualToolStripMenuItem, Me.HistoryBeliToolStripMenuItem, Me.HistoryBelumDiterimaToolStripMenuItem, Me.HistoryBelumDikirimToolStripMenuItem, Me.DaftarStokKombinasiToolStripMenuItem, Me.HistoryUbahToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(182, 202)
        '
        'HistoryJualToolStripMenuItem
        '
        Me.HistoryJualToolStripMenuItem.Name = "HistoryJualToolStripMenuItem"
        Me.HistoryJualToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.HistoryJualToolStripMenuItem.Text = "History Jual"
        '
        'HistoryBeliToolStripMenuItem
        '
        Me.HistoryBeliToolStripMenuItem.Name = "HistoryBeliToolStripMenuItem"
        Me.HistoryBeliToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.HistoryBeliToolStripMenuItem.Text = "History Beli"
        '
        'HistoryBelumDiterimaToolStripMenuItem
        '
        Me.HistoryBelumDiterimaToolStripMenuItem.Name = "HistoryBelumDiterimaToolStripMenuItem"
        Me.HistoryBelumDiterimaToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.HistoryBelumDiterimaToolStripMenuItem.Text = "History Belum Diterima"
        '
        'HistoryBelumDikirimToolStripMenuItem
        '
        Me.HistoryBelumDikirimToolStripMenuItem.Name = "HistoryBelumDikirimToolStripMenuItem"
        Me.HistoryBelumDikirimToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.HistoryBelumDikirimToolStripMenuItem.Text = "History Belum Dikirim"
        '
        'DaftarStokKombinasiToolStripMenuItem
        '
        Me.DaftarStokKombinasiToolStripMenuItem.Name = "DaftarStokKombinasiToolStripMenuItem"
        Me.DaftarStokKombinasiToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.DaftarStokKombinasiToolStripMenuItem.Text = "Daftar Stok Kombinasi"
        '
        'HistoryUbahToolStripMenuItem
        '
        Me.HistoryUbahToolStripMenuItem.Name = "HistoryUbahToolStripMenuItem"
        Me.HistoryUbahToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.HistoryUbahToolStripMenuItem.Text = "History Ubah"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GridControl1)
        Me.Panel1.Controls.Add(Me.NonSuspendRadioButton)
        Me.Panel1.Controls.Add(Me.SuspendRadioButton)
        Me.Panel1.Controls.Add(Me.AllRadioButton)
        Me.Panel1.Controls.Add(Me.CategoryMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(680, 587)
        Me.Panel1.TabIndex = 66
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(0, 57)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(680, 527)
        Me.GridControl1.TabIndex = 194
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsLayout.Columns.StoreAllOptions = True
        Me.GridView1.OptionsLayout.StoreAllOptions = True
        Me.GridView1.OptionsLayout.StoreFormatRules = True
        Me.GridView1.OptionsMenu.ShowConditionalFormattingItem = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'NonSuspendRadioButton
        '
        Me.NonSuspendRadioButton.AutoSize = True
        Me.NonSuspendRadioButton.Checked = True
        Me.NonSuspendRadioButton.Location = New System.Drawing.Point(469, 34)
        Me.NonSuspendRadioButton.Name = "NonSuspendRadioButton"
        Me.NonSuspendRadioButton.Size = New System.Drawing.Size(88, 17)
        Me.NonSuspendRadioButton.TabIndex = 53
        Me.NonSuspendRadioButton.TabStop = True
        Me.NonSuspendRadioButton.Text = "Non Suspend"
        Me.NonSuspendRadioButton.UseVisualStyleBackColor = True
        '
        'SuspendRadioButton
        '
        Me.SuspendRadioButton.AutoSize = True
        Me.SuspendRadioButton.Location = New System.Drawing.Point(396, 34)
        Me.SuspendRadioButton.Name = "SuspendRadioButton"
        Me.SuspendRadioButton.Size = New System.Drawing.Size(66, 17)
        Me.SuspendRadioButton.TabIndex = 52
        Me.SuspendRadioButton.Text = "Suspend"
        Me.SuspendRadioButton.UseVisualStyleBackColor = True
        '
        'AllRadioButton
        '
        Me.AllRadioButton.AutoSize = True
        Me.AllRadioButton.Location = New System.Drawing.Point(332, 34)
        Me.AllRadioButton.Name = "AllRadioButton"
        Me.AllRadioButton.Size = New System.Drawing.Size(57, 17)
        Me.AllRadioButton.TabIndex = 51
        Me.AllRadioButton.Text = "Semua"
        Me.AllRadioButton.UseVisualStyleBackColor = True
        '
        'CategoryMultiColumnComboBox
        '
        Me.CategoryMultiColumnComboBox.AcceptButton = Nothing
        Me.CategoryMultiColumnComboBox.AllowNotChoose = False
        Me.CategoryMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CategoryMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CategoryMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CategoryMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.CategoryMultiColumnComboBox.CancelButton = Nothing
        Me.CategoryMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CategoryMultiColumnComboBox.CueText = Nothing
        Me.CategoryMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CategoryMultiColumnComboBox.FormattingEnabled = True
        Me.CategoryMultiColumnComboBox.IntegralHeight = False
        Me.CategoryMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CategoryMultiColumnComboBox.Location = New System.Drawing.Point(100, 30)
        Me.CategoryMultiColumnComboBox.MessageBoxTitle = ""
        Me.CategoryMultiColumnComboBox.Name = "CategoryMultiColumnComboBox"
        Me.CategoryMultiColumnComboBox.ShowVerticalGridline = True
        Me.CategoryMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.CategoryMultiColumnComboBox.TabIndex = 50
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Filter Kategori"
        '
        'ProductTabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 587)
        Me.Controls.Add(Me.VToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductTabPage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Daftar Inventory"
        Me.VToolStrip1.ResumeLayout(False)
        Me.VToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents VToolStrip1 As IxroRel.Control.vToolStrip
    Friend WithEvents SelectAllCheckBox As IxroRel.Control.ToolStripCheckBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RefreshToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripVLabel1 As IxroRel.Control.ToolStripVLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents FilterMultiTypeTextBox As IxroRel.Control.ToolStripTextBox
    Friend WithEvents GudangToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoSerialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HistoryJualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryBeliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryBelumDiterimaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryBelumDikirimToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BalanceToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnVisibilityToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NonSuspendRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SuspendRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AllRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CategoryMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SaveLayoutToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DaftarStokKombinasiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalculateCOGSToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HistoryUbahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
