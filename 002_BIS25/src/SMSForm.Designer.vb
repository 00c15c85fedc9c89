Partial Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMSForm))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.KirimButton = New System.Windows.Forms.Button()
        Me.KeluarButton = New System.Windows.Forms.Button()
        Me.PesanTextBox = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SendToTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KontakCheckAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.GroupCheckBox = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.KontakRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupRadioButton = New System.Windows.Forms.RadioButton()
        Me.NoTeleponRadioButton = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ProspectivePelangganToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.NamaPelangganToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NamaPerusahaanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlamatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TglLahirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeleponToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WilayahToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeteranganToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Customer1ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.NoPelangganToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NamaPelangganCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReferralCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipePelangganCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NamaPerusahaanCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlamatCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TglLahirCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeleponCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HPCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaxCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmailCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NPWPCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NPPKPCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaldoHutangCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoMemberCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotalPoinCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeteranganCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Customer2ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TermsCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MataUangCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimitHutangCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LewatHariJatuhTempoCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunDpCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ARAccounCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunDiscPenjualanCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunDiscPembayaranCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunReturJualCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunSelisihKursCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunDendaCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunDiscDendaCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LevelHargaCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PajakCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiskonCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WilayahCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Supplier1ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.NoSupplierSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NamaSupplierSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipeSupplierSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NamaPerusahaanSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlamatSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TglLahirSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeleponSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HPSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaxSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TKPSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaldoHutangSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Supplier2ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.KeteranganSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MataUangSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimitHutangSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LewatHariJatuhTempoSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PajakSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunDpSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunApSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunDiscPembayaranSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunReturBeliSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunSelisihKursSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParameterLainToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CollectorToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CollectorNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectorIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectorAddressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectorBirthDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectorPhoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectorFaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TechnicianToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TechnicianNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TechnicianIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TechnicianTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TechnicianAddressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TechnicianBirthDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SalesmanIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanParentSalesmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanTeamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanAddressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanBirthDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvoiceParameterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NamaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TglExpiredToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemarksToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoPenjualanToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TanggalPenjualanToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrandTotalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MustPayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenjualanHarianToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.PeriodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenjualanHarianGrandTotalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 166)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Pesan"
        '
        'KirimButton
        '
        Me.KirimButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KirimButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KirimButton.Location = New System.Drawing.Point(288, 374)
        Me.KirimButton.Name = "KirimButton"
        Me.KirimButton.Size = New System.Drawing.Size(88, 24)
        Me.KirimButton.TabIndex = 9
        Me.KirimButton.Text = "&Kirim"
        Me.KirimButton.UseVisualStyleBackColor = True
        '
        'KeluarButton
        '
        Me.KeluarButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeluarButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeluarButton.Location = New System.Drawing.Point(382, 374)
        Me.KeluarButton.Name = "KeluarButton"
        Me.KeluarButton.Size = New System.Drawing.Size(87, 24)
        Me.KeluarButton.TabIndex = 10
        Me.KeluarButton.Text = "&Batal"
        Me.KeluarButton.UseVisualStyleBackColor = True
        '
        'PesanTextBox
        '
        Me.PesanTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PesanTextBox.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PesanTextBox.Location = New System.Drawing.Point(103, 166)
        Me.PesanTextBox.Multiline = True
        Me.PesanTextBox.Name = "PesanTextBox"
        Me.PesanTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.PesanTextBox.Size = New System.Drawing.Size(246, 202)
        Me.PesanTextBox.TabIndex = 8
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TemplatesToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(162, 26)
        '
        'TemplatesToolStripMenuItem
        '
        Me.TemplatesToolStripMenuItem.Name = "TemplatesToolStripMenuItem"
        Me.TemplatesToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.TemplatesToolStripMenuItem.Text = "Insert Templates"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 401)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(481, 22)
        Me.StatusStrip1.TabIndex = 14
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(108, 17)
        Me.ToolStripStatusLabel1.Text = "Panjang Karakter: 0"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(92, 17)
        Me.ToolStripStatusLabel3.Text = "Total Karakter: 0"
        '
        'SendToTextBox
        '
        Me.SendToTextBox.Enabled = False
        Me.SendToTextBox.Location = New System.Drawing.Point(105, 129)
        Me.SendToTextBox.Multiline = True
        Me.SendToTextBox.Name = "SendToTextBox"
        Me.SendToTextBox.Size = New System.Drawing.Size(237, 21)
        Me.SendToTextBox.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 161
        Me.Label1.Text = "Kirim Ke"
        '
        'KontakCheckAllCheckBox
        '
        Me.KontakCheckAllCheckBox.AutoSize = True
        Me.KontakCheckAllCheckBox.Enabled = False
        Me.KontakCheckAllCheckBox.Location = New System.Drawing.Point(82, 67)
        Me.KontakCheckAllCheckBox.Name = "KontakCheckAllCheckBox"
        Me.KontakCheckAllCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.KontakCheckAllCheckBox.TabIndex = 1
        Me.KontakCheckAllCheckBox.UseVisualStyleBackColor = True
        Me.KontakCheckAllCheckBox.Visible = False
        '
        'SelectButton
        '
        Me.SelectButton.Enabled = False
        Me.SelectButton.Location = New System.Drawing.Point(103, 65)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(239, 21)
        Me.SelectButton.TabIndex = 2
        Me.SelectButton.Text = "Pilih"
        Me.SelectButton.UseVisualStyleBackColor = True
        Me.SelectButton.Visible = False
        '
        'GroupCheckBox
        '
        Me.GroupCheckBox.AutoSize = True
        Me.GroupCheckBox.Enabled = False
        Me.GroupCheckBox.Location = New System.Drawing.Point(82, 100)
        Me.GroupCheckBox.Name = "GroupCheckBox"
        Me.GroupCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.GroupCheckBox.TabIndex = 4
        Me.GroupCheckBox.UseVisualStyleBackColor = True
        Me.GroupCheckBox.Visible = False
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(103, 95)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(239, 21)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Pilih"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'KontakRadioButton
        '
        Me.KontakRadioButton.AutoSize = True
        Me.KontakRadioButton.Location = New System.Drawing.Point(15, 68)
        Me.KontakRadioButton.Name = "KontakRadioButton"
        Me.KontakRadioButton.Size = New System.Drawing.Size(58, 17)
        Me.KontakRadioButton.TabIndex = 0
        Me.KontakRadioButton.Text = "Kontak"
        Me.KontakRadioButton.UseVisualStyleBackColor = True
        Me.KontakRadioButton.Visible = False
        '
        'GroupRadioButton
        '
        Me.GroupRadioButton.AutoSize = True
        Me.GroupRadioButton.Location = New System.Drawing.Point(15, 97)
        Me.GroupRadioButton.Name = "GroupRadioButton"
        Me.GroupRadioButton.Size = New System.Drawing.Size(54, 17)
        Me.GroupRadioButton.TabIndex = 3
        Me.GroupRadioButton.Text = "Group"
        Me.GroupRadioButton.UseVisualStyleBackColor = True
        Me.GroupRadioButton.Visible = False
        '
        'NoTeleponRadioButton
        '
        Me.NoTeleponRadioButton.AutoSize = True
        Me.NoTeleponRadioButton.Location = New System.Drawing.Point(15, 129)
        Me.NoTeleponRadioButton.Name = "NoTeleponRadioButton"
        Me.NoTeleponRadioButton.Size = New System.Drawing.Size(79, 17)
        Me.NoTeleponRadioButton.TabIndex = 6
        Me.NoTeleponRadioButton.Text = "No Telepon"
        Me.NoTeleponRadioButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Controls.Add(Me.KeluarButton)
        Me.Panel1.Controls.Add(Me.KirimButton)
        Me.Panel1.Controls.Add(Me.NoTeleponRadioButton)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.GroupRadioButton)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.KontakRadioButton)
        Me.Panel1.Controls.Add(Me.PesanTextBox)
        Me.Panel1.Controls.Add(Me.GroupCheckBox)
        Me.Panel1.Controls.Add(Me.SendToTextBox)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.SelectButton)
        Me.Panel1.Controls.Add(Me.KontakCheckAllCheckBox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(481, 401)
        Me.Panel1.TabIndex = 169
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProspectivePelangganToolStripDropDownButton, Me.Customer1ToolStripDropDownButton, Me.Customer2ToolStripDropDownButton, Me.Supplier1ToolStripDropDownButton, Me.Supplier2ToolStripDropDownButton, Me.ParameterLainToolStripDropDownButton, Me.CollectorToolStripDropDownButton, Me.TechnicianToolStripDropDownButton, Me.SalesmanToolStripDropDownButton, Me.InvoiceParameterToolStripMenuItem1, Me.PenjualanHarianToolStripDropDownButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(481, 25)
        Me.ToolStrip1.TabIndex = 162
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ProspectivePelangganToolStripDropDownButton
        '
        Me.ProspectivePelangganToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ProspectivePelangganToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NamaPelangganToolStripMenuItem, Me.NamaPerusahaanToolStripMenuItem, Me.AlamatToolStripMenuItem, Me.TglLahirToolStripMenuItem, Me.TeleponToolStripMenuItem, Me.HPToolStripMenuItem, Me.FaxToolStripMenuItem, Me.EmailToolStripMenuItem, Me.SalesmanToolStripMenuItem, Me.WilayahToolStripMenuItem, Me.KeteranganToolStripMenuItem})
        Me.ProspectivePelangganToolStripDropDownButton.Image = CType(resources.GetObject("ProspectivePelangganToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.ProspectivePelangganToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ProspectivePelangganToolStripDropDownButton.Name = "ProspectivePelangganToolStripDropDownButton"
        Me.ProspectivePelangganToolStripDropDownButton.Size = New System.Drawing.Size(197, 22)
        Me.ProspectivePelangganToolStripDropDownButton.Text = "Parameter Prospective Pelanggan"
        '
        'NamaPelangganToolStripMenuItem
        '
        Me.NamaPelangganToolStripMenuItem.Name = "NamaPelangganToolStripMenuItem"
        Me.NamaPelangganToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NamaPelangganToolStripMenuItem.Text = "Nama Pelanggan"
        '
        'NamaPerusahaanToolStripMenuItem
        '
        Me.NamaPerusahaanToolStripMenuItem.Name = "NamaPerusahaanToolStripMenuItem"
        Me.NamaPerusahaanToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NamaPerusahaanToolStripMenuItem.Text = "Nama Perusahaan"
        '
        'AlamatToolStripMenuItem
        '
        Me.AlamatToolStripMenuItem.Name = "AlamatToolStripMenuItem"
        Me.AlamatToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.AlamatToolStripMenuItem.Text = "Alamat"
        '
        'TglLahirToolStripMenuItem
        '
        Me.TglLahirToolStripMenuItem.Name = "TglLahirToolStripMenuItem"
        Me.TglLahirToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TglLahirToolStripMenuItem.Text = "Tanggal Lahir"
        '
        'TeleponToolStripMenuItem
        '
        Me.TeleponToolStripMenuItem.Name = "TeleponToolStripMenuItem"
        Me.TeleponToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TeleponToolStripMenuItem.Text = "Telepon"
        '
        'HPToolStripMenuItem
        '
        Me.HPToolStripMenuItem.Name = "HPToolStripMenuItem"
        Me.HPToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.HPToolStripMenuItem.Text = "HP"
        '
        'FaxToolStripMenuItem
        '
        Me.FaxToolStripMenuItem.Name = "FaxToolStripMenuItem"
        Me.FaxToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.FaxToolStripMenuItem.Text = "Fax"
        '
        'EmailToolStripMenuItem
        '
        Me.EmailToolStripMenuItem.Name = "EmailToolStripMenuItem"
        Me.EmailToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.EmailToolStripMenuItem.Text = "Email"
        '
        'SalesmanToolStripMenuItem
        '
        Me.SalesmanToolStripMenuItem.Name = "SalesmanToolStripMenuItem"
        Me.SalesmanToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SalesmanToolStripMenuItem.Text = "Salesman"
        '
        'WilayahToolStripMenuItem
        '
        Me.WilayahToolStripMenuItem.Name = "WilayahToolStripMenuItem"
        Me.WilayahToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.WilayahToolStripMenuItem.Text = "Wilayah"
        '
        'KeteranganToolStripMenuItem
        '
        Me.KeteranganToolStripMenuItem.Name = "KeteranganToolStripMenuItem"
        Me.KeteranganToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.KeteranganToolStripMenuItem.Text = "Keterangan"
        '
        'Customer1ToolStripDropDownButton
        '
        Me.Customer1ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Customer1ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoPelangganToolStripMenuItem, Me.NamaPelangganCToolStripMenuItem, Me.ReferralCToolStripMenuItem, Me.TipePelangganCToolStripMenuItem, Me.NamaPerusahaanCToolStripMenuItem, Me.AlamatCToolStripMenuItem, Me.TglLahirCToolStripMenuItem, Me.TeleponCToolStripMenuItem, Me.HPCToolStripMenuItem, Me.FaxCToolStripMenuItem, Me.EmailCToolStripMenuItem, Me.NPWPCToolStripMenuItem, Me.NPPKPCToolStripMenuItem, Me.SaldoHutangCToolStripMenuItem, Me.NoMemberCToolStripMenuItem, Me.TotalPoinCToolStripMenuItem, Me.SalesmanCToolStripMenuItem, Me.KeteranganCToolStripMenuItem})
        Me.Customer1ToolStripDropDownButton.Image = CType(resources.GetObject("Customer1ToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.Customer1ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Customer1ToolStripDropDownButton.Name = "Customer1ToolStripDropDownButton"
        Me.Customer1ToolStripDropDownButton.Size = New System.Drawing.Size(138, 22)
        Me.Customer1ToolStripDropDownButton.Text = "Parameter Customer 1"
        '
        'NoPelangganToolStripMenuItem
        '
        Me.NoPelangganToolStripMenuItem.Name = "NoPelangganToolStripMenuItem"
        Me.NoPelangganToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NoPelangganToolStripMenuItem.Text = "No Pelanggan"
        '
        'NamaPelangganCToolStripMenuItem
        '
        Me.NamaPelangganCToolStripMenuItem.Name = "NamaPelangganCToolStripMenuItem"
        Me.NamaPelangganCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NamaPelangganCToolStripMenuItem.Text = "Nama Pelanggan"
        '
        'ReferralCToolStripMenuItem
        '
        Me.ReferralCToolStripMenuItem.Name = "ReferralCToolStripMenuItem"
        Me.ReferralCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ReferralCToolStripMenuItem.Text = "Referral"
        '
        'TipePelangganCToolStripMenuItem
        '
        Me.TipePelangganCToolStripMenuItem.Name = "TipePelangganCToolStripMenuItem"
        Me.TipePelangganCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TipePelangganCToolStripMenuItem.Text = "Tipe Pelanggan"
        '
        'NamaPerusahaanCToolStripMenuItem
        '
        Me.NamaPerusahaanCToolStripMenuItem.Name = "NamaPerusahaanCToolStripMenuItem"
        Me.NamaPerusahaanCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NamaPerusahaanCToolStripMenuItem.Text = "Nama Perusahaan"
        '
        'AlamatCToolStripMenuItem
        '
        Me.AlamatCToolStripMenuItem.Name = "AlamatCToolStripMenuItem"
        Me.AlamatCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.AlamatCToolStripMenuItem.Text = "Alamat"
        '
        'TglLahirCToolStripMenuItem
        '
        Me.TglLahirCToolStripMenuItem.Name = "TglLahirCToolStripMenuItem"
        Me.TglLahirCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TglLahirCToolStripMenuItem.Text = "Tanggal Lahir"
        '
        'TeleponCToolStripMenuItem
        '
        Me.TeleponCToolStripMenuItem.Name = "TeleponCToolStripMenuItem"
        Me.TeleponCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TeleponCToolStripMenuItem.Text = "Telepon"
        '
        'HPCToolStripMenuItem
        '
        Me.HPCToolStripMenuItem.Name = "HPCToolStripMenuItem"
        Me.HPCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.HPCToolStripMenuItem.Text = "HP"
        '
        'FaxCToolStripMenuItem
        '
        Me.FaxCToolStripMenuItem.Name = "FaxCToolStripMenuItem"
        Me.FaxCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.FaxCToolStripMenuItem.Text = "Fax"
        '
        'EmailCToolStripMenuItem
        '
        Me.EmailCToolStripMenuItem.Name = "EmailCToolStripMenuItem"
        Me.EmailCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.EmailCToolStripMenuItem.Text = "Email"
        '
        'NPWPCToolStripMenuItem
        '
        Me.NPWPCToolStripMenuItem.Name = "NPWPCToolStripMenuItem"
        Me.NPWPCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NPWPCToolStripMenuItem.Text = "NPWP"
        '
        'NPPKPCToolStripMenuItem
        '
        Me.NPPKPCToolStripMenuItem.Name = "NPPKPCToolStripMenuItem"
        Me.NPPKPCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NPPKPCToolStripMenuItem.Text = "NPPKP"
        '
        'SaldoHutangCToolStripMenuItem
        '
        Me.SaldoHutangCToolStripMenuItem.Name = "SaldoHutangCToolStripMenuItem"
        Me.SaldoHutangCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SaldoHutangCToolStripMenuItem.Text = "Saldo Hutang"
        '
        'NoMemberCToolStripMenuItem
        '
        Me.NoMemberCToolStripMenuItem.Name = "NoMemberCToolStripMenuItem"
        Me.NoMemberCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NoMemberCToolStripMenuItem.Text = "No Member"
        '
        'TotalPoinCToolStripMenuItem
        '
        Me.TotalPoinCToolStripMenuItem.Name = "TotalPoinCToolStripMenuItem"
        Me.TotalPoinCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TotalPoinCToolStripMenuItem.Text = "Total Poin"
        '
        'SalesmanCToolStripMenuItem
        '
        Me.SalesmanCToolStripMenuItem.Name = "SalesmanCToolStripMenuItem"
        Me.SalesmanCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SalesmanCToolStripMenuItem.Text = "Salesman"
        '
        'KeteranganCToolStripMenuItem
        '
        Me.KeteranganCToolStripMenuItem.Name = "KeteranganCToolStripMenuItem"
        Me.KeteranganCToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.KeteranganCToolStripMenuItem.Text = "Keterangan"
        '
        'Customer2ToolStripDropDownButton
        '
        Me.Customer2ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Customer2ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TermsCToolStripMenuItem, Me.MataUangCToolStripMenuItem, Me.LimitHutangCToolStripMenuItem, Me.LewatHariJatuhTempoCToolStripMenuItem, Me.AkunDpCToolStripMenuItem, Me.ARAccounCToolStripMenuItem, Me.AkunDiscPenjualanCToolStripMenuItem, Me.AkunDiscPembayaranCToolStripMenuItem, Me.AkunReturJualCToolStripMenuItem, Me.AkunSelisihKursCToolStripMenuItem, Me.AkunDendaCToolStripMenuItem, Me.AkunDiscDendaCToolStripMenuItem, Me.LevelHargaCToolStripMenuItem, Me.PajakCToolStripMenuItem, Me.DiskonCToolStripMenuItem, Me.WilayahCToolStripMenuItem})
        Me.Customer2ToolStripDropDownButton.Image = CType(resources.GetObject("Customer2ToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.Customer2ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Customer2ToolStripDropDownButton.Name = "Customer2ToolStripDropDownButton"
        Me.Customer2ToolStripDropDownButton.Size = New System.Drawing.Size(138, 19)
        Me.Customer2ToolStripDropDownButton.Text = "Parameter Customer 2"
        '
        'TermsCToolStripMenuItem
        '
        Me.TermsCToolStripMenuItem.Name = "TermsCToolStripMenuItem"
        Me.TermsCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.TermsCToolStripMenuItem.Text = "Term"
        '
        'MataUangCToolStripMenuItem
        '
        Me.MataUangCToolStripMenuItem.Name = "MataUangCToolStripMenuItem"
        Me.MataUangCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.MataUangCToolStripMenuItem.Text = "Mata Uang"
        '
        'LimitHutangCToolStripMenuItem
        '
        Me.LimitHutangCToolStripMenuItem.Name = "LimitHutangCToolStripMenuItem"
        Me.LimitHutangCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.LimitHutangCToolStripMenuItem.Text = "Limit Hutang"
        '
        'LewatHariJatuhTempoCToolStripMenuItem
        '
        Me.LewatHariJatuhTempoCToolStripMenuItem.Name = "LewatHariJatuhTempoCToolStripMenuItem"
        Me.LewatHariJatuhTempoCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.LewatHariJatuhTempoCToolStripMenuItem.Text = "Lewat Hari Jatuh Tempo"
        '
        'AkunDpCToolStripMenuItem
        '
        Me.AkunDpCToolStripMenuItem.Name = "AkunDpCToolStripMenuItem"
        Me.AkunDpCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunDpCToolStripMenuItem.Text = "Akun DP"
        '
        'ARAccounCToolStripMenuItem
        '
        Me.ARAccounCToolStripMenuItem.Name = "ARAccounCToolStripMenuItem"
        Me.ARAccounCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ARAccounCToolStripMenuItem.Text = "AR Account"
        '
        'AkunDiscPenjualanCToolStripMenuItem
        '
        Me.AkunDiscPenjualanCToolStripMenuItem.Name = "AkunDiscPenjualanCToolStripMenuItem"
        Me.AkunDiscPenjualanCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunDiscPenjualanCToolStripMenuItem.Text = "Akun Disc Penjualan"
        '
        'AkunDiscPembayaranCToolStripMenuItem
        '
        Me.AkunDiscPembayaranCToolStripMenuItem.Name = "AkunDiscPembayaranCToolStripMenuItem"
        Me.AkunDiscPembayaranCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunDiscPembayaranCToolStripMenuItem.Text = "Akun Disc Pembayaran"
        '
        'AkunReturJualCToolStripMenuItem
        '
        Me.AkunReturJualCToolStripMenuItem.Name = "AkunReturJualCToolStripMenuItem"
        Me.AkunReturJualCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunReturJualCToolStripMenuItem.Text = "Akun Retur Jual"
        '
        'AkunSelisihKursCToolStripMenuItem
        '
        Me.AkunSelisihKursCToolStripMenuItem.Name = "AkunSelisihKursCToolStripMenuItem"
        Me.AkunSelisihKursCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunSelisihKursCToolStripMenuItem.Text = "Akun Selisih Kurs"
        '
        'AkunDendaCToolStripMenuItem
        '
        Me.AkunDendaCToolStripMenuItem.Name = "AkunDendaCToolStripMenuItem"
        Me.AkunDendaCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunDendaCToolStripMenuItem.Text = "Akun Denda"
        '
        'AkunDiscDendaCToolStripMenuItem
        '
        Me.AkunDiscDendaCToolStripMenuItem.Name = "AkunDiscDendaCToolStripMenuItem"
        Me.AkunDiscDendaCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunDiscDendaCToolStripMenuItem.Text = "Akun Disc Denda"
        '
        'LevelHargaCToolStripMenuItem
        '
        Me.LevelHargaCToolStripMenuItem.Name = "LevelHargaCToolStripMenuItem"
        Me.LevelHargaCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.LevelHargaCToolStripMenuItem.Text = "Level Harga"
        '
        'PajakCToolStripMenuItem
        '
        Me.PajakCToolStripMenuItem.Name = "PajakCToolStripMenuItem"
        Me.PajakCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.PajakCToolStripMenuItem.Text = "Pajak"
        '
        'DiskonCToolStripMenuItem
        '
        Me.DiskonCToolStripMenuItem.Name = "DiskonCToolStripMenuItem"
        Me.DiskonCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.DiskonCToolStripMenuItem.Text = "Diskon"
        '
        'WilayahCToolStripMenuItem
        '
        Me.WilayahCToolStripMenuItem.Name = "WilayahCToolStripMenuItem"
        Me.WilayahCToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.WilayahCToolStripMenuItem.Text = "Wilayah"
        '
        'Supplier1ToolStripDropDownButton
        '
        Me.Supplier1ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Supplier1ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoSupplierSToolStripMenuItem, Me.NamaSupplierSToolStripMenuItem, Me.TipeSupplierSToolStripMenuItem, Me.NamaPerusahaanSToolStripMenuItem, Me.AlamatSToolStripMenuItem, Me.TglLahirSToolStripMenuItem, Me.TeleponSToolStripMenuItem, Me.HPSToolStripMenuItem, Me.FaxSToolStripMenuItem, Me.TKPSToolStripMenuItem, Me.SaldoHutangSToolStripMenuItem})
        Me.Supplier1ToolStripDropDownButton.Image = CType(resources.GetObject("Supplier1ToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.Supplier1ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Supplier1ToolStripDropDownButton.Name = "Supplier1ToolStripDropDownButton"
        Me.Supplier1ToolStripDropDownButton.Size = New System.Drawing.Size(129, 19)
        Me.Supplier1ToolStripDropDownButton.Text = "Parameter Supplier 1"
        '
        'NoSupplierSToolStripMenuItem
        '
        Me.NoSupplierSToolStripMenuItem.Name = "NoSupplierSToolStripMenuItem"
        Me.NoSupplierSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NoSupplierSToolStripMenuItem.Text = "No Supplier"
        '
        'NamaSupplierSToolStripMenuItem
        '
        Me.NamaSupplierSToolStripMenuItem.Name = "NamaSupplierSToolStripMenuItem"
        Me.NamaSupplierSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NamaSupplierSToolStripMenuItem.Text = "Nama Supplier"
        '
        'TipeSupplierSToolStripMenuItem
        '
        Me.TipeSupplierSToolStripMenuItem.Name = "TipeSupplierSToolStripMenuItem"
        Me.TipeSupplierSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TipeSupplierSToolStripMenuItem.Text = "Tipe Supplier"
        '
        'NamaPerusahaanSToolStripMenuItem
        '
        Me.NamaPerusahaanSToolStripMenuItem.Name = "NamaPerusahaanSToolStripMenuItem"
        Me.NamaPerusahaanSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NamaPerusahaanSToolStripMenuItem.Text = "Nama Perusahaan"
        '
        'AlamatSToolStripMenuItem
        '
        Me.AlamatSToolStripMenuItem.Name = "AlamatSToolStripMenuItem"
        Me.AlamatSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.AlamatSToolStripMenuItem.Text = "Alamat"
        '
        'TglLahirSToolStripMenuItem
        '
        Me.TglLahirSToolStripMenuItem.Name = "TglLahirSToolStripMenuItem"
        Me.TglLahirSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TglLahirSToolStripMenuItem.Text = "Tanggal Lahir"
        '
        'TeleponSToolStripMenuItem
        '
        Me.TeleponSToolStripMenuItem.Name = "TeleponSToolStripMenuItem"
        Me.TeleponSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TeleponSToolStripMenuItem.Text = "Telepon"
        '
        'HPSToolStripMenuItem
        '
        Me.HPSToolStripMenuItem.Name = "HPSToolStripMenuItem"
        Me.HPSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.HPSToolStripMenuItem.Text = "HP"
        '
        'FaxSToolStripMenuItem
        '
        Me.FaxSToolStripMenuItem.Name = "FaxSToolStripMenuItem"
        Me.FaxSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.FaxSToolStripMenuItem.Text = "Fax"
        '
        'TKPSToolStripMenuItem
        '
        Me.TKPSToolStripMenuItem.Name = "TKPSToolStripMenuItem"
        Me.TKPSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TKPSToolStripMenuItem.Text = "TKP"
        '
        'SaldoHutangSToolStripMenuItem
        '
        Me.SaldoHutangSToolStripMenuItem.Name = "SaldoHutangSToolStripMenuItem"
        Me.SaldoHutangSToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SaldoHutangSToolStripMenuItem.Text = "Saldo Hutang"
        '
        'Supplier2ToolStripDropDownButton
        '
        Me.Supplier2ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Supplier2ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KeteranganSToolStripMenuItem, Me.TermSToolStripMenuItem, Me.MataUangSToolStripMenuItem, Me.LimitHutangSToolStripMenuItem, Me.LewatHariJatuhTempoSToolStripMenuItem, Me.PajakSToolStripMenuItem, Me.AkunDpSToolStripMenuItem, Me.AkunApSToolStripMenuItem, Me.AkunDiscPembayaranSToolStripMenuItem, Me.AkunReturBeliSToolStripMenuItem, Me.AkunSelisihKursSToolStripMenuItem})
        Me.Supplier2ToolStripDropDownButton.Image = CType(resources.GetObject("Supplier2ToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.Supplier2ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Supplier2ToolStripDropDownButton.Name = "Supplier2ToolStripDropDownButton"
        Me.Supplier2ToolStripDropDownButton.Size = New System.Drawing.Size(129, 19)
        Me.Supplier2ToolStripDropDownButton.Text = "Parameter Supplier 2"
        '
        'KeteranganSToolStripMenuItem
        '
        Me.KeteranganSToolStripMenuItem.Name = "KeteranganSToolStripMenuItem"
        Me.KeteranganSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.KeteranganSToolStripMenuItem.Text = "Keterangan"
        '
        'TermSToolStripMenuItem
        '
        Me.TermSToolStripMenuItem.Name = "TermSToolStripMenuItem"
        Me.TermSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.TermSToolStripMenuItem.Text = "Terms"
        '
        'MataUangSToolStripMenuItem
        '
        Me.MataUangSToolStripMenuItem.Name = "MataUangSToolStripMenuItem"
        Me.MataUangSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.MataUangSToolStripMenuItem.Text = "Mata Uang"
        '
        'LimitHutangSToolStripMenuItem
        '
        Me.LimitHutangSToolStripMenuItem.Name = "LimitHutangSToolStripMenuItem"
        Me.LimitHutangSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.LimitHutangSToolStripMenuItem.Text = "Limit Hutang"
        '
        'LewatHariJatuhTempoSToolStripMenuItem
        '
        Me.LewatHariJatuhTempoSToolStripMenuItem.Name = "LewatHariJatuhTempoSToolStripMenuItem"
        Me.LewatHariJatuhTempoSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.LewatHariJatuhTempoSToolStripMenuItem.Text = "Lewat Hari Jatuh Tempo"
        '
        'PajakSToolStripMenuItem
        '
        Me.PajakSToolStripMenuItem.Name = "PajakSToolStripMenuItem"
        Me.PajakSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.PajakSToolStripMenuItem.Text = "Pajak"
        '
        'AkunDpSToolStripMenuItem
        '
        Me.AkunDpSToolStripMenuItem.Name = "AkunDpSToolStripMenuItem"
        Me.AkunDpSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunDpSToolStripMenuItem.Text = "Akun DP"
        '
        'AkunApSToolStripMenuItem
        '
        Me.AkunApSToolStripMenuItem.Name = "AkunApSToolStripMenuItem"
        Me.AkunApSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunApSToolStripMenuItem.Text = "Akun AP"
        '
        'AkunDiscPembayaranSToolStripMenuItem
        '
        Me.AkunDiscPembayaranSToolStripMenuItem.Name = "AkunDiscPembayaranSToolStripMenuItem"
        Me.AkunDiscPembayaranSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunDiscPembayaranSToolStripMenuItem.Text = "Akun Disc Pembayaran"
        '
        'AkunReturBeliSToolStripMenuItem
        '
        Me.AkunReturBeliSToolStripMenuItem.Name = "AkunReturBeliSToolStripMenuItem"
        Me.AkunReturBeliSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunReturBeliSToolStripMenuItem.Text = "Akun Retur Beli"
        '
        'AkunSelisihKursSToolStripMenuItem
        '
        Me.AkunSelisihKursSToolStripMenuItem.Name = "AkunSelisihKursSToolStripMenuItem"
        Me.AkunSelisihKursSToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AkunSelisihKursSToolStripMenuItem.Text = "Akun Selisih Kurs"
        '
        'ParameterLainToolStripDropDownButton
        '
        Me.ParameterLainToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ParameterLainToolStripDropDownButton.Image = CType(resources.GetObject("ParameterLainToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.ParameterLainToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ParameterLainToolStripDropDownButton.Name = "ParameterLainToolStripDropDownButton"
        Me.ParameterLainToolStripDropDownButton.Size = New System.Drawing.Size(99, 19)
        Me.ParameterLainToolStripDropDownButton.Text = "Parameter Lain"
        '
        'CollectorToolStripDropDownButton
        '
        Me.CollectorToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CollectorToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CollectorNameToolStripMenuItem, Me.CollectorIDToolStripMenuItem, Me.CollectorAddressToolStripMenuItem, Me.CollectorBirthDateToolStripMenuItem, Me.CollectorPhoneToolStripMenuItem, Me.CollectorFaxToolStripMenuItem})
        Me.CollectorToolStripDropDownButton.Image = CType(resources.GetObject("CollectorToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.CollectorToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CollectorToolStripDropDownButton.Name = "CollectorToolStripDropDownButton"
        Me.CollectorToolStripDropDownButton.Size = New System.Drawing.Size(125, 19)
        Me.CollectorToolStripDropDownButton.Text = "Parameter Collector"
        '
        'CollectorNameToolStripMenuItem
        '
        Me.CollectorNameToolStripMenuItem.Name = "CollectorNameToolStripMenuItem"
        Me.CollectorNameToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.CollectorNameToolStripMenuItem.Text = "Nama"
        '
        'CollectorIDToolStripMenuItem
        '
        Me.CollectorIDToolStripMenuItem.Name = "CollectorIDToolStripMenuItem"
        Me.CollectorIDToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.CollectorIDToolStripMenuItem.Text = "No Collector"
        '
        'CollectorAddressToolStripMenuItem
        '
        Me.CollectorAddressToolStripMenuItem.Name = "CollectorAddressToolStripMenuItem"
        Me.CollectorAddressToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.CollectorAddressToolStripMenuItem.Text = "Alamat"
        '
        'CollectorBirthDateToolStripMenuItem
        '
        Me.CollectorBirthDateToolStripMenuItem.Name = "CollectorBirthDateToolStripMenuItem"
        Me.CollectorBirthDateToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.CollectorBirthDateToolStripMenuItem.Text = "Tanggal Lahir"
        '
        'CollectorPhoneToolStripMenuItem
        '
        Me.CollectorPhoneToolStripMenuItem.Name = "CollectorPhoneToolStripMenuItem"
        Me.CollectorPhoneToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.CollectorPhoneToolStripMenuItem.Text = "Telepon"
        '
        'CollectorFaxToolStripMenuItem
        '
        Me.CollectorFaxToolStripMenuItem.Name = "CollectorFaxToolStripMenuItem"
        Me.CollectorFaxToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.CollectorFaxToolStripMenuItem.Text = "No Fax"
        '
        'TechnicianToolStripDropDownButton
        '
        Me.TechnicianToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TechnicianToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TechnicianNameToolStripMenuItem, Me.TechnicianIDToolStripMenuItem, Me.TechnicianTypeToolStripMenuItem, Me.TechnicianAddressToolStripMenuItem, Me.TechnicianBirthDateToolStripMenuItem})
        Me.TechnicianToolStripDropDownButton.Image = CType(resources.GetObject("TechnicianToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.TechnicianToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TechnicianToolStripDropDownButton.Name = "TechnicianToolStripDropDownButton"
        Me.TechnicianToolStripDropDownButton.Size = New System.Drawing.Size(114, 19)
        Me.TechnicianToolStripDropDownButton.Text = "Parameter Teknisi"
        '
        'TechnicianNameToolStripMenuItem
        '
        Me.TechnicianNameToolStripMenuItem.Name = "TechnicianNameToolStripMenuItem"
        Me.TechnicianNameToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.TechnicianNameToolStripMenuItem.Text = "Nama Teknisi"
        '
        'TechnicianIDToolStripMenuItem
        '
        Me.TechnicianIDToolStripMenuItem.Name = "TechnicianIDToolStripMenuItem"
        Me.TechnicianIDToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.TechnicianIDToolStripMenuItem.Text = "No Teknisi"
        '
        'TechnicianTypeToolStripMenuItem
        '
        Me.TechnicianTypeToolStripMenuItem.Name = "TechnicianTypeToolStripMenuItem"
        Me.TechnicianTypeToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.TechnicianTypeToolStripMenuItem.Text = "Tipe Teknisi"
        '
        'TechnicianAddressToolStripMenuItem
        '
        Me.TechnicianAddressToolStripMenuItem.Name = "TechnicianAddressToolStripMenuItem"
        Me.TechnicianAddressToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.TechnicianAddressToolStripMenuItem.Text = "Alamat"
        '
        'TechnicianBirthDateToolStripMenuItem
        '
        Me.TechnicianBirthDateToolStripMenuItem.Name = "TechnicianBirthDateToolStripMenuItem"
        Me.TechnicianBirthDateToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.TechnicianBirthDateToolStripMenuItem.Text = "Tanggal Lahir"
        '
        'SalesmanToolStripDropDownButton
        '
        Me.SalesmanToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SalesmanToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesmanIDToolStripMenuItem, Me.SalesmanNameToolStripMenuItem, Me.SalesmanParentSalesmanToolStripMenuItem, Me.SalesmanTeamToolStripMenuItem, Me.SalesmanAddressToolStripMenuItem, Me.SalesmanBirthDateToolStripMenuItem})
        Me.SalesmanToolStripDropDownButton.Image = CType(resources.GetObject("SalesmanToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.SalesmanToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SalesmanToolStripDropDownButton.Name = "SalesmanToolStripDropDownButton"
        Me.SalesmanToolStripDropDownButton.Size = New System.Drawing.Size(127, 19)
        Me.SalesmanToolStripDropDownButton.Text = "Parameter Salesman"
        '
        'SalesmanIDToolStripMenuItem
        '
        Me.SalesmanIDToolStripMenuItem.Name = "SalesmanIDToolStripMenuItem"
        Me.SalesmanIDToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.SalesmanIDToolStripMenuItem.Text = "SalesmanNo"
        '
        'SalesmanNameToolStripMenuItem
        '
        Me.SalesmanNameToolStripMenuItem.Name = "SalesmanNameToolStripMenuItem"
        Me.SalesmanNameToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.SalesmanNameToolStripMenuItem.Text = "Nama"
        '
        'SalesmanParentSalesmanToolStripMenuItem
        '
        Me.SalesmanParentSalesmanToolStripMenuItem.Name = "SalesmanParentSalesmanToolStripMenuItem"
        Me.SalesmanParentSalesmanToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.SalesmanParentSalesmanToolStripMenuItem.Text = "Parent Salesman"
        '
        'SalesmanTeamToolStripMenuItem
        '
        Me.SalesmanTeamToolStripMenuItem.Name = "SalesmanTeamToolStripMenuItem"
        Me.SalesmanTeamToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.SalesmanTeamToolStripMenuItem.Text = "Team"
        '
        'SalesmanAddressToolStripMenuItem
        '
        Me.SalesmanAddressToolStripMenuItem.Name = "SalesmanAddressToolStripMenuItem"
        Me.SalesmanAddressToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.SalesmanAddressToolStripMenuItem.Text = "Alamat"
        '
        'SalesmanBirthDateToolStripMenuItem
        '
        Me.SalesmanBirthDateToolStripMenuItem.Name = "SalesmanBirthDateToolStripMenuItem"
        Me.SalesmanBirthDateToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.SalesmanBirthDateToolStripMenuItem.Text = "Tanggal Lahir"
        '
        'InvoiceParameterToolStripMenuItem1
        '
        Me.InvoiceParameterToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NamaToolStripMenuItem, Me.CustomerIDToolStripMenuItem, Me.TglExpiredToolStripMenuItem, Me.RemarksToolStripMenuItem1, Me.NoPenjualanToolStripMenuItem1, Me.TanggalPenjualanToolStripMenuItem1, Me.GrandTotalToolStripMenuItem, Me.MustPayToolStripMenuItem})
        Me.InvoiceParameterToolStripMenuItem1.Name = "InvoiceParameterToolStripMenuItem1"
        Me.InvoiceParameterToolStripMenuItem1.Size = New System.Drawing.Size(73, 25)
        Me.InvoiceParameterToolStripMenuItem1.Text = "Parameter"
        '
        'NamaToolStripMenuItem
        '
        Me.NamaToolStripMenuItem.Name = "NamaToolStripMenuItem"
        Me.NamaToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.NamaToolStripMenuItem.Text = "Nama Pelanggan"
        '
        'CustomerIDToolStripMenuItem
        '
        Me.CustomerIDToolStripMenuItem.Name = "CustomerIDToolStripMenuItem"
        Me.CustomerIDToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.CustomerIDToolStripMenuItem.Text = "No Pelanggan"
        '
        'TglExpiredToolStripMenuItem
        '
        Me.TglExpiredToolStripMenuItem.Name = "TglExpiredToolStripMenuItem"
        Me.TglExpiredToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.TglExpiredToolStripMenuItem.Text = "Tgl Expired Sales"
        '
        'RemarksToolStripMenuItem1
        '
        Me.RemarksToolStripMenuItem1.Name = "RemarksToolStripMenuItem1"
        Me.RemarksToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.RemarksToolStripMenuItem1.Text = "Remarks"
        '
        'NoPenjualanToolStripMenuItem1
        '
        Me.NoPenjualanToolStripMenuItem1.Name = "NoPenjualanToolStripMenuItem1"
        Me.NoPenjualanToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.NoPenjualanToolStripMenuItem1.Text = "No Penjualan"
        '
        'TanggalPenjualanToolStripMenuItem1
        '
        Me.TanggalPenjualanToolStripMenuItem1.Name = "TanggalPenjualanToolStripMenuItem1"
        Me.TanggalPenjualanToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.TanggalPenjualanToolStripMenuItem1.Text = "Tanggal Penjualan"
        '
        'GrandTotalToolStripMenuItem
        '
        Me.GrandTotalToolStripMenuItem.Name = "GrandTotalToolStripMenuItem"
        Me.GrandTotalToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.GrandTotalToolStripMenuItem.Text = "Grand Total"
        '
        'MustPayToolStripMenuItem
        '
        Me.MustPayToolStripMenuItem.Name = "MustPayToolStripMenuItem"
        Me.MustPayToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.MustPayToolStripMenuItem.Text = "Must Pay"
        '
        'PenjualanHarianToolStripDropDownButton
        '
        Me.PenjualanHarianToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PenjualanHarianToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PeriodeToolStripMenuItem, Me.PenjualanHarianGrandTotalToolStripMenuItem})
        Me.PenjualanHarianToolStripDropDownButton.Image = CType(resources.GetObject("PenjualanHarianToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.PenjualanHarianToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PenjualanHarianToolStripDropDownButton.Name = "PenjualanHarianToolStripDropDownButton"
        Me.PenjualanHarianToolStripDropDownButton.Size = New System.Drawing.Size(167, 19)
        Me.PenjualanHarianToolStripDropDownButton.Text = "Penjualan Harian Parameter"
        Me.PenjualanHarianToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'PeriodeToolStripMenuItem
        '
        Me.PeriodeToolStripMenuItem.Name = "PeriodeToolStripMenuItem"
        Me.PeriodeToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.PeriodeToolStripMenuItem.Text = "Periode"
        '
        'PenjualanHarianGrandTotalToolStripMenuItem
        '
        Me.PenjualanHarianGrandTotalToolStripMenuItem.Name = "PenjualanHarianGrandTotalToolStripMenuItem"
        Me.PenjualanHarianGrandTotalToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.PenjualanHarianGrandTotalToolStripMenuItem.Text = "GrandTotal"
        '
        'SMSForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 423)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMSForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kirim Pesan"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
