Partial Class RoleForm
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents Panel1 As Panel
    Friend WithEvents AllItemCheckBox As CheckBox
    Friend WithEvents DeleteCheckBox As CheckBox
    Friend WithEvents EditCheckBox As CheckBox
    Friend WithEvents InsertCheckBox As CheckBox
    Friend WithEvents ViewCheckBox As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents RoleNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents VDataGridView2 As IxroRel.Control.VDataGridView
    Friend WithEvents PilihColumn As DataGridViewCheckBoxColumn
    Friend WithEvents ReportNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents ReportCategoryNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents VDataGridView3 As IxroRel.Control.VDataGridView
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents PilihOtherModuleColumn As DataGridViewCheckBoxColumn
    Friend WithEvents OtherModuleNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents IsAllSMSReportCheckBox As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents FilterProdukMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents FilterCustomerMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents FilterSupplierMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents VDataGridView4 As IxroRel.Control.VDataGridView
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents VDataGridView5 As IxroRel.Control.VDataGridView
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents VDataGridView6 As IxroRel.Control.VDataGridView
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents VDataGridView7 As IxroRel.Control.VDataGridView
    Friend WithEvents VDataGridView8 As IxroRel.Control.VDataGridView
    Friend WithEvents VDataGridView9 As IxroRel.Control.VDataGridView
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents PilihSupplierColumn As DataGridViewCheckBoxColumn
    Friend WithEvents SupplierIdColumn As DataGridViewTextBoxColumn
    Friend WithEvents SupplierNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents PilihCustomerColumn As DataGridViewCheckBoxColumn
    Friend WithEvents CustomerIdColumn As DataGridViewTextBoxColumn
    Friend WithEvents CustomerNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents PilihCategoriColumn As DataGridViewCheckBoxColumn
    Friend WithEvents CategoryNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents PilihProductColumn As DataGridViewCheckBoxColumn
    Friend WithEvents ProductIdColumn As DataGridViewTextBoxColumn
    Friend WithEvents NamaProdukColumn As DataGridViewTextBoxColumn
    Friend WithEvents PilihSupplierTypeColumn As DataGridViewCheckBoxColumn
    Friend WithEvents KatagoriPemasokColumn As DataGridViewTextBoxColumn
    Friend WithEvents PilihCustomerTypeColumn As DataGridViewCheckBoxColumn
    Friend WithEvents KategoriPelangganColumn As DataGridViewTextBoxColumn
    Friend WithEvents IsChatAllUserCheckBox As CheckBox
    Friend WithEvents CheckBox9 As CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RoleNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.AllItemCheckBox = New System.Windows.Forms.CheckBox()
        Me.InsertCheckBox = New System.Windows.Forms.CheckBox()
        Me.EditCheckBox = New System.Windows.Forms.CheckBox()
        Me.DeleteCheckBox = New System.Windows.Forms.CheckBox()
        Me.ViewCheckBox = New System.Windows.Forms.CheckBox()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ModuleNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PilihModuleColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ModuleNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InsertColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.UpdateColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DeleteColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ViewColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ReportMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.PilihColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ReportNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReportCategoryNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView14 = New IxroRel.Control.VDataGridView()
        Me.PilihKategoriLaporanDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.IsAllSMSReportCheckBox = New System.Windows.Forms.CheckBox()
        Me.VDataGridView3 = New IxroRel.Control.VDataGridView()
        Me.PilihOtherModuleColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.OtherModuleNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FilterSupplierMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView4 = New IxroRel.Control.VDataGridView()
        Me.PilihSupplierColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SupplierIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SupplierNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage6 = New DevExpress.XtraTab.XtraTabPage()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView8 = New IxroRel.Control.VDataGridView()
        Me.PilihSupplierTypeColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.KatagoriPemasokColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage7 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FilterCustomerMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView5 = New IxroRel.Control.VDataGridView()
        Me.PilihCustomerColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CustomerIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CustomerNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage8 = New DevExpress.XtraTab.XtraTabPage()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView9 = New IxroRel.Control.VDataGridView()
        Me.PilihCustomerTypeColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.KategoriPelangganColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage9 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FilterProdukMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView7 = New IxroRel.Control.VDataGridView()
        Me.PilihProductColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ProductIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NamaProdukColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage10 = New DevExpress.XtraTab.XtraTabPage()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView6 = New IxroRel.Control.VDataGridView()
        Me.PilihCategoriColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CategoryNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage11 = New DevExpress.XtraTab.XtraTabPage()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.IsChatAllUserCheckBox = New System.Windows.Forms.CheckBox()
        Me.VDataGridView10 = New IxroRel.Control.VDataGridView()
        Me.PilihUserColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.UserNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage12 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.FilterAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView11 = New IxroRel.Control.VDataGridView()
        Me.PilihAkunColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IDAkunColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NamaAkunColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage13 = New DevExpress.XtraTab.XtraTabPage()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView16 = New IxroRel.Control.VDataGridView()
        Me.PilihAccountTypeCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AccountTypeINDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AccountTypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage14 = New DevExpress.XtraTab.XtraTabPage()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView12 = New IxroRel.Control.VDataGridView()
        Me.PilihAkunVerifikasiColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IDAkunVerifikasiColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NamaAkunVerifikasiColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.XtraTabPage15 = New DevExpress.XtraTab.XtraTabPage()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView13 = New IxroRel.Control.VDataGridView()
        Me.PilihAkunAutorisasiColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IDAkunAutorisasiColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NamaAkunAutorisasiColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MinAmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.MaxAmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.XtraTabPage16 = New DevExpress.XtraTab.XtraTabPage()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView15 = New IxroRel.Control.VDataGridView()
        Me.KicthenCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.KichenCategoryColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RoleReminderXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.ReminderTypeAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.ReminderTypeVDataGridView = New IxroRel.Control.VDataGridView()
        Me.ReminderTypeNoColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ReminderTypeNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage18 = New DevExpress.XtraTab.XtraTabPage()
        Me.AdvanceReportAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.ShowAllAdvanceReportCheckBox = New System.Windows.Forms.CheckBox()
        Me.AdvanceReportVDataGridView = New IxroRel.Control.VDataGridView()
        Me.AdvanceReportNoColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AdvanceReportNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BranchXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.CheckAllBranchCheckBox = New System.Windows.Forms.CheckBox()
        Me.BranchVDataGridView = New IxroRel.Control.VDataGridView()
        Me.PilihBranchDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.BranchNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AllowedRoleXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.AllowedRoleCheckBox = New System.Windows.Forms.CheckBox()
        Me.AllRoleCheckBox = New System.Windows.Forms.CheckBox()
        Me.AllowedRoleVDataGridView = New IxroRel.Control.VDataGridView()
        Me.AllowedRoleCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AllowedRoleNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XtraTabPage17 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.WarehouseDefaultMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.AreaMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.FilterSalesMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.FilterJvMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.OverPlafonTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.MaximalAutorisasiPlafonMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.AuthorityPOMinMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthorityPOMaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthorityPurchaseMinMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthorityPurchaseMaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthorityPurchaseReturnMinMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthorityPurchaseReturnMaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthoritySalesQuotationMinMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthoritySalesQuotationMaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthoritySalesOrderMinMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthoritySalesOrderMaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthoritySalesMinMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthoritySalesMaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthoritySalesReturnMinMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AuthoritySalesReturnMaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.XtraTabControl1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDataGridView15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReminderTypeVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdvanceReportVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BranchVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AllowedRoleVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(900, 40)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.RoleNameMultiTypeTextBox)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.Text = "Nama Role"
        '
        'RoleNameMultiTypeTextBox
        '
        Me.RoleNameMultiTypeTextBox.Name = "RoleNameMultiTypeTextBox"
        Me.RoleNameMultiTypeTextBox.Location = New System.Drawing.Point(120, 9)
        Me.RoleNameMultiTypeTextBox.Size = New System.Drawing.Size(300, 20)
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 40)
        Me.XtraTabControl1.Size = New System.Drawing.Size(900, 560)
        Me.XtraTabControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.TabPages.AddRange(New System.Windows.Forms.TabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4, Me.XtraTabPage5, Me.XtraTabPage6, Me.XtraTabPage7, Me.XtraTabPage8, Me.XtraTabPage9, Me.XtraTabPage10, Me.XtraTabPage11, Me.XtraTabPage12, Me.XtraTabPage13, Me.XtraTabPage14, Me.XtraTabPage15, Me.XtraTabPage16, Me.XtraTabPage17, Me.RoleReminderXtraTabPage, Me.XtraTabPage18, Me.BranchXtraTabPage, Me.AllowedRoleXtraTabPage})
        '
        'SaveButton
        '
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Location = New System.Drawing.Point(712, 610)
        Me.SaveButton.Size = New System.Drawing.Size(85, 28)
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'CloseButton
        '
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Location = New System.Drawing.Point(803, 610)
        Me.CloseButton.Size = New System.Drawing.Size(85, 28)
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage1.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage1.Text = "Modul"
        Me.XtraTabPage1.Controls.Add(Me.VDataGridView1)
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Size = New System.Drawing.Size(892, 32)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Controls.Add(Me.AllItemCheckBox)
        Me.Panel2.Controls.Add(Me.InsertCheckBox)
        Me.Panel2.Controls.Add(Me.EditCheckBox)
        Me.Panel2.Controls.Add(Me.DeleteCheckBox)
        Me.Panel2.Controls.Add(Me.ViewCheckBox)
        '
        'AllItemCheckBox
        '
        Me.AllItemCheckBox.Name = "AllItemCheckBox"
        Me.AllItemCheckBox.Location = New System.Drawing.Point(8, 6)
        Me.AllItemCheckBox.Size = New System.Drawing.Size(64, 22)
        Me.AllItemCheckBox.Text = "Semua"
        '
        'InsertCheckBox
        '
        Me.InsertCheckBox.Name = "InsertCheckBox"
        Me.InsertCheckBox.Location = New System.Drawing.Point(80, 6)
        Me.InsertCheckBox.Size = New System.Drawing.Size(72, 22)
        Me.InsertCheckBox.Text = "Tambah"
        '
        'EditCheckBox
        '
        Me.EditCheckBox.Name = "EditCheckBox"
        Me.EditCheckBox.Location = New System.Drawing.Point(160, 6)
        Me.EditCheckBox.Size = New System.Drawing.Size(60, 22)
        Me.EditCheckBox.Text = "Ubah"
        '
        'DeleteCheckBox
        '
        Me.DeleteCheckBox.Name = "DeleteCheckBox"
        Me.DeleteCheckBox.Location = New System.Drawing.Point(228, 6)
        Me.DeleteCheckBox.Size = New System.Drawing.Size(64, 22)
        Me.DeleteCheckBox.Text = "Hapus"
        Me.DeleteCheckBox.ThreeState = True
        '
        'ViewCheckBox
        '
        Me.ViewCheckBox.Name = "ViewCheckBox"
        Me.ViewCheckBox.Location = New System.Drawing.Point(300, 6)
        Me.ViewCheckBox.Size = New System.Drawing.Size(64, 22)
        Me.ViewCheckBox.Text = "Lihat"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.AllowUserToAddRows = False
        Me.VDataGridView1.AllowUserToDeleteRows = False
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ModuleNoColumn, Me.PilihModuleColumn, Me.ModuleNameColumn, Me.InsertColumn, Me.UpdateColumn, Me.DeleteColumn, Me.ViewColumn})
        '
        'ModuleNoColumn
        '
        Me.ModuleNoColumn.Name = "ModuleNoColumn"
        Me.ModuleNoColumn.HeaderText = "No"
        Me.ModuleNoColumn.Width = 200
        Me.ModuleNoColumn.ReadOnly = True
        Me.ModuleNoColumn.Visible = False
        '
        'PilihModuleColumn
        '
        Me.PilihModuleColumn.Name = "PilihModuleColumn"
        Me.PilihModuleColumn.HeaderText = "Pilih"
        Me.PilihModuleColumn.Width = 50
        '
        'ModuleNameColumn
        '
        Me.ModuleNameColumn.Name = "ModuleNameColumn"
        Me.ModuleNameColumn.HeaderText = "Modul"
        Me.ModuleNameColumn.Width = 200
        Me.ModuleNameColumn.ReadOnly = True
        '
        'InsertColumn
        '
        Me.InsertColumn.Name = "InsertColumn"
        Me.InsertColumn.HeaderText = "Tambah"
        Me.InsertColumn.Width = 50
        '
        'UpdateColumn
        '
        Me.UpdateColumn.Name = "UpdateColumn"
        Me.UpdateColumn.HeaderText = "Ubah"
        Me.UpdateColumn.Width = 50
        '
        'DeleteColumn
        '
        Me.DeleteColumn.Name = "DeleteColumn"
        Me.DeleteColumn.HeaderText = "Hapus"
        Me.DeleteColumn.Width = 50
        Me.DeleteColumn.ThreeState = True
        '
        'ViewColumn
        '
        Me.ViewColumn.Name = "ViewColumn"
        Me.ViewColumn.HeaderText = "Lihat"
        Me.ViewColumn.Width = 50
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage2.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage2.Text = "Laporan"
        Me.XtraTabPage2.Controls.Add(Me.VDataGridView2)
        Me.XtraTabPage2.Controls.Add(Me.Panel3)
        '
        'Panel3
        '
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Size = New System.Drawing.Size(892, 32)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.ReportMultiColumnComboBox)
        Me.Panel3.Controls.Add(Me.CheckBox1)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(8, 6)
        Me.Label5.Size = New System.Drawing.Size(136, 13)
        Me.Label5.Text = "Filter Laporan"
        Me.Label5.AutoSize = True
        '
        'ReportMultiColumnComboBox
        '
        Me.ReportMultiColumnComboBox.Name = "ReportMultiColumnComboBox"
        Me.ReportMultiColumnComboBox.Location = New System.Drawing.Point(152, 6)
        Me.ReportMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        '
        'CheckBox1
        '
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Location = New System.Drawing.Point(360, 6)
        Me.CheckBox1.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox1.Text = "Semua"
        '
        'VDataGridView2
        '
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView2.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView2.AllowUserToAddRows = False
        Me.VDataGridView2.AllowUserToDeleteRows = False
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihColumn, Me.ReportNameColumn, Me.ReportCategoryNameColumn})
        '
        'PilihColumn
        '
        Me.PilihColumn.Name = "PilihColumn"
        Me.PilihColumn.HeaderText = "Pilih"
        Me.PilihColumn.Width = 50
        '
        'ReportNameColumn
        '
        Me.ReportNameColumn.Name = "ReportNameColumn"
        Me.ReportNameColumn.HeaderText = "Laporan"
        Me.ReportNameColumn.Width = 200
        Me.ReportNameColumn.ReadOnly = True
        '
        'ReportCategoryNameColumn
        '
        Me.ReportCategoryNameColumn.Name = "ReportCategoryNameColumn"
        Me.ReportCategoryNameColumn.HeaderText = "Kategori Laporan"
        Me.ReportCategoryNameColumn.Width = 200
        Me.ReportCategoryNameColumn.ReadOnly = True
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage3.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage3.Text = "Kategori Laporan"
        Me.XtraTabPage3.Controls.Add(Me.VDataGridView14)
        Me.XtraTabPage3.Controls.Add(Me.CheckBox13)
        '
        'CheckBox13
        '
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox13.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox13.Text = "Semua"
        Me.CheckBox13.Dock = System.Windows.Forms.DockStyle.Top
        '
        'VDataGridView14
        '
        Me.VDataGridView14.Name = "VDataGridView14"
        Me.VDataGridView14.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView14.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView14.AllowUserToAddRows = False
        Me.VDataGridView14.AllowUserToDeleteRows = False
        Me.VDataGridView14.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihKategoriLaporanDataGridViewCheckBoxColumn, Me.NamaKategoriLaporanDataGridViewTextBoxColumn})
        '
        'PilihKategoriLaporanDataGridViewCheckBoxColumn
        '
        Me.PilihKategoriLaporanDataGridViewCheckBoxColumn.Name = "PilihKategoriLaporanDataGridViewCheckBoxColumn"
        Me.PilihKategoriLaporanDataGridViewCheckBoxColumn.HeaderText = "Pilih"
        Me.PilihKategoriLaporanDataGridViewCheckBoxColumn.Width = 50
        '
        'NamaKategoriLaporanDataGridViewTextBoxColumn
        '
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn.Name = "NamaKategoriLaporanDataGridViewTextBoxColumn"
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn.HeaderText = "Kategori Laporan"
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn.Width = 200
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn.ReadOnly = True
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage4.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage4.Text = "Modul Lain"
        Me.XtraTabPage4.Controls.Add(Me.VDataGridView3)
        Me.XtraTabPage4.Controls.Add(Me.Panel4)
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Size = New System.Drawing.Size(892, 32)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Controls.Add(Me.CheckBox2)
        Me.Panel4.Controls.Add(Me.IsAllSMSReportCheckBox)
        '
        'CheckBox2
        '
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox2.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox2.Text = "Semua"
        '
        'IsAllSMSReportCheckBox
        '
        Me.IsAllSMSReportCheckBox.Name = "IsAllSMSReportCheckBox"
        Me.IsAllSMSReportCheckBox.Location = New System.Drawing.Point(80, 6)
        Me.IsAllSMSReportCheckBox.Size = New System.Drawing.Size(160, 22)
        Me.IsAllSMSReportCheckBox.Text = "Semua Laporan SMS"
        '
        'VDataGridView3
        '
        Me.VDataGridView3.Name = "VDataGridView3"
        Me.VDataGridView3.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView3.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView3.AllowUserToAddRows = False
        Me.VDataGridView3.AllowUserToDeleteRows = False
        Me.VDataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihOtherModuleColumn, Me.OtherModuleNameColumn})
        '
        'PilihOtherModuleColumn
        '
        Me.PilihOtherModuleColumn.Name = "PilihOtherModuleColumn"
        Me.PilihOtherModuleColumn.HeaderText = "Pilih"
        Me.PilihOtherModuleColumn.Width = 50
        '
        'OtherModuleNameColumn
        '
        Me.OtherModuleNameColumn.Name = "OtherModuleNameColumn"
        Me.OtherModuleNameColumn.HeaderText = "Modul Lain"
        Me.OtherModuleNameColumn.Width = 200
        Me.OtherModuleNameColumn.ReadOnly = True
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage5.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage5.Text = "Pemasok"
        Me.XtraTabPage5.Controls.Add(Me.VDataGridView4)
        Me.XtraTabPage5.Controls.Add(Me.Panel5)
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Size = New System.Drawing.Size(892, 32)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.FilterSupplierMultiColumnComboBox)
        Me.Panel5.Controls.Add(Me.CheckBox3)
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(8, 6)
        Me.Label4.Size = New System.Drawing.Size(136, 13)
        Me.Label4.Text = "Filter Pemasok"
        Me.Label4.AutoSize = True
        '
        'FilterSupplierMultiColumnComboBox
        '
        Me.FilterSupplierMultiColumnComboBox.Name = "FilterSupplierMultiColumnComboBox"
        Me.FilterSupplierMultiColumnComboBox.Location = New System.Drawing.Point(152, 6)
        Me.FilterSupplierMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        '
        'CheckBox3
        '
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Location = New System.Drawing.Point(360, 6)
        Me.CheckBox3.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox3.Text = "Semua"
        '
        'VDataGridView4
        '
        Me.VDataGridView4.Name = "VDataGridView4"
        Me.VDataGridView4.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView4.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView4.AllowUserToAddRows = False
        Me.VDataGridView4.AllowUserToDeleteRows = False
        Me.VDataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihSupplierColumn, Me.SupplierIdColumn, Me.SupplierNameColumn})
        '
        'PilihSupplierColumn
        '
        Me.PilihSupplierColumn.Name = "PilihSupplierColumn"
        Me.PilihSupplierColumn.HeaderText = "Pilih"
        Me.PilihSupplierColumn.Width = 50
        '
        'SupplierIdColumn
        '
        Me.SupplierIdColumn.Name = "SupplierIdColumn"
        Me.SupplierIdColumn.HeaderText = "ID Pemasok"
        Me.SupplierIdColumn.Width = 200
        Me.SupplierIdColumn.ReadOnly = True
        '
        'SupplierNameColumn
        '
        Me.SupplierNameColumn.Name = "SupplierNameColumn"
        Me.SupplierNameColumn.HeaderText = "Nama Pemasok"
        Me.SupplierNameColumn.Width = 200
        Me.SupplierNameColumn.ReadOnly = True
        '
        'XtraTabPage6
        '
        Me.XtraTabPage6.Name = "XtraTabPage6"
        Me.XtraTabPage6.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage6.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage6.Text = "Kategori Pemasok"
        Me.XtraTabPage6.Controls.Add(Me.VDataGridView8)
        Me.XtraTabPage6.Controls.Add(Me.CheckBox7)
        '
        'CheckBox7
        '
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox7.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox7.Text = "Semua"
        Me.CheckBox7.Dock = System.Windows.Forms.DockStyle.Top
        '
        'VDataGridView8
        '
        Me.VDataGridView8.Name = "VDataGridView8"
        Me.VDataGridView8.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView8.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView8.AllowUserToAddRows = False
        Me.VDataGridView8.AllowUserToDeleteRows = False
        Me.VDataGridView8.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihSupplierTypeColumn, Me.KatagoriPemasokColumn})
        '
        'PilihSupplierTypeColumn
        '
        Me.PilihSupplierTypeColumn.Name = "PilihSupplierTypeColumn"
        Me.PilihSupplierTypeColumn.HeaderText = "Pilih"
        Me.PilihSupplierTypeColumn.Width = 50
        '
        'KatagoriPemasokColumn
        '
        Me.KatagoriPemasokColumn.Name = "KatagoriPemasokColumn"
        Me.KatagoriPemasokColumn.HeaderText = "Kategori Pemasok"
        Me.KatagoriPemasokColumn.Width = 200
        Me.KatagoriPemasokColumn.ReadOnly = True
        '
        'XtraTabPage7
        '
        Me.XtraTabPage7.Name = "XtraTabPage7"
        Me.XtraTabPage7.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage7.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage7.Text = "Pelanggan"
        Me.XtraTabPage7.Controls.Add(Me.VDataGridView5)
        Me.XtraTabPage7.Controls.Add(Me.Panel6)
        '
        'Panel6
        '
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Size = New System.Drawing.Size(892, 32)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Controls.Add(Me.FilterCustomerMultiColumnComboBox)
        Me.Panel6.Controls.Add(Me.CheckBox4)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(8, 6)
        Me.Label3.Size = New System.Drawing.Size(152, 13)
        Me.Label3.Text = "Filter Pelanggan"
        Me.Label3.AutoSize = True
        '
        'FilterCustomerMultiColumnComboBox
        '
        Me.FilterCustomerMultiColumnComboBox.Name = "FilterCustomerMultiColumnComboBox"
        Me.FilterCustomerMultiColumnComboBox.Location = New System.Drawing.Point(168, 6)
        Me.FilterCustomerMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        '
        'CheckBox4
        '
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Location = New System.Drawing.Point(376, 6)
        Me.CheckBox4.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox4.Text = "Semua"
        '
        'VDataGridView5
        '
        Me.VDataGridView5.Name = "VDataGridView5"
        Me.VDataGridView5.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView5.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView5.AllowUserToAddRows = False
        Me.VDataGridView5.AllowUserToDeleteRows = False
        Me.VDataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihCustomerColumn, Me.CustomerIdColumn, Me.CustomerNameColumn})
        '
        'PilihCustomerColumn
        '
        Me.PilihCustomerColumn.Name = "PilihCustomerColumn"
        Me.PilihCustomerColumn.HeaderText = "Pilih"
        Me.PilihCustomerColumn.Width = 50
        '
        'CustomerIdColumn
        '
        Me.CustomerIdColumn.Name = "CustomerIdColumn"
        Me.CustomerIdColumn.HeaderText = "ID Pelanggan"
        Me.CustomerIdColumn.Width = 200
        Me.CustomerIdColumn.ReadOnly = True
        '
        'CustomerNameColumn
        '
        Me.CustomerNameColumn.Name = "CustomerNameColumn"
        Me.CustomerNameColumn.HeaderText = "Nama Pelanggan"
        Me.CustomerNameColumn.Width = 200
        Me.CustomerNameColumn.ReadOnly = True
        '
        'XtraTabPage8
        '
        Me.XtraTabPage8.Name = "XtraTabPage8"
        Me.XtraTabPage8.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage8.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage8.Text = "Kategori Pelanggan"
        Me.XtraTabPage8.Controls.Add(Me.VDataGridView9)
        Me.XtraTabPage8.Controls.Add(Me.CheckBox8)
        '
        'CheckBox8
        '
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox8.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox8.Text = "Semua"
        Me.CheckBox8.Dock = System.Windows.Forms.DockStyle.Top
        '
        'VDataGridView9
        '
        Me.VDataGridView9.Name = "VDataGridView9"
        Me.VDataGridView9.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView9.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView9.AllowUserToAddRows = False
        Me.VDataGridView9.AllowUserToDeleteRows = False
        Me.VDataGridView9.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihCustomerTypeColumn, Me.KategoriPelangganColumn})
        '
        'PilihCustomerTypeColumn
        '
        Me.PilihCustomerTypeColumn.Name = "PilihCustomerTypeColumn"
        Me.PilihCustomerTypeColumn.HeaderText = "Pilih"
        Me.PilihCustomerTypeColumn.Width = 50
        '
        'KategoriPelangganColumn
        '
        Me.KategoriPelangganColumn.Name = "KategoriPelangganColumn"
        Me.KategoriPelangganColumn.HeaderText = "Kategori Pelanggan"
        Me.KategoriPelangganColumn.Width = 200
        Me.KategoriPelangganColumn.ReadOnly = True
        '
        'XtraTabPage9
        '
        Me.XtraTabPage9.Name = "XtraTabPage9"
        Me.XtraTabPage9.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage9.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage9.Text = "Produk"
        Me.XtraTabPage9.Controls.Add(Me.VDataGridView7)
        Me.XtraTabPage9.Controls.Add(Me.Panel7)
        '
        'Panel7
        '
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Size = New System.Drawing.Size(892, 32)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Controls.Add(Me.FilterProdukMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.CheckBox6)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(8, 6)
        Me.Label2.Size = New System.Drawing.Size(128, 13)
        Me.Label2.Text = "Filter Produk"
        Me.Label2.AutoSize = True
        '
        'FilterProdukMultiColumnComboBox
        '
        Me.FilterProdukMultiColumnComboBox.Name = "FilterProdukMultiColumnComboBox"
        Me.FilterProdukMultiColumnComboBox.Location = New System.Drawing.Point(144, 6)
        Me.FilterProdukMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        '
        'CheckBox6
        '
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Location = New System.Drawing.Point(352, 6)
        Me.CheckBox6.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox6.Text = "Semua"
        '
        'VDataGridView7
        '
        Me.VDataGridView7.Name = "VDataGridView7"
        Me.VDataGridView7.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView7.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView7.AllowUserToAddRows = False
        Me.VDataGridView7.AllowUserToDeleteRows = False
        Me.VDataGridView7.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihProductColumn, Me.ProductIdColumn, Me.NamaProdukColumn})
        '
        'PilihProductColumn
        '
        Me.PilihProductColumn.Name = "PilihProductColumn"
        Me.PilihProductColumn.HeaderText = "Pilih"
        Me.PilihProductColumn.Width = 50
        '
        'ProductIdColumn
        '
        Me.ProductIdColumn.Name = "ProductIdColumn"
        Me.ProductIdColumn.HeaderText = "ID Produk"
        Me.ProductIdColumn.Width = 200
        Me.ProductIdColumn.ReadOnly = True
        '
        'NamaProdukColumn
        '
        Me.NamaProdukColumn.Name = "NamaProdukColumn"
        Me.NamaProdukColumn.HeaderText = "Nama Produk"
        Me.NamaProdukColumn.Width = 200
        Me.NamaProdukColumn.ReadOnly = True
        '
        'XtraTabPage10
        '
        Me.XtraTabPage10.Name = "XtraTabPage10"
        Me.XtraTabPage10.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage10.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage10.Text = "Kategori Produk"
        Me.XtraTabPage10.Controls.Add(Me.VDataGridView6)
        Me.XtraTabPage10.Controls.Add(Me.CheckBox5)
        '
        'CheckBox5
        '
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox5.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox5.Text = "Semua"
        Me.CheckBox5.Dock = System.Windows.Forms.DockStyle.Top
        '
        'VDataGridView6
        '
        Me.VDataGridView6.Name = "VDataGridView6"
        Me.VDataGridView6.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView6.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView6.AllowUserToAddRows = False
        Me.VDataGridView6.AllowUserToDeleteRows = False
        Me.VDataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihCategoriColumn, Me.CategoryNameColumn})
        '
        'PilihCategoriColumn
        '
        Me.PilihCategoriColumn.Name = "PilihCategoriColumn"
        Me.PilihCategoriColumn.HeaderText = "Pilih"
        Me.PilihCategoriColumn.Width = 50
        '
        'CategoryNameColumn
        '
        Me.CategoryNameColumn.Name = "CategoryNameColumn"
        Me.CategoryNameColumn.HeaderText = "Kategori"
        Me.CategoryNameColumn.Width = 200
        Me.CategoryNameColumn.ReadOnly = True
        '
        'XtraTabPage11
        '
        Me.XtraTabPage11.Name = "XtraTabPage11"
        Me.XtraTabPage11.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage11.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage11.Text = "Chat"
        Me.XtraTabPage11.Controls.Add(Me.VDataGridView10)
        Me.XtraTabPage11.Controls.Add(Me.CheckBox9)
        Me.XtraTabPage11.Controls.Add(Me.IsChatAllUserCheckBox)
        '
        'CheckBox9
        '
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox9.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox9.Text = "Semua"
        Me.CheckBox9.Dock = System.Windows.Forms.DockStyle.Top
        '
        'IsChatAllUserCheckBox
        '
        Me.IsChatAllUserCheckBox.Name = "IsChatAllUserCheckBox"
        Me.IsChatAllUserCheckBox.Location = New System.Drawing.Point(80, 6)
        Me.IsChatAllUserCheckBox.Size = New System.Drawing.Size(168, 22)
        Me.IsChatAllUserCheckBox.Text = "Chat ke semua user"
        Me.IsChatAllUserCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        '
        'VDataGridView10
        '
        Me.VDataGridView10.Name = "VDataGridView10"
        Me.VDataGridView10.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView10.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView10.AllowUserToAddRows = False
        Me.VDataGridView10.AllowUserToDeleteRows = False
        Me.VDataGridView10.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihUserColumn, Me.UserNameColumn})
        '
        'PilihUserColumn
        '
        Me.PilihUserColumn.Name = "PilihUserColumn"
        Me.PilihUserColumn.HeaderText = "Pilih"
        Me.PilihUserColumn.Width = 50
        '
        'UserNameColumn
        '
        Me.UserNameColumn.Name = "UserNameColumn"
        Me.UserNameColumn.HeaderText = "User"
        Me.UserNameColumn.Width = 200
        Me.UserNameColumn.ReadOnly = True
        '
        'XtraTabPage12
        '
        Me.XtraTabPage12.Name = "XtraTabPage12"
        Me.XtraTabPage12.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage12.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage12.Text = "Akun"
        Me.XtraTabPage12.Controls.Add(Me.VDataGridView11)
        Me.XtraTabPage12.Controls.Add(Me.Panel8)
        '
        'Panel8
        '
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Size = New System.Drawing.Size(892, 32)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Controls.Add(Me.Label10)
        Me.Panel8.Controls.Add(Me.FilterAccountMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.CheckBox10)
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(8, 6)
        Me.Label10.Size = New System.Drawing.Size(112, 13)
        Me.Label10.Text = "Filter Akun"
        Me.Label10.AutoSize = True
        '
        'FilterAccountMultiColumnComboBox
        '
        Me.FilterAccountMultiColumnComboBox.Name = "FilterAccountMultiColumnComboBox"
        Me.FilterAccountMultiColumnComboBox.Location = New System.Drawing.Point(128, 6)
        Me.FilterAccountMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        '
        'CheckBox10
        '
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Location = New System.Drawing.Point(336, 6)
        Me.CheckBox10.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox10.Text = "Semua"
        '
        'VDataGridView11
        '
        Me.VDataGridView11.Name = "VDataGridView11"
        Me.VDataGridView11.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView11.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView11.AllowUserToAddRows = False
        Me.VDataGridView11.AllowUserToDeleteRows = False
        Me.VDataGridView11.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihAkunColumn, Me.IDAkunColumn, Me.NamaAkunColumn})
        '
        'PilihAkunColumn
        '
        Me.PilihAkunColumn.Name = "PilihAkunColumn"
        Me.PilihAkunColumn.HeaderText = "Pilih"
        Me.PilihAkunColumn.Width = 50
        '
        'IDAkunColumn
        '
        Me.IDAkunColumn.Name = "IDAkunColumn"
        Me.IDAkunColumn.HeaderText = "ID Akun"
        Me.IDAkunColumn.Width = 200
        Me.IDAkunColumn.ReadOnly = True
        '
        'NamaAkunColumn
        '
        Me.NamaAkunColumn.Name = "NamaAkunColumn"
        Me.NamaAkunColumn.HeaderText = "Nama Akun"
        Me.NamaAkunColumn.Width = 200
        Me.NamaAkunColumn.ReadOnly = True
        '
        'XtraTabPage13
        '
        Me.XtraTabPage13.Name = "XtraTabPage13"
        Me.XtraTabPage13.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage13.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage13.Text = "Tipe Akun"
        Me.XtraTabPage13.Controls.Add(Me.VDataGridView16)
        Me.XtraTabPage13.Controls.Add(Me.CheckBox15)
        '
        'CheckBox15
        '
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox15.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox15.Text = "Semua"
        Me.CheckBox15.Dock = System.Windows.Forms.DockStyle.Top
        '
        'VDataGridView16
        '
        Me.VDataGridView16.Name = "VDataGridView16"
        Me.VDataGridView16.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView16.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView16.AllowUserToAddRows = False
        Me.VDataGridView16.AllowUserToDeleteRows = False
        Me.VDataGridView16.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihAccountTypeCheckBoxColumn, Me.AccountTypeINDColumn, Me.AccountTypeColumn})
        '
        'PilihAccountTypeCheckBoxColumn
        '
        Me.PilihAccountTypeCheckBoxColumn.Name = "PilihAccountTypeCheckBoxColumn"
        Me.PilihAccountTypeCheckBoxColumn.HeaderText = "Pilih"
        Me.PilihAccountTypeCheckBoxColumn.Width = 50
        '
        'AccountTypeINDColumn
        '
        Me.AccountTypeINDColumn.Name = "AccountTypeINDColumn"
        Me.AccountTypeINDColumn.HeaderText = "Tipe Akun"
        Me.AccountTypeINDColumn.Width = 200
        Me.AccountTypeINDColumn.ReadOnly = True
        '
        'AccountTypeColumn
        '
        Me.AccountTypeColumn.Name = "AccountTypeColumn"
        Me.AccountTypeColumn.HeaderText = "Account Type"
        Me.AccountTypeColumn.Width = 200
        Me.AccountTypeColumn.ReadOnly = True
        '
        'XtraTabPage14
        '
        Me.XtraTabPage14.Name = "XtraTabPage14"
        Me.XtraTabPage14.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage14.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage14.Text = "Verifikasi Akun"
        Me.XtraTabPage14.Controls.Add(Me.VDataGridView12)
        Me.XtraTabPage14.Controls.Add(Me.CheckBox11)
        '
        'CheckBox11
        '
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox11.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox11.Text = "Semua"
        Me.CheckBox11.Dock = System.Windows.Forms.DockStyle.Top
        '
        'VDataGridView12
        '
        Me.VDataGridView12.Name = "VDataGridView12"
        Me.VDataGridView12.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView12.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView12.AllowUserToAddRows = False
        Me.VDataGridView12.AllowUserToDeleteRows = False
        Me.VDataGridView12.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihAkunVerifikasiColumn, Me.IDAkunVerifikasiColumn, Me.NamaAkunVerifikasiColumn, Me.AmountColumn})
        '
        'PilihAkunVerifikasiColumn
        '
        Me.PilihAkunVerifikasiColumn.Name = "PilihAkunVerifikasiColumn"
        Me.PilihAkunVerifikasiColumn.HeaderText = "Pilih"
        Me.PilihAkunVerifikasiColumn.Width = 50
        '
        'IDAkunVerifikasiColumn
        '
        Me.IDAkunVerifikasiColumn.Name = "IDAkunVerifikasiColumn"
        Me.IDAkunVerifikasiColumn.HeaderText = "ID Akun"
        Me.IDAkunVerifikasiColumn.Width = 200
        Me.IDAkunVerifikasiColumn.ReadOnly = True
        '
        'NamaAkunVerifikasiColumn
        '
        Me.NamaAkunVerifikasiColumn.Name = "NamaAkunVerifikasiColumn"
        Me.NamaAkunVerifikasiColumn.HeaderText = "Nama Akun"
        Me.NamaAkunVerifikasiColumn.Width = 200
        Me.NamaAkunVerifikasiColumn.ReadOnly = True
        '
        'AmountColumn
        '
        Me.AmountColumn.Name = "AmountColumn"
        Me.AmountColumn.HeaderText = "Jumlah"
        Me.AmountColumn.Width = 200
        '
        'XtraTabPage15
        '
        Me.XtraTabPage15.Name = "XtraTabPage15"
        Me.XtraTabPage15.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage15.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage15.Text = "Autorisasi Akun"
        Me.XtraTabPage15.Controls.Add(Me.VDataGridView13)
        Me.XtraTabPage15.Controls.Add(Me.CheckBox12)
        '
        'CheckBox12
        '
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox12.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox12.Text = "Semua"
        Me.CheckBox12.Dock = System.Windows.Forms.DockStyle.Top
        '
        'VDataGridView13
        '
        Me.VDataGridView13.Name = "VDataGridView13"
        Me.VDataGridView13.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView13.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView13.AllowUserToAddRows = False
        Me.VDataGridView13.AllowUserToDeleteRows = False
        Me.VDataGridView13.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihAkunAutorisasiColumn, Me.IDAkunAutorisasiColumn, Me.NamaAkunAutorisasiColumn, Me.MinAmountColumn, Me.MaxAmountColumn})
        '
        'PilihAkunAutorisasiColumn
        '
        Me.PilihAkunAutorisasiColumn.Name = "PilihAkunAutorisasiColumn"
        Me.PilihAkunAutorisasiColumn.HeaderText = "Pilih"
        Me.PilihAkunAutorisasiColumn.Width = 50
        '
        'IDAkunAutorisasiColumn
        '
        Me.IDAkunAutorisasiColumn.Name = "IDAkunAutorisasiColumn"
        Me.IDAkunAutorisasiColumn.HeaderText = "ID Akun"
        Me.IDAkunAutorisasiColumn.Width = 200
        Me.IDAkunAutorisasiColumn.ReadOnly = True
        '
        'NamaAkunAutorisasiColumn
        '
        Me.NamaAkunAutorisasiColumn.Name = "NamaAkunAutorisasiColumn"
        Me.NamaAkunAutorisasiColumn.HeaderText = "Nama Akun"
        Me.NamaAkunAutorisasiColumn.Width = 200
        Me.NamaAkunAutorisasiColumn.ReadOnly = True
        '
        'MinAmountColumn
        '
        Me.MinAmountColumn.Name = "MinAmountColumn"
        Me.MinAmountColumn.HeaderText = "Minimal"
        Me.MinAmountColumn.Width = 200
        '
        'MaxAmountColumn
        '
        Me.MaxAmountColumn.Name = "MaxAmountColumn"
        Me.MaxAmountColumn.HeaderText = "Maksimal"
        Me.MaxAmountColumn.Width = 200
        '
        'XtraTabPage16
        '
        Me.XtraTabPage16.Name = "XtraTabPage16"
        Me.XtraTabPage16.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage16.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage16.Text = "Dapur"
        Me.XtraTabPage16.Controls.Add(Me.VDataGridView15)
        Me.XtraTabPage16.Controls.Add(Me.CheckBox14)
        '
        'CheckBox14
        '
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox14.Size = New System.Drawing.Size(64, 22)
        Me.CheckBox14.Text = "Semua"
        Me.CheckBox14.Dock = System.Windows.Forms.DockStyle.Top
        '
        'VDataGridView15
        '
        Me.VDataGridView15.Name = "VDataGridView15"
        Me.VDataGridView15.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView15.Size = New System.Drawing.Size(892, 500)
        Me.VDataGridView15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView15.AllowUserToAddRows = False
        Me.VDataGridView15.AllowUserToDeleteRows = False
        Me.VDataGridView15.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KicthenCheckBoxColumn, Me.KichenCategoryColumn})
        '
        'KicthenCheckBoxColumn
        '
        Me.KicthenCheckBoxColumn.Name = "KicthenCheckBoxColumn"
        Me.KicthenCheckBoxColumn.HeaderText = "Pilih"
        Me.KicthenCheckBoxColumn.Width = 50
        '
        'KichenCategoryColumn
        '
        Me.KichenCategoryColumn.Name = "KichenCategoryColumn"
        Me.KichenCategoryColumn.HeaderText = "Kategori"
        Me.KichenCategoryColumn.Width = 200
        Me.KichenCategoryColumn.ReadOnly = True
        '
        'RoleReminderXtraTabPage
        '
        Me.RoleReminderXtraTabPage.Name = "RoleReminderXtraTabPage"
        Me.RoleReminderXtraTabPage.Location = New System.Drawing.Point(4, 22)
        Me.RoleReminderXtraTabPage.Size = New System.Drawing.Size(892, 534)
        Me.RoleReminderXtraTabPage.Text = "Pengingat"
        Me.RoleReminderXtraTabPage.Controls.Add(Me.ReminderTypeVDataGridView)
        Me.RoleReminderXtraTabPage.Controls.Add(Me.ReminderTypeAllCheckBox)
        '
        'ReminderTypeAllCheckBox
        '
        Me.ReminderTypeAllCheckBox.Name = "ReminderTypeAllCheckBox"
        Me.ReminderTypeAllCheckBox.Location = New System.Drawing.Point(8, 6)
        Me.ReminderTypeAllCheckBox.Size = New System.Drawing.Size(64, 22)
        Me.ReminderTypeAllCheckBox.Text = "Semua"
        Me.ReminderTypeAllCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        '
        'ReminderTypeVDataGridView
        '
        Me.ReminderTypeVDataGridView.Name = "ReminderTypeVDataGridView"
        Me.ReminderTypeVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.ReminderTypeVDataGridView.Size = New System.Drawing.Size(892, 500)
        Me.ReminderTypeVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReminderTypeVDataGridView.AllowUserToAddRows = False
        Me.ReminderTypeVDataGridView.AllowUserToDeleteRows = False
        Me.ReminderTypeVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ReminderTypeNoColumn, Me.ReminderTypeNameColumn})
        '
        'ReminderTypeNoColumn
        '
        Me.ReminderTypeNoColumn.Name = "ReminderTypeNoColumn"
        Me.ReminderTypeNoColumn.HeaderText = "Pilih"
        Me.ReminderTypeNoColumn.Width = 50
        '
        'ReminderTypeNameColumn
        '
        Me.ReminderTypeNameColumn.Name = "ReminderTypeNameColumn"
        Me.ReminderTypeNameColumn.HeaderText = "Pengingat"
        Me.ReminderTypeNameColumn.Width = 200
        Me.ReminderTypeNameColumn.ReadOnly = True
        '
        'XtraTabPage18
        '
        Me.XtraTabPage18.Name = "XtraTabPage18"
        Me.XtraTabPage18.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage18.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage18.Text = "Advance Report"
        Me.XtraTabPage18.Controls.Add(Me.AdvanceReportVDataGridView)
        Me.XtraTabPage18.Controls.Add(Me.AdvanceReportAllCheckBox)
        Me.XtraTabPage18.Controls.Add(Me.ShowAllAdvanceReportCheckBox)
        '
        'AdvanceReportAllCheckBox
        '
        Me.AdvanceReportAllCheckBox.Name = "AdvanceReportAllCheckBox"
        Me.AdvanceReportAllCheckBox.Location = New System.Drawing.Point(8, 6)
        Me.AdvanceReportAllCheckBox.Size = New System.Drawing.Size(64, 22)
        Me.AdvanceReportAllCheckBox.Text = "Semua"
        Me.AdvanceReportAllCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        '
        'ShowAllAdvanceReportCheckBox
        '
        Me.ShowAllAdvanceReportCheckBox.Name = "ShowAllAdvanceReportCheckBox"
        Me.ShowAllAdvanceReportCheckBox.Location = New System.Drawing.Point(80, 6)
        Me.ShowAllAdvanceReportCheckBox.Size = New System.Drawing.Size(264, 22)
        Me.ShowAllAdvanceReportCheckBox.Text = "Tampilkan semua advance report"
        Me.ShowAllAdvanceReportCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        '
        'AdvanceReportVDataGridView
        '
        Me.AdvanceReportVDataGridView.Name = "AdvanceReportVDataGridView"
        Me.AdvanceReportVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.AdvanceReportVDataGridView.Size = New System.Drawing.Size(892, 500)
        Me.AdvanceReportVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvanceReportVDataGridView.AllowUserToAddRows = False
        Me.AdvanceReportVDataGridView.AllowUserToDeleteRows = False
        Me.AdvanceReportVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AdvanceReportNoColumn, Me.AdvanceReportNameColumn})
        '
        'AdvanceReportNoColumn
        '
        Me.AdvanceReportNoColumn.Name = "AdvanceReportNoColumn"
        Me.AdvanceReportNoColumn.HeaderText = "Pilih"
        Me.AdvanceReportNoColumn.Width = 50
        '
        'AdvanceReportNameColumn
        '
        Me.AdvanceReportNameColumn.Name = "AdvanceReportNameColumn"
        Me.AdvanceReportNameColumn.HeaderText = "Laporan"
        Me.AdvanceReportNameColumn.Width = 200
        Me.AdvanceReportNameColumn.ReadOnly = True
        '
        'BranchXtraTabPage
        '
        Me.BranchXtraTabPage.Name = "BranchXtraTabPage"
        Me.BranchXtraTabPage.Location = New System.Drawing.Point(4, 22)
        Me.BranchXtraTabPage.Size = New System.Drawing.Size(892, 534)
        Me.BranchXtraTabPage.Text = "Cabang"
        Me.BranchXtraTabPage.Controls.Add(Me.BranchVDataGridView)
        Me.BranchXtraTabPage.Controls.Add(Me.CheckAllBranchCheckBox)
        '
        'CheckAllBranchCheckBox
        '
        Me.CheckAllBranchCheckBox.Name = "CheckAllBranchCheckBox"
        Me.CheckAllBranchCheckBox.Location = New System.Drawing.Point(8, 6)
        Me.CheckAllBranchCheckBox.Size = New System.Drawing.Size(64, 22)
        Me.CheckAllBranchCheckBox.Text = "Semua"
        Me.CheckAllBranchCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        '
        'BranchVDataGridView
        '
        Me.BranchVDataGridView.Name = "BranchVDataGridView"
        Me.BranchVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.BranchVDataGridView.Size = New System.Drawing.Size(892, 500)
        Me.BranchVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BranchVDataGridView.AllowUserToAddRows = False
        Me.BranchVDataGridView.AllowUserToDeleteRows = False
        Me.BranchVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihBranchDataGridViewCheckBoxColumn, Me.BranchNameDataGridViewTextBoxColumn})
        '
        'PilihBranchDataGridViewCheckBoxColumn
        '
        Me.PilihBranchDataGridViewCheckBoxColumn.Name = "PilihBranchDataGridViewCheckBoxColumn"
        Me.PilihBranchDataGridViewCheckBoxColumn.HeaderText = "Pilih"
        Me.PilihBranchDataGridViewCheckBoxColumn.Width = 50
        '
        'BranchNameDataGridViewTextBoxColumn
        '
        Me.BranchNameDataGridViewTextBoxColumn.Name = "BranchNameDataGridViewTextBoxColumn"
        Me.BranchNameDataGridViewTextBoxColumn.HeaderText = "Cabang"
        Me.BranchNameDataGridViewTextBoxColumn.Width = 200
        Me.BranchNameDataGridViewTextBoxColumn.ReadOnly = True
        '
        'AllowedRoleXtraTabPage
        '
        Me.AllowedRoleXtraTabPage.Name = "AllowedRoleXtraTabPage"
        Me.AllowedRoleXtraTabPage.Location = New System.Drawing.Point(4, 22)
        Me.AllowedRoleXtraTabPage.Size = New System.Drawing.Size(892, 534)
        Me.AllowedRoleXtraTabPage.Text = "Role Diizinkan"
        Me.AllowedRoleXtraTabPage.Controls.Add(Me.AllowedRoleVDataGridView)
        Me.AllowedRoleXtraTabPage.Controls.Add(Me.AllowedRoleCheckBox)
        Me.AllowedRoleXtraTabPage.Controls.Add(Me.AllRoleCheckBox)
        '
        'AllowedRoleCheckBox
        '
        Me.AllowedRoleCheckBox.Name = "AllowedRoleCheckBox"
        Me.AllowedRoleCheckBox.Location = New System.Drawing.Point(8, 6)
        Me.AllowedRoleCheckBox.Size = New System.Drawing.Size(64, 22)
        Me.AllowedRoleCheckBox.Text = "Semua"
        Me.AllowedRoleCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        '
        'AllRoleCheckBox
        '
        Me.AllRoleCheckBox.Name = "AllRoleCheckBox"
        Me.AllRoleCheckBox.Location = New System.Drawing.Point(80, 6)
        Me.AllRoleCheckBox.Size = New System.Drawing.Size(104, 22)
        Me.AllRoleCheckBox.Text = "Semua role"
        Me.AllRoleCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        '
        'AllowedRoleVDataGridView
        '
        Me.AllowedRoleVDataGridView.Name = "AllowedRoleVDataGridView"
        Me.AllowedRoleVDataGridView.Location = New System.Drawing.Point(0, 0)
        Me.AllowedRoleVDataGridView.Size = New System.Drawing.Size(892, 500)
        Me.AllowedRoleVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AllowedRoleVDataGridView.AllowUserToAddRows = False
        Me.AllowedRoleVDataGridView.AllowUserToDeleteRows = False
        Me.AllowedRoleVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AllowedRoleCheckBoxColumn, Me.AllowedRoleNameColumn})
        '
        'AllowedRoleCheckBoxColumn
        '
        Me.AllowedRoleCheckBoxColumn.Name = "AllowedRoleCheckBoxColumn"
        Me.AllowedRoleCheckBoxColumn.HeaderText = "Pilih"
        Me.AllowedRoleCheckBoxColumn.Width = 50
        '
        'AllowedRoleNameColumn
        '
        Me.AllowedRoleNameColumn.Name = "AllowedRoleNameColumn"
        Me.AllowedRoleNameColumn.HeaderText = "Role"
        Me.AllowedRoleNameColumn.Width = 200
        Me.AllowedRoleNameColumn.ReadOnly = True
        '
        'XtraTabPage17
        '
        Me.XtraTabPage17.Name = "XtraTabPage17"
        Me.XtraTabPage17.Location = New System.Drawing.Point(4, 22)
        Me.XtraTabPage17.Size = New System.Drawing.Size(892, 534)
        Me.XtraTabPage17.Text = "Lain-lain"
        Me.XtraTabPage17.Controls.Add(Me.Panel9)
        '
        'Panel9
        '
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Size = New System.Drawing.Size(892, 534)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.AutoScroll = True
        Me.Panel9.Controls.Add(Me.Label6)
        Me.Panel9.Controls.Add(Me.Label7)
        Me.Panel9.Controls.Add(Me.Label11)
        Me.Panel9.Controls.Add(Me.Label13)
        Me.Panel9.Controls.Add(Me.Label8)
        Me.Panel9.Controls.Add(Me.Label9)
        Me.Panel9.Controls.Add(Me.WarehouseDefaultMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.AreaMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.FilterSalesMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.FilterJvMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.OverPlafonTypeMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.MaximalAutorisasiPlafonMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.Label12)
        Me.Panel9.Controls.Add(Me.Label14)
        Me.Panel9.Controls.Add(Me.Label15)
        Me.Panel9.Controls.Add(Me.Label16)
        Me.Panel9.Controls.Add(Me.Label17)
        Me.Panel9.Controls.Add(Me.Label18)
        Me.Panel9.Controls.Add(Me.Label19)
        Me.Panel9.Controls.Add(Me.Label20)
        Me.Panel9.Controls.Add(Me.Label21)
        Me.Panel9.Controls.Add(Me.Label22)
        Me.Panel9.Controls.Add(Me.Label23)
        Me.Panel9.Controls.Add(Me.Label24)
        Me.Panel9.Controls.Add(Me.Label25)
        Me.Panel9.Controls.Add(Me.Label26)
        Me.Panel9.Controls.Add(Me.Label27)
        Me.Panel9.Controls.Add(Me.Label29)
        Me.Panel9.Controls.Add(Me.Label30)
        Me.Panel9.Controls.Add(Me.Label31)
        Me.Panel9.Controls.Add(Me.Label32)
        Me.Panel9.Controls.Add(Me.Label33)
        Me.Panel9.Controls.Add(Me.Label34)
        Me.Panel9.Controls.Add(Me.AuthorityPOMinMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthorityPOMaxMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthorityPurchaseMinMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthorityPurchaseMaxMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthorityPurchaseReturnMinMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthorityPurchaseReturnMaxMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthoritySalesQuotationMinMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthoritySalesQuotationMaxMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthoritySalesOrderMinMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthoritySalesOrderMaxMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthoritySalesMinMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthoritySalesMaxMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthoritySalesReturnMinMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AuthoritySalesReturnMaxMultiTypeTextBox)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(12, 13)
        Me.Label6.Size = New System.Drawing.Size(180, 13)
        Me.Label6.Text = "Gudang Default"
        Me.Label6.AutoSize = True
        '
        'WarehouseDefaultMultiColumnComboBox
        '
        Me.WarehouseDefaultMultiColumnComboBox.Name = "WarehouseDefaultMultiColumnComboBox"
        Me.WarehouseDefaultMultiColumnComboBox.Location = New System.Drawing.Point(200, 10)
        Me.WarehouseDefaultMultiColumnComboBox.Size = New System.Drawing.Size(250, 20)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(12, 41)
        Me.Label7.Size = New System.Drawing.Size(180, 13)
        Me.Label7.Text = "Area Default"
        Me.Label7.AutoSize = True
        '
        'AreaMultiColumnComboBox
        '
        Me.AreaMultiColumnComboBox.Name = "AreaMultiColumnComboBox"
        Me.AreaMultiColumnComboBox.Location = New System.Drawing.Point(200, 38)
        Me.AreaMultiColumnComboBox.Size = New System.Drawing.Size(250, 20)
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(12, 69)
        Me.Label11.Size = New System.Drawing.Size(180, 13)
        Me.Label11.Text = "Filter Penjualan"
        Me.Label11.AutoSize = True
        '
        'FilterSalesMultiColumnComboBox
        '
        Me.FilterSalesMultiColumnComboBox.Name = "FilterSalesMultiColumnComboBox"
        Me.FilterSalesMultiColumnComboBox.Location = New System.Drawing.Point(200, 66)
        Me.FilterSalesMultiColumnComboBox.Size = New System.Drawing.Size(250, 20)
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(12, 97)
        Me.Label13.Size = New System.Drawing.Size(180, 13)
        Me.Label13.Text = "Filter Jurnal"
        Me.Label13.AutoSize = True
        '
        'FilterJvMultiColumnComboBox
        '
        Me.FilterJvMultiColumnComboBox.Name = "FilterJvMultiColumnComboBox"
        Me.FilterJvMultiColumnComboBox.Location = New System.Drawing.Point(200, 94)
        Me.FilterJvMultiColumnComboBox.Size = New System.Drawing.Size(250, 20)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(12, 125)
        Me.Label8.Size = New System.Drawing.Size(180, 13)
        Me.Label8.Text = "Tipe Over Plafon"
        Me.Label8.AutoSize = True
        '
        'OverPlafonTypeMultiColumnComboBox
        '
        Me.OverPlafonTypeMultiColumnComboBox.Name = "OverPlafonTypeMultiColumnComboBox"
        Me.OverPlafonTypeMultiColumnComboBox.Location = New System.Drawing.Point(200, 122)
        Me.OverPlafonTypeMultiColumnComboBox.Size = New System.Drawing.Size(250, 20)
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(12, 153)
        Me.Label9.Size = New System.Drawing.Size(180, 13)
        Me.Label9.Text = "Maksimal Autorisasi Plafon"
        Me.Label9.AutoSize = True
        '
        'MaximalAutorisasiPlafonMultiTypeTextBox
        '
        Me.MaximalAutorisasiPlafonMultiTypeTextBox.Name = "MaximalAutorisasiPlafonMultiTypeTextBox"
        Me.MaximalAutorisasiPlafonMultiTypeTextBox.Location = New System.Drawing.Point(200, 150)
        Me.MaximalAutorisasiPlafonMultiTypeTextBox.Size = New System.Drawing.Size(250, 20)
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(12, 181)
        Me.Label12.Size = New System.Drawing.Size(180, 13)
        Me.Label12.Text = "PO"
        Me.Label12.AutoSize = True
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(200, 181)
        Me.Label14.Size = New System.Drawing.Size(40, 13)
        Me.Label14.Text = "Min"
        Me.Label14.AutoSize = True
        '
        'AuthorityPOMinMultiTypeTextBox
        '
        Me.AuthorityPOMinMultiTypeTextBox.Name = "AuthorityPOMinMultiTypeTextBox"
        Me.AuthorityPOMinMultiTypeTextBox.Location = New System.Drawing.Point(245, 178)
        Me.AuthorityPOMinMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label15
        '
        Me.Label15.Name = "Label15"
        Me.Label15.Location = New System.Drawing.Point(410, 181)
        Me.Label15.Size = New System.Drawing.Size(40, 13)
        Me.Label15.Text = "Max"
        Me.Label15.AutoSize = True
        '
        'AuthorityPOMaxMultiTypeTextBox
        '
        Me.AuthorityPOMaxMultiTypeTextBox.Name = "AuthorityPOMaxMultiTypeTextBox"
        Me.AuthorityPOMaxMultiTypeTextBox.Location = New System.Drawing.Point(455, 178)
        Me.AuthorityPOMaxMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label16
        '
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(12, 209)
        Me.Label16.Size = New System.Drawing.Size(180, 13)
        Me.Label16.Text = "Pembelian"
        Me.Label16.AutoSize = True
        '
        'Label17
        '
        Me.Label17.Name = "Label17"
        Me.Label17.Location = New System.Drawing.Point(200, 209)
        Me.Label17.Size = New System.Drawing.Size(40, 13)
        Me.Label17.Text = "Min"
        Me.Label17.AutoSize = True
        '
        'AuthorityPurchaseMinMultiTypeTextBox
        '
        Me.AuthorityPurchaseMinMultiTypeTextBox.Name = "AuthorityPurchaseMinMultiTypeTextBox"
        Me.AuthorityPurchaseMinMultiTypeTextBox.Location = New System.Drawing.Point(245, 206)
        Me.AuthorityPurchaseMinMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label18
        '
        Me.Label18.Name = "Label18"
        Me.Label18.Location = New System.Drawing.Point(410, 209)
        Me.Label18.Size = New System.Drawing.Size(40, 13)
        Me.Label18.Text = "Max"
        Me.Label18.AutoSize = True
        '
        'AuthorityPurchaseMaxMultiTypeTextBox
        '
        Me.AuthorityPurchaseMaxMultiTypeTextBox.Name = "AuthorityPurchaseMaxMultiTypeTextBox"
        Me.AuthorityPurchaseMaxMultiTypeTextBox.Location = New System.Drawing.Point(455, 206)
        Me.AuthorityPurchaseMaxMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label19
        '
        Me.Label19.Name = "Label19"
        Me.Label19.Location = New System.Drawing.Point(12, 237)
        Me.Label19.Size = New System.Drawing.Size(180, 13)
        Me.Label19.Text = "Retur Pembelian"
        Me.Label19.AutoSize = True
        '
        'Label20
        '
        Me.Label20.Name = "Label20"
        Me.Label20.Location = New System.Drawing.Point(200, 237)
        Me.Label20.Size = New System.Drawing.Size(40, 13)
        Me.Label20.Text = "Min"
        Me.Label20.AutoSize = True
        '
        'AuthorityPurchaseReturnMinMultiTypeTextBox
        '
        Me.AuthorityPurchaseReturnMinMultiTypeTextBox.Name = "AuthorityPurchaseReturnMinMultiTypeTextBox"
        Me.AuthorityPurchaseReturnMinMultiTypeTextBox.Location = New System.Drawing.Point(245, 234)
        Me.AuthorityPurchaseReturnMinMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label21
        '
        Me.Label21.Name = "Label21"
        Me.Label21.Location = New System.Drawing.Point(410, 237)
        Me.Label21.Size = New System.Drawing.Size(40, 13)
        Me.Label21.Text = "Max"
        Me.Label21.AutoSize = True
        '
        'AuthorityPurchaseReturnMaxMultiTypeTextBox
        '
        Me.AuthorityPurchaseReturnMaxMultiTypeTextBox.Name = "AuthorityPurchaseReturnMaxMultiTypeTextBox"
        Me.AuthorityPurchaseReturnMaxMultiTypeTextBox.Location = New System.Drawing.Point(455, 234)
        Me.AuthorityPurchaseReturnMaxMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label22
        '
        Me.Label22.Name = "Label22"
        Me.Label22.Location = New System.Drawing.Point(12, 265)
        Me.Label22.Size = New System.Drawing.Size(180, 13)
        Me.Label22.Text = "Penawaran Penjualan"
        Me.Label22.AutoSize = True
        '
        'Label23
        '
        Me.Label23.Name = "Label23"
        Me.Label23.Location = New System.Drawing.Point(200, 265)
        Me.Label23.Size = New System.Drawing.Size(40, 13)
        Me.Label23.Text = "Min"
        Me.Label23.AutoSize = True
        '
        'AuthoritySalesQuotationMinMultiTypeTextBox
        '
        Me.AuthoritySalesQuotationMinMultiTypeTextBox.Name = "AuthoritySalesQuotationMinMultiTypeTextBox"
        Me.AuthoritySalesQuotationMinMultiTypeTextBox.Location = New System.Drawing.Point(245, 262)
        Me.AuthoritySalesQuotationMinMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label24
        '
        Me.Label24.Name = "Label24"
        Me.Label24.Location = New System.Drawing.Point(410, 265)
        Me.Label24.Size = New System.Drawing.Size(40, 13)
        Me.Label24.Text = "Max"
        Me.Label24.AutoSize = True
        '
        'AuthoritySalesQuotationMaxMultiTypeTextBox
        '
        Me.AuthoritySalesQuotationMaxMultiTypeTextBox.Name = "AuthoritySalesQuotationMaxMultiTypeTextBox"
        Me.AuthoritySalesQuotationMaxMultiTypeTextBox.Location = New System.Drawing.Point(455, 262)
        Me.AuthoritySalesQuotationMaxMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label25
        '
        Me.Label25.Name = "Label25"
        Me.Label25.Location = New System.Drawing.Point(12, 293)
        Me.Label25.Size = New System.Drawing.Size(180, 13)
        Me.Label25.Text = "Pesanan Penjualan"
        Me.Label25.AutoSize = True
        '
        'Label26
        '
        Me.Label26.Name = "Label26"
        Me.Label26.Location = New System.Drawing.Point(200, 293)
        Me.Label26.Size = New System.Drawing.Size(40, 13)
        Me.Label26.Text = "Min"
        Me.Label26.AutoSize = True
        '
        'AuthoritySalesOrderMinMultiTypeTextBox
        '
        Me.AuthoritySalesOrderMinMultiTypeTextBox.Name = "AuthoritySalesOrderMinMultiTypeTextBox"
        Me.AuthoritySalesOrderMinMultiTypeTextBox.Location = New System.Drawing.Point(245, 290)
        Me.AuthoritySalesOrderMinMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label27
        '
        Me.Label27.Name = "Label27"
        Me.Label27.Location = New System.Drawing.Point(410, 293)
        Me.Label27.Size = New System.Drawing.Size(40, 13)
        Me.Label27.Text = "Max"
        Me.Label27.AutoSize = True
        '
        'AuthoritySalesOrderMaxMultiTypeTextBox
        '
        Me.AuthoritySalesOrderMaxMultiTypeTextBox.Name = "AuthoritySalesOrderMaxMultiTypeTextBox"
        Me.AuthoritySalesOrderMaxMultiTypeTextBox.Location = New System.Drawing.Point(455, 290)
        Me.AuthoritySalesOrderMaxMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label29
        '
        Me.Label29.Name = "Label29"
        Me.Label29.Location = New System.Drawing.Point(12, 321)
        Me.Label29.Size = New System.Drawing.Size(180, 13)
        Me.Label29.Text = "Penjualan"
        Me.Label29.AutoSize = True
        '
        'Label30
        '
        Me.Label30.Name = "Label30"
        Me.Label30.Location = New System.Drawing.Point(200, 321)
        Me.Label30.Size = New System.Drawing.Size(40, 13)
        Me.Label30.Text = "Min"
        Me.Label30.AutoSize = True
        '
        'AuthoritySalesMinMultiTypeTextBox
        '
        Me.AuthoritySalesMinMultiTypeTextBox.Name = "AuthoritySalesMinMultiTypeTextBox"
        Me.AuthoritySalesMinMultiTypeTextBox.Location = New System.Drawing.Point(245, 318)
        Me.AuthoritySalesMinMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label31
        '
        Me.Label31.Name = "Label31"
        Me.Label31.Location = New System.Drawing.Point(410, 321)
        Me.Label31.Size = New System.Drawing.Size(40, 13)
        Me.Label31.Text = "Max"
        Me.Label31.AutoSize = True
        '
        'AuthoritySalesMaxMultiTypeTextBox
        '
        Me.AuthoritySalesMaxMultiTypeTextBox.Name = "AuthoritySalesMaxMultiTypeTextBox"
        Me.AuthoritySalesMaxMultiTypeTextBox.Location = New System.Drawing.Point(455, 318)
        Me.AuthoritySalesMaxMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label32
        '
        Me.Label32.Name = "Label32"
        Me.Label32.Location = New System.Drawing.Point(12, 349)
        Me.Label32.Size = New System.Drawing.Size(180, 13)
        Me.Label32.Text = "Retur Penjualan"
        Me.Label32.AutoSize = True
        '
        'Label33
        '
        Me.Label33.Name = "Label33"
        Me.Label33.Location = New System.Drawing.Point(200, 349)
        Me.Label33.Size = New System.Drawing.Size(40, 13)
        Me.Label33.Text = "Min"
        Me.Label33.AutoSize = True
        '
        'AuthoritySalesReturnMinMultiTypeTextBox
        '
        Me.AuthoritySalesReturnMinMultiTypeTextBox.Name = "AuthoritySalesReturnMinMultiTypeTextBox"
        Me.AuthoritySalesReturnMinMultiTypeTextBox.Location = New System.Drawing.Point(245, 346)
        Me.AuthoritySalesReturnMinMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'Label34
        '
        Me.Label34.Name = "Label34"
        Me.Label34.Location = New System.Drawing.Point(410, 349)
        Me.Label34.Size = New System.Drawing.Size(40, 13)
        Me.Label34.Text = "Max"
        Me.Label34.AutoSize = True
        '
        'AuthoritySalesReturnMaxMultiTypeTextBox
        '
        Me.AuthoritySalesReturnMaxMultiTypeTextBox.Name = "AuthoritySalesReturnMaxMultiTypeTextBox"
        Me.AuthoritySalesReturnMaxMultiTypeTextBox.Location = New System.Drawing.Point(455, 346)
        Me.AuthoritySalesReturnMaxMultiTypeTextBox.Size = New System.Drawing.Size(150, 20)
        '
        'RoleForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 650)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Name = "RoleForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Role"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDataGridView15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReminderTypeVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdvanceReportVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BranchVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AllowedRoleVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub


End Class
