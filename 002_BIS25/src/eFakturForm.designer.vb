Partial Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.CompanyXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.WajibPPnBMCheckBox = New System.Windows.Forms.CheckBox()
        Me.AddressTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SeparatorTaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.UsahaMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.KLUMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.NoHPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PhoneMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CityMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.KodeCabangMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NPWPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PKPNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PajakKeluaranXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PPNBMMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PPNMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DPPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.NoColumnDatagrid1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CustomerNameColumnDatagrid1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdFakturColumnDatagrid1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoFakturColumnDatagrid1 = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.TanggalFakturColumn = New IxroRel.Control.VDataGridViewDateTimePickerColumn()
        Me.NoFakturPajakColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FakturInvColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.NoPajak1Column = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.NoPajak2Column = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.TipeDokColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Pajak1ColumnDatagrid1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PPNColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPPolumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pajak2Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPPBMColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AbaikanColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.I1Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.I2Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.I3Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II1Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II2Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II3Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II4Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II5Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II6Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II7Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II8Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II9Column = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NPWPColumnDatagrid1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PajakMAsukanXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.HasilPerhitunganPMMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.KompensasiPembetulanSpt2MultyTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.KompensasiPembetulanSptMultyTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.KompensasiKelebihanPPnMultyTypeTextbox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.PenyerahanJasaKenaPajakHasilMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PenyerahanBarangKenaPajakHasilMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PenyerahanJasaKenaPajakRpMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PenyerahanBarangKenaPajakRpMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PenyerahanJasaKenaPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PenyerahanBarangKenaPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.BagiPKPCheckBox = New System.Windows.Forms.CheckBox()
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.NoColumnDataGridView2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PemasokColumnDatagrid2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdFakturColumnDatagrid2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoFakturColumnDatagrid2 = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.TglFakturColumnDatagrid2 = New IxroRel.Control.VDataGridViewDateTimePickerColumn()
        Me.TglSSPColumnDatagrid2 = New IxroRel.Control.VDataGridViewDateTimePickerColumn()
        Me.TipeDokColumnDatagrid2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Pajak1ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PPNColumnDatagrid2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pajak2ColumnDatagrid2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPNBMColumnDatagrid2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AbaikanColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.I1ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.I2ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.I3ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II1ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II3ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II4ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II6ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.II9ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.III1ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.III2ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.III3ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.III4ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.III6ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.III7ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.III8ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.III9ColumnDatagrid2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NPWPColumnDatagrid2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IndukBagian1XtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.TidakTerutangPPNMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SeparatorControl1 = New DevExpress.XtraEditors.SeparatorControl()
        Me.JumlahPPNLabel = New System.Windows.Forms.Label()
        Me.DibebaskanPPNLabel = New System.Windows.Forms.Label()
        Me.PPNTidakDipungutLabel = New System.Windows.Forms.Label()
        Me.PPNDipungutPemungutPPNLabel = New System.Windows.Forms.Label()
        Me.PPNDipungutSendiriLabel = New System.Windows.Forms.Label()
        Me.JumlahSeluruhPenyerahanLabel = New System.Windows.Forms.Label()
        Me.JumlahDPPLabel = New System.Windows.Forms.Label()
        Me.DibebaskanDPPLabel = New System.Windows.Forms.Label()
        Me.DPPTidakDipungutLabel = New System.Windows.Forms.Label()
        Me.DPPDipungutPEmungutPPNLabel = New System.Windows.Forms.Label()
        Me.DPPDipungutSendiriLabel = New System.Windows.Forms.Label()
        Me.EksporLabel = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.IndukBagian2XtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.PPNKurangLebihBayarKrnaPembetulanRadioButton = New System.Windows.Forms.RadioButton()
        Me.PPNKurangLebihBayarRadioButton = New System.Windows.Forms.RadioButton()
        Me.JumlahLebihBayarOlehGroupBox = New System.Windows.Forms.GroupBox()
        Me.DikompensasikanKeMasaPajakDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.DikembalikanResultGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PengembalianPendahuluanPasal17DRadioButton = New System.Windows.Forms.RadioButton()
        Me.PengembailanPendahuluanPasal17CRadioButton = New System.Windows.Forms.RadioButton()
        Me.ProsedurBiasaPasal17DRadioButton = New System.Windows.Forms.RadioButton()
        Me.ProsedurBiasaPasal17CRadioButton = New System.Windows.Forms.RadioButton()
        Me.Pasal9Ayat4CRadioButton = New System.Windows.Forms.RadioButton()
        Me.DikembalikanResitusiRadioButton = New System.Windows.Forms.RadioButton()
        Me.DikompensasikankemasapajakRadioButton = New System.Windows.Forms.RadioButton()
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton = New System.Windows.Forms.RadioButton()
        Me.PKPPasal9PPNCheckBox = New System.Windows.Forms.CheckBox()
        Me.NTPNMultyTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PPNDisetorDimukaMultyTypeTextbox = New IxroRel.Control.MultiTypeTextBox()
        Me.PPNKurangBayarLabel = New System.Windows.Forms.Label()
        Me.PajakMasukanDiperhitungkanLabel = New System.Windows.Forms.Label()
        Me.PPNKurangBayarKrnaPembetulanLabel = New System.Windows.Forms.Label()
        Me.PajakKeluaranDipungutSendiriLabel = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.JumlahKurangBayarTglDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.SeparatorControl2 = New DevExpress.XtraEditors.SeparatorControl()
        Me.SeparatorControl3 = New DevExpress.XtraEditors.SeparatorControl()
        Me.SeparatorControl7 = New DevExpress.XtraEditors.SeparatorControl()
        Me.IndukBagian3XtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.NTPNVTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.JumlahKurangBayarTelahDilunasiDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.SeparatorControl6 = New DevExpress.XtraEditors.SeparatorControl()
        Me.PPnBMKurangSPTDibetulkanVTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PPnBMDisetorDimukaTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NTPNIVTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.DilunasiTglIVDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.PPNTerutangMultyTypeTextbox = New IxroRel.Control.MultiTypeTextBox()
        Me.SuratKuasaKhususCheckBox = New System.Windows.Forms.CheckBox()
        Me.JabatanLampiranTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NamaLampiranTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.KuasaRadioButton = New System.Windows.Forms.RadioButton()
        Me.PKPRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.SSPPPNTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SSPPPnBMTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SSPPPnBMCheckBox = New System.Windows.Forms.CheckBox()
        Me.SSPPPNCheckBox = New System.Windows.Forms.CheckBox()
        Me.B3CheckBox = New System.Windows.Forms.CheckBox()
        Me.B2CheckBox = New System.Windows.Forms.CheckBox()
        Me.B1CheckBox = New System.Windows.Forms.CheckBox()
        Me.A2CheckBox = New System.Windows.Forms.CheckBox()
        Me.A1CheckBox = New System.Windows.Forms.CheckBox()
        Me.ABCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.NTPNIIIMultyTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PPNTerutangTextBoxt = New IxroRel.Control.MultiTypeTextBox()
        Me.JumlahPengenaaanPajakMultyTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PPnBMKurangPembetulanLabel = New System.Windows.Forms.Label()
        Me.PPnBMKurangBayarVLabel = New System.Windows.Forms.Label()
        Me.PPnBMDipungutSendiriLabel = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.DilunasiTglDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.SeparatorControl4 = New DevExpress.XtraEditors.SeparatorControl()
        Me.SeparatorControl5 = New DevExpress.XtraEditors.SeparatorControl()
        Me.ExporteSptXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.DelimiterComboBox = New System.Windows.Forms.ComboBox()
        Me.ToTglFakturPajakDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.ToTglInvoiceDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.FromTglInvoiceDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.FromTglFakturPajakDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.ToTglInvoiceLabel = New System.Windows.Forms.Label()
        Me.FromTglInvoiceLabel = New System.Windows.Forms.Label()
        Me.ToTglFakturPajakLabel = New System.Windows.Forms.Label()
        Me.FromTglFakturPajakLabel = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.TanggalInvoiceCheckBox = New System.Windows.Forms.CheckBox()
        Me.TanggalFakturPajakCheckBox = New System.Windows.Forms.CheckBox()
        Me.diPajakKeluaranCheckBox = New System.Windows.Forms.CheckBox()
        Me.VendorCheckBox = New System.Windows.Forms.CheckBox()
        Me.CustomerCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NoSPTMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.TanggalDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.MultiTypeTextBox2 = New IxroRel.Control.MultiTypeTextBox()
        Me.DariDatetimePicker = New System.Windows.Forms.DateTimePicker()
        Me.KeDatetimePicker = New System.Windows.Forms.DateTimePicker()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.VToolStrip1 = New IxroRel.Control.vToolStrip()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.EksportFakturPajakCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.EksportLawanTransaksiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BarangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LawanTransaksiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PajakKeluaranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturPajakKeluaranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PajakMasukanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturPajakMasukanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumenLainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturDokumenLainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EksportOnlinePajak = New System.Windows.Forms.ToolStripDropDownButton()
        Me.EksportInlinePajakPPN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.A1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.A2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.A3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.B2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.B3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ABToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndukToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FPSederhanaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.CompanyXtraTabPage.SuspendLayout()
        Me.PajakKeluaranXtraTabPage.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PajakMAsukanXtraTabPage.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IndukBagian1XtraTabPage.SuspendLayout()
        CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IndukBagian2XtraTabPage.SuspendLayout()
        Me.JumlahLebihBayarOlehGroupBox.SuspendLayout()
        Me.DikembalikanResultGroupBox.SuspendLayout()
        CType(Me.SeparatorControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorControl7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IndukBagian3XtraTabPage.SuspendLayout()
        CType(Me.SeparatorControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExporteSptXtraTabPage.SuspendLayout()
        Me.VToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(1283, 707)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 34
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 106)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.CompanyXtraTabPage
        Me.XtraTabControl1.Size = New System.Drawing.Size(1347, 595)
        Me.XtraTabControl1.TabIndex = 5
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.CompanyXtraTabPage, Me.PajakKeluaranXtraTabPage, Me.PajakMAsukanXtraTabPage, Me.IndukBagian1XtraTabPage, Me.IndukBagian2XtraTabPage, Me.IndukBagian3XtraTabPage, Me.ExporteSptXtraTabPage})
        '
        'CompanyXtraTabPage
        '
        Me.CompanyXtraTabPage.AutoScroll = True
        Me.CompanyXtraTabPage.Controls.Add(Me.WajibPPnBMCheckBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.AddressTextBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.Label3)
        Me.CompanyXtraTabPage.Controls.Add(Me.SeparatorTaxMultiTypeTextBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.Label7)
        Me.CompanyXtraTabPage.Controls.Add(Me.UsahaMultiTypeTextBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.Label6)
        Me.CompanyXtraTabPage.Controls.Add(Me.KLUMultiTypeTextBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.Label10)
        Me.CompanyXtraTabPage.Controls.Add(Me.NoHPMultiTypeTextBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.Label9)
        Me.CompanyXtraTabPage.Controls.Add(Me.PhoneMultiTypeTextBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.Label5)
        Me.CompanyXtraTabPage.Controls.Add(Me.CityMultiTypeTextBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.Label4)
        Me.CompanyXtraTabPage.Controls.Add(Me.KodeCabangMultiTypeTextBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.Label8)
        Me.CompanyXtraTabPage.Controls.Add(Me.NPWPMultiTypeTextBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.Label2)
        Me.CompanyXtraTabPage.Controls.Add(Me.PKPNameMultiTypeTextBox)
        Me.CompanyXtraTabPage.Controls.Add(Me.Label1)
        Me.CompanyXtraTabPage.Name = "CompanyXtraTabPage"
        Me.CompanyXtraTabPage.Size = New System.Drawing.Size(1341, 567)
        Me.CompanyXtraTabPage.Text = "Perusahaan"
        '
        'WajibPPnBMCheckBox
        '
        Me.WajibPPnBMCheckBox.AutoSize = True
        Me.WajibPPnBMCheckBox.Location = New System.Drawing.Point(342, 21)
        Me.WajibPPnBMCheckBox.Name = "WajibPPnBMCheckBox"
        Me.WajibPPnBMCheckBox.Size = New System.Drawing.Size(91, 17)
        Me.WajibPPnBMCheckBox.TabIndex = 7
        Me.WajibPPnBMCheckBox.Text = "Wajib PPn BM"
        Me.WajibPPnBMCheckBox.UseVisualStyleBackColor = True
        '
        'AddressTextBox
        '
        Me.AddressTextBox.AcceptButton = Nothing
        Me.AddressTextBox.AllowTextEmpty = False
        Me.AddressTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AddressTextBox.CancelButton = Nothing
        Me.AddressTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AddressTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AddressTextBox.CueText = ""
        Me.AddressTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddressTextBox.DefaultValue = ""
        Me.AddressTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddressTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AddressTextBox.Location = New System.Drawing.Point(81, 73)
        Me.AddressTextBox.MaxLength = 100
        Me.AddressTextBox.MessageBoxTitle = ""
        Me.AddressTextBox.Multiline = True
        Me.AddressTextBox.MustFill = False
        Me.AddressTextBox.Name = "AddressTextBox"
        Me.AddressTextBox.Reformat = True
        Me.AddressTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressTextBox.ShowErrorProvider = False
        Me.AddressTextBox.Size = New System.Drawing.Size(224, 80)
        Me.AddressTextBox.TabIndex = 10
        Me.AddressTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoLimit
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Alamat"
        '
        'SeparatorTaxMultiTypeTextBox
        '
        Me.SeparatorTaxMultiTypeTextBox.AcceptButton = Nothing
        Me.SeparatorTaxMultiTypeTextBox.AllowTextEmpty = False
        Me.SeparatorTaxMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SeparatorTaxMultiTypeTextBox.CancelButton = Nothing
        Me.SeparatorTaxMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SeparatorTaxMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SeparatorTaxMultiTypeTextBox.CueText = ""
        Me.SeparatorTaxMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SeparatorTaxMultiTypeTextBox.DefaultValue = ""
        Me.SeparatorTaxMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SeparatorTaxMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SeparatorTaxMultiTypeTextBox.Location = New System.Drawing.Point(126, 240)
        Me.SeparatorTaxMultiTypeTextBox.MaxLength = 100
        Me.SeparatorTaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.SeparatorTaxMultiTypeTextBox.MustFill = False
        Me.SeparatorTaxMultiTypeTextBox.Name = "SeparatorTaxMultiTypeTextBox"
        Me.SeparatorTaxMultiTypeTextBox.Reformat = True
        Me.SeparatorTaxMultiTypeTextBox.ShowErrorProvider = False
        Me.SeparatorTaxMultiTypeTextBox.Size = New System.Drawing.Size(179, 21)
        Me.SeparatorTaxMultiTypeTextBox.TabIndex = 16
        Me.SeparatorTaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoLimit
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 243)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Separaator Tax [1 && 2]"
        '
        'UsahaMultiTypeTextBox
        '
        Me.UsahaMultiTypeTextBox.AcceptButton = Nothing
        Me.UsahaMultiTypeTextBox.AllowTextEmpty = False
        Me.UsahaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UsahaMultiTypeTextBox.CancelButton = Nothing
        Me.UsahaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UsahaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UsahaMultiTypeTextBox.CueText = ""
        Me.UsahaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UsahaMultiTypeTextBox.DefaultValue = ""
        Me.UsahaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UsahaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UsahaMultiTypeTextBox.Location = New System.Drawing.Point(81, 213)
        Me.UsahaMultiTypeTextBox.MaxLength = 100
        Me.UsahaMultiTypeTextBox.MessageBoxTitle = ""
        Me.UsahaMultiTypeTextBox.MustFill = False
        Me.UsahaMultiTypeTextBox.Name = "UsahaMultiTypeTextBox"
        Me.UsahaMultiTypeTextBox.Reformat = True
        Me.UsahaMultiTypeTextBox.ShowErrorProvider = False
        Me.UsahaMultiTypeTextBox.Size = New System.Drawing.Size(224, 21)
        Me.UsahaMultiTypeTextBox.TabIndex = 14
        Me.UsahaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoLimit
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 216)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Usaha"
        '
        'KLUMultiTypeTextBox
        '
        Me.KLUMultiTypeTextBox.AcceptButton = Nothing
        Me.KLUMultiTypeTextBox.AllowTextEmpty = False
        Me.KLUMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.KLUMultiTypeTextBox.CancelButton = Nothing
        Me.KLUMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.KLUMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.KLUMultiTypeTextBox.CueText = ""
        Me.KLUMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.KLUMultiTypeTextBox.DefaultValue = ""
        Me.KLUMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KLUMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.KLUMultiTypeTextBox.Location = New System.Drawing.Point(380, 213)
        Me.KLUMultiTypeTextBox.MaxLength = 100
        Me.KLUMultiTypeTextBox.MessageBoxTitle = ""
        Me.KLUMultiTypeTextBox.MustFill = False
        Me.KLUMultiTypeTextBox.Name = "KLUMultiTypeTextBox"
        Me.KLUMultiTypeTextBox.Reformat = True
        Me.KLUMultiTypeTextBox.ShowErrorProvider = False
        Me.KLUMultiTypeTextBox.Size = New System.Drawing.Size(224, 21)
        Me.KLUMultiTypeTextBox.TabIndex = 15
        Me.KLUMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoLimit
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(329, 216)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(25, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "KLU"
        '
        'NoHPMultiTypeTextBox
        '
        Me.NoHPMultiTypeTextBox.AcceptButton = Nothing
        Me.NoHPMultiTypeTextBox.AllowTextEmpty = False
        Me.NoHPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NoHPMultiTypeTextBox.CancelButton = Nothing
        Me.NoHPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NoHPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NoHPMultiTypeTextBox.CueText = ""
        Me.NoHPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NoHPMultiTypeTextBox.DefaultValue = ""
        Me.NoHPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NoHPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NoHPMultiTypeTextBox.Location = New System.Drawing.Point(380, 186)
        Me.NoHPMultiTypeTextBox.MaxLength = 100
        Me.NoHPMultiTypeTextBox.MessageBoxTitle = ""
        Me.NoHPMultiTypeTextBox.MustFill = False
        Me.NoHPMultiTypeTextBox.Name = "NoHPMultiTypeTextBox"
        Me.NoHPMultiTypeTextBox.Reformat = True
        Me.NoHPMultiTypeTextBox.ShowErrorProvider = False
        Me.NoHPMultiTypeTextBox.Size = New System.Drawing.Size(224, 21)
        Me.NoHPMultiTypeTextBox.TabIndex = 13
        Me.NoHPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(329, 189)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "No HP"
        '
        'PhoneMultiTypeTextBox
        '
        Me.PhoneMultiTypeTextBox.AcceptButton = Nothing
        Me.PhoneMultiTypeTextBox.AllowTextEmpty = False
        Me.PhoneMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PhoneMultiTypeTextBox.CancelButton = Nothing
        Me.PhoneMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PhoneMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PhoneMultiTypeTextBox.CueText = ""
        Me.PhoneMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PhoneMultiTypeTextBox.DefaultValue = ""
        Me.PhoneMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PhoneMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PhoneMultiTypeTextBox.Location = New System.Drawing.Point(81, 186)
        Me.PhoneMultiTypeTextBox.MaxLength = 100
        Me.PhoneMultiTypeTextBox.MessageBoxTitle = ""
        Me.PhoneMultiTypeTextBox.MustFill = False
        Me.PhoneMultiTypeTextBox.Name = "PhoneMultiTypeTextBox"
        Me.PhoneMultiTypeTextBox.Reformat = True
        Me.PhoneMultiTypeTextBox.ShowErrorProvider = False
        Me.PhoneMultiTypeTextBox.Size = New System.Drawing.Size(224, 21)
        Me.PhoneMultiTypeTextBox.TabIndex = 12
        Me.PhoneMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 189)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "No Telp"
        '
        'CityMultiTypeTextBox
        '
        Me.CityMultiTypeTextBox.AcceptButton = Nothing
        Me.CityMultiTypeTextBox.AllowTextEmpty = False
        Me.CityMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CityMultiTypeTextBox.CancelButton = Nothing
        Me.CityMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CityMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CityMultiTypeTextBox.CueText = ""
        Me.CityMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CityMultiTypeTextBox.DefaultValue = ""
        Me.CityMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CityMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CityMultiTypeTextBox.Location = New System.Drawing.Point(81, 159)
        Me.CityMultiTypeTextBox.MaxLength = 100
        Me.CityMultiTypeTextBox.MessageBoxTitle = ""
        Me.CityMultiTypeTextBox.MustFill = False
        Me.CityMultiTypeTextBox.Name = "CityMultiTypeTextBox"
        Me.CityMultiTypeTextBox.Reformat = True
        Me.CityMultiTypeTextBox.ShowErrorProvider = False
        Me.CityMultiTypeTextBox.Size = New System.Drawing.Size(224, 21)
        Me.CityMultiTypeTextBox.TabIndex = 11
        Me.CityMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoLimit
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Kota"
        '
        'KodeCabangMultiTypeTextBox
        '
        Me.KodeCabangMultiTypeTextBox.AcceptButton = Nothing
        Me.KodeCabangMultiTypeTextBox.AllowTextEmpty = False
        Me.KodeCabangMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.KodeCabangMultiTypeTextBox.CancelButton = Nothing
        Me.KodeCabangMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.KodeCabangMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.KodeCabangMultiTypeTextBox.CueText = ""
        Me.KodeCabangMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.KodeCabangMultiTypeTextBox.DefaultValue = ""
        Me.KodeCabangMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KodeCabangMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.KodeCabangMultiTypeTextBox.Location = New System.Drawing.Point(406, 49)
        Me.KodeCabangMultiTypeTextBox.MaxLength = 100
        Me.KodeCabangMultiTypeTextBox.MessageBoxTitle = ""
        Me.KodeCabangMultiTypeTextBox.MustFill = False
        Me.KodeCabangMultiTypeTextBox.Name = "KodeCabangMultiTypeTextBox"
        Me.KodeCabangMultiTypeTextBox.Reformat = True
        Me.KodeCabangMultiTypeTextBox.ShowErrorProvider = False
        Me.KodeCabangMultiTypeTextBox.Size = New System.Drawing.Size(198, 21)
        Me.KodeCabangMultiTypeTextBox.TabIndex = 9
        Me.KodeCabangMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoLimit
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(329, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Kode Cabang"
        '
        'NPWPMultiTypeTextBox
        '
        Me.NPWPMultiTypeTextBox.AcceptButton = Nothing
        Me.NPWPMultiTypeTextBox.AllowTextEmpty = False
        Me.NPWPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NPWPMultiTypeTextBox.CancelButton = Nothing
        Me.NPWPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NPWPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NPWPMultiTypeTextBox.CueText = ""
        Me.NPWPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NPWPMultiTypeTextBox.DefaultValue = ""
        Me.NPWPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NPWPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NPWPMultiTypeTextBox.Location = New System.Drawing.Point(81, 46)
        Me.NPWPMultiTypeTextBox.MaxLength = 100
        Me.NPWPMultiTypeTextBox.MessageBoxTitle = ""
        Me.NPWPMultiTypeTextBox.MustFill = False
        Me.NPWPMultiTypeTextBox.Name = "NPWPMultiTypeTextBox"
        Me.NPWPMultiTypeTextBox.Reformat = True
        Me.NPWPMultiTypeTextBox.ShowErrorProvider = False
        Me.NPWPMultiTypeTextBox.Size = New System.Drawing.Size(224, 21)
        Me.NPWPMultiTypeTextBox.TabIndex = 8
        Me.NPWPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoLimit
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "NPWP"
        '
        'PKPNameMultiTypeTextBox
        '
        Me.PKPNameMultiTypeTextBox.AcceptButton = Nothing
        Me.PKPNameMultiTypeTextBox.AllowTextEmpty = False
        Me.PKPNameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PKPNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.PKPNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PKPNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PKPNameMultiTypeTextBox.CueText = ""
        Me.PKPNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PKPNameMultiTypeTextBox.DefaultValue = ""
        Me.PKPNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PKPNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PKPNameMultiTypeTextBox.Location = New System.Drawing.Point(81, 19)
        Me.PKPNameMultiTypeTextBox.MaxLength = 100
        Me.PKPNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.PKPNameMultiTypeTextBox.MustFill = False
        Me.PKPNameMultiTypeTextBox.Name = "PKPNameMultiTypeTextBox"
        Me.PKPNameMultiTypeTextBox.Reformat = True
        Me.PKPNameMultiTypeTextBox.ShowErrorProvider = False
        Me.PKPNameMultiTypeTextBox.Size = New System.Drawing.Size(224, 21)
        Me.PKPNameMultiTypeTextBox.TabIndex = 6
        Me.PKPNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NoLimit
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nama PKP"
        '
        'PajakKeluaranXtraTabPage
        '
        Me.PajakKeluaranXtraTabPage.AutoScroll = True
        Me.PajakKeluaranXtraTabPage.Controls.Add(Me.GroupBox2)
        Me.PajakKeluaranXtraTabPage.Controls.Add(Me.GroupBox1)
        Me.PajakKeluaranXtraTabPage.Controls.Add(Me.VDataGridView1)
        Me.PajakKeluaranXtraTabPage.Name = "PajakKeluaranXtraTabPage"
        Me.PajakKeluaranXtraTabPage.Size = New System.Drawing.Size(1341, 567)
        Me.PajakKeluaranXtraTabPage.Text = "Pajak Keluaran"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.PPNBMMultiTypeTextBox)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.PPNMultiTypeTextBox)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.DPPMultiTypeTextBox)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(563, 409)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(356, 132)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Fatur Pajak Yang Ditanggung"
        '
        'PPNBMMultiTypeTextBox
        '
        Me.PPNBMMultiTypeTextBox.AcceptButton = Nothing
        Me.PPNBMMultiTypeTextBox.AllowTextEmpty = False
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
