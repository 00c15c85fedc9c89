Partial Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        KodePosMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label13 = New System.Windows.Forms.Label()
        KLUMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        JenisUsahaMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        NegaraMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        NoFaksimiliMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        NoTelponMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        NamaWajibPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        AlamatMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        KotaMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        KelurahanKecamatanMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label12 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        NamaKonsultanPublikNPWPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label20 = New System.Windows.Forms.Label()
        NamaKantorKonsultanPajakNPWPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label21 = New System.Windows.Forms.Label()
        NamaAkuntanPublikNPWPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label19 = New System.Windows.Forms.Label()
        NamaKantorAkuntanPublikNPWPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label18 = New System.Windows.Forms.Label()
        GroupBox3 = New System.Windows.Forms.GroupBox()
        OpiniTdakAdaOpiniRadioButton = New System.Windows.Forms.RadioButton()
        OpiniTdakWajarRadioButton = New System.Windows.Forms.RadioButton()
        OpiniWajarDngnPengecualianRadioButton = New System.Windows.Forms.RadioButton()
        OpiniWajarTanpaPengecualianRadioButton = New System.Windows.Forms.RadioButton()
        GroupBox2 = New System.Windows.Forms.GroupBox()
        PembukuanTidakDiauditRadioButton = New System.Windows.Forms.RadioButton()
        PembukuanDiauditRadioButton = New System.Windows.Forms.RadioButton()
        NamaKonsultanPublikMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        NamaKantorKonsultanPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        NamaAkuntanPublikMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        NamaKantorAkuntanPublikMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label14 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label17 = New System.Windows.Forms.Label()
        XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        BatasanPenghasilanKenaPajakDataGridView = New IxroRel.Control.VDataGridView()
        LebihDariColumnDatagridBatasan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        SampaiDenganColumnDatagridBatasan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        TarifColumnDatagridBatasan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Label26 = New System.Windows.Forms.Label()
        AyatMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        PasalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        TentangMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        UndangUndangNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label22 = New System.Windows.Forms.Label()
        Label23 = New System.Windows.Forms.Label()
        Label24 = New System.Windows.Forms.Label()
        Label25 = New System.Windows.Forms.Label()
        XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        XtraTabPage13 = New DevExpress.XtraTab.XtraTabPage()
        TipeAkun1771IComboBox = New IxroRel.Control.MultiColumnComboBox()
        CloseButton = New System.Windows.Forms.Button()
        KanakKananButton1771i = New System.Windows.Forms.Button()
        KiriButton1771i = New System.Windows.Forms.Button()
        KiriKiriButton1771i = New System.Windows.Forms.Button()
        KananButton1771i = New System.Windows.Forms.Button()
        DataGridViewAkunAkun21771i = New IxroRel.Control.VDataGridView()
        NoAkunDataGridViewAkunAkun21771i = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamaAkunDataGridViewAkunAkun21771i = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewAkunAkun1771I = New IxroRel.Control.VDataGridView()
        NoAkunColumnDataGridViewAkunAkun1771I = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamaAkunColumnDataGridViewAkunAkun1771I = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Label33 = New System.Windows.Forms.Label()
        XtraTabPage14 = New DevExpress.XtraTab.XtraTabPage()
        SelisihPenyusulanAmortisasiFiskalComboBox1771i = New System.Windows.Forms.ComboBox()
        KondisiNilaiComboBox1771i = New System.Windows.Forms.ComboBox()
        Label32 = New System.Windows.Forms.Label()
        Label31 = New System.Windows.Forms.Label()
        Label30 = New System.Windows.Forms.Label()
        XtraTabPage15 = New DevExpress.XtraTab.XtraTabPage()
        AtauBaris1771IMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label29 = New System.Windows.Forms.Label()
        DataGridViewDenganPerhitunganIsian1771i = New IxroRel.Control.VDataGridView()
        DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i = New System.Windows.Forms.DataGridViewComboBoxColumn()
        BarisColumnDataGridViewDenganPerhitunganIsian1771i = New System.Windows.Forms.DataGridViewTextBoxColumn()
        TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i = New IxroRel.Control.MultiTypeTextBox()
        Label28 = New System.Windows.Forms.Label()
        AtauBarisIniDiisiDngnNilaiCheckBox1771i = New System.Windows.Forms.CheckBox()
        Label27 = New System.Windows.Forms.Label()
        DataGridViewPERHITUNGANPENGHASILANNETOFISKAL = New IxroRel.Control.VDataGridView()
        KosongColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Kosong2ColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        UraianColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        XtraTabControl3 = New DevExpress.XtraTab.XtraTabControl()
        XtraTabPage16 = New DevExpress.XtraTab.XtraTabPage()
        TipeAkun1771iiComboBox = New IxroRel.Control.MultiColumnComboBox()
        KananKanan1771iiButton = New System.Windows.Forms.Button()
        Kiri1771iiButton = New System.Windows.Forms.Button()
        KiriKiri1771iiButton = New System.Windows.Forms.Button()
        Kanan1771iiButton = New System.Windows.Forms.Button()
        Akun21771iiDataGridView = New IxroRel.Control.VDataGridView()
        NoAkunColumnAkun21771iiDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamaAkunColumnAkun21771iiDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Akun1771iiDataGridView = New IxroRel.Control.VDataGridView()
        NoAkunColumnAkun1771iiDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamaAkunColumnAkun1771iiDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Label34 = New System.Windows.Forms.Label()
        XtraTabPage17 = New DevExpress.XtraTab.XtraTabPage()
        AtatuBarisNilai1771IIGroupBox = New System.Windows.Forms.GroupBox()
        Label3 = New System.Windows.Forms.Label()
        Label52 = New System.Windows.Forms.Label()
        BebanLainLain1771iiMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label51 = New System.Windows.Forms.Label()
        Beban1771iiMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        HargaPokokPenjualan1771iiMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        AtauBarisIniDisiNilaiChechkBox1771ii = New System.Windows.Forms.CheckBox()
        Label40 = New System.Windows.Forms.Label()
        PerincianHargaPokokDataGridView = New IxroRel.Control.VDataGridView()
        KosongColumnPerincianHargaPokokDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NoColumnPerincianHargaPokokDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        UraianColumnPerincianHargaPokokDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        XtraTabPage6 = New DevExpress.XtraTab.XtraTabPage()
        Label35 = New System.Windows.Forms.Label()
        KreditPajakdalamNegeriDataGridView = New IxroRel.Control.VDataGridView()
        NoColumnKreditPajakdalamNegeriDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamadanNPWPColumnKreditPajakdalamNegeriDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        JenisPenghColumnKreditPajakdalamNegeriDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        RupiahColumnKreditPajakdalamNegeriDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        PajakPenghColumnKreditPajakdalamNegeriDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NomorBuktiColumnKreditPajakdalamNegeriDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        TglBuktiColumnKreditPajakdalamNegeriDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        XtraTabPage7 = New DevExpress.XtraTab.XtraTabPage()
        Label37 = New System.Windows.Forms.Label()
        PenghasilanYgTdkTrmsukObjekPajakDataGridView = New IxroRel.Control.VDataGridView()
        NoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        JenisPenghasilanColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Label36 = New System.Windows.Forms.Label()
        PPhFinalDataGridView = New IxroRel.Control.VDataGridView()
        NoColumnPPhFinalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        JenisPenghasilanColumnPPhFinalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DasarPajakColumnPPhFinalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        TarifPersenColumnPPhFinalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        PPhColumnPPhFinalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        XtraTabPage8 = New DevExpress.XtraTab.XtraTabPage()
        Label38 = New System.Windows.Forms.Label()
        DaftarSusunanPengurusDataGridView = New IxroRel.Control.VDataGridView()
        NoColumnDaftarSusunanPengurusDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamaDanAlamatColumnDaftarSusunanPengurusDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NPWPColumnDaftarSusunanPengurusDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        JabatanColumnDaftarSusunanPengurusDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Label39 = New System.Windows.Forms.Label()
        DaftarPemegangSahamDataGridView = New IxroRel.Control.VDataGridView()
        NoColumnDaftarPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamaDanAlamatColumnDaftarPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NPWPColumnDaftarPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        ModalDisektorColumnDaftarPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        PersenColumnDaftarPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DividenColumnDaftarPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        XtraTabPage9 = New DevExpress.XtraTab.XtraTabPage()
        Label43 = New System.Windows.Forms.Label()
        DaftarPiutangPemegangSahamDataGridView = New IxroRel.Control.VDataGridView()
        NoColumnDaftarPiutangPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NAmaDanAlamatColumnDaftarPiutangPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NPWPColumnDaftarPiutangPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        PinjamanColumnDaftarPiutangPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        TahunColumnDaftarPiutangPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        BungaColumnDaftarPiutangPemegangSahamDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Label42 = New System.Windows.Forms.Label()
        DaftarUtangDariPemegangDataGridView = New IxroRel.Control.VDataGridView()
        NoColumnDaftarUtangDariPemegangDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamaDanAlamatColumnDaftarUtangDariPemegangDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NPWPColumnDaftarUtangDariPemegangDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        TahunColumnDaftarUtangDariPemegangDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        BungaThColumnDaftarUtangDariPemegangDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Label41 = New System.Windows.Forms.Label()
        DaftarPenyertaanModalDataGridView = New IxroRel.Control.VDataGridView()
        NoColumnDaftarPenyertaanModalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamaDanAlamatColumnDaftarPenyertaanModalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NPWPColumnDaftarPenyertaanModalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        ModalColumnDaftarPenyertaanModalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        PersenColumnDaftarPenyertaanModalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        XtraTabPage10 = New DevExpress.XtraTab.XtraTabPage()
        Label44 = New System.Windows.Forms.Label()
        DataGridView1771Ke2 = New IxroRel.Control.VDataGridView()
        DikurangiDitambahColumnDataGridView1771Ke2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        BArisColumnDataGridView1771Ke2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DikaliTarifPPhColumnDataGridView1771Ke2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridView1771 = New IxroRel.Control.VDataGridView()
        KosongColumnDataGridView1771 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Kosong2ColumnDataGridView1771 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Kosong3ColumnDataGridView1771 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NoColumnDataGridView1771 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Kosong4ColumnDataGridView1771 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CheckBoxKosongColumnDataGridView1771 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        UraianColumnDataGridView1771 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        RupiahColumnDataGridView1771 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        XtraTabPage11 = New DevExpress.XtraTab.XtraTabPage()
        Label49 = New System.Windows.Forms.Label()
        Label50 = New System.Windows.Forms.Label()
        Label47 = New System.Windows.Forms.Label()
        Label48 = New System.Windows.Forms.Label()
        Label46 = New System.Windows.Forms.Label()
        PendapatanSebelumPajak2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        PendapatanSebelumPajak1MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        PengembalianPenguranganKreditPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        JumlahPPhYgTerutangMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        PenghasilanKenaPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        PPhYgTerutangMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        PendapatanSebelumPajak3MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Label45 = New System.Windows.Forms.Label()
        KompensasiKerugianMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        KoreksiFiskalDataGridView = New IxroRel.Control.VDataGridView()
        NoAkunColumnKoreksiFiskalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamaAkunColumnKoreksiFiskalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        SaldoAkuntansiColumnKoreksiFiskalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        KoreksiFiskalColumnKoreksiFiskalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        SaldoFiskalColumnKoreksiFiskalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        XtraTabPage12 = New DevExpress.XtraTab.XtraTabPage()
        AktivaTetapDataGridView = New IxroRel.Control.VDataGridView()
        NoAktivaColumnAktivaTetapDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NamaAktivaColumnAktivaTetapDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        PersenDiperbolehkanColumnAktivaTetapDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        GroupBox1 = New System.Windows.Forms.GroupBox()
        TahunBukuKeDateTimePicker = New System.Windows.Forms.DateTimePicker()
        SampaiDenganLabel = New System.Windows.Forms.Label()
        TahunBukuDariDateTimePicker = New System.Windows.Forms.DateTimePicker()
        TahunPajakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        TahunBukuSPTRadioButton = New System.Windows.Forms.RadioButton()
        TahunPajakSPTRadioButton = New System.Windows.Forms.RadioButton()
        NoFormulirMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        TanggalDateTimePicker = New System.Windows.Forms.DateTimePicker()
        SaveButton = New System.Windows.Forms.Button()
        VToolStrip1 = New IxroRel.Control.vToolStrip()
        ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        A1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        A2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        A3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        B2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        B3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        ABToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        IndukToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        FPSederhanaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        LabaRugiFiskalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        LabaRugiKoreksiFiskalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        LembaranLabaRugiKoreksiFiskalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabControl1.SuspendLayout()
        XtraTabPage1.SuspendLayout()
        XtraTabPage2.SuspendLayout()
        GroupBox3.SuspendLayout()
        GroupBox2.SuspendLayout()
        XtraTabPage3.SuspendLayout()
        CType(BatasanPenghasilanKenaPajakDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage4.SuspendLayout()
        CType(XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabControl2.SuspendLayout()
        XtraTabPage13.SuspendLayout()
        CType(DataGridViewAkunAkun21771i, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridViewAkunAkun1771I, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage14.SuspendLayout()
        XtraTabPage15.SuspendLayout()
        CType(DataGridViewDenganPerhitunganIsian1771i, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridViewPERHITUNGANPENGHASILANNETOFISKAL, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage5.SuspendLayout()
        CType(XtraTabControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabControl3.SuspendLayout()
        XtraTabPage16.SuspendLayout()
        CType(Akun21771iiDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Akun1771iiDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage17.SuspendLayout()
        AtatuBarisNilai1771IIGroupBox.SuspendLayout()
        CType(PerincianHargaPokokDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage6.SuspendLayout()
        CType(KreditPajakdalamNegeriDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage7.SuspendLayout()
        CType(PenghasilanYgTdkTrmsukObjekPajakDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PPhFinalDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage8.SuspendLayout()
        CType(DaftarSusunanPengurusDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DaftarPemegangSahamDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage9.SuspendLayout()
        CType(DaftarPiutangPemegangSahamDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DaftarUtangDariPemegangDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DaftarPenyertaanModalDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage10.SuspendLayout()
        CType(DataGridView1771Ke2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView1771, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage11.SuspendLayout()
        CType(KoreksiFiskalDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        XtraTabPage12.SuspendLayout()
        CType(AktivaTetapDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupBox1.SuspendLayout()
        VToolStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' XtraTabControl1
        ' 
        XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        XtraTabControl1.Location = New System.Drawing.Point(12, 122)
        XtraTabControl1.Name = "XtraTabControl1"
        XtraTabControl1.SelectedTabPage = XtraTabPage1
        XtraTabControl1.Size = New System.Drawing.Size(750, 414)
        XtraTabControl1.TabIndex = 0
        XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {XtraTabPage1, XtraTabPage2, XtraTabPage3, XtraTabPage4, XtraTabPage5, XtraTabPage6, XtraTabPage7, XtraTabPage8, XtraTabPage9, XtraTabPage10, XtraTabPage11, XtraTabPage12})
        ' 
        ' XtraTabPage1
        ' 
        XtraTabPage1.Controls.Add(KodePosMultiTypeTextBox)
        XtraTabPage1.Controls.Add(Label13)
        XtraTabPage1.Controls.Add(KLUMultiTypeTextBox)
        XtraTabPage1.Controls.Add(JenisUsahaMultiTypeTextBox)
        XtraTabPage1.Controls.Add(NegaraMultiTypeTextBox)
        XtraTabPage1.Controls.Add(NoFaksimiliMultiTypeTextBox)
        XtraTabPage1.Controls.Add(NoTelponMultiTypeTextBox)
        XtraTabPage1.Controls.Add(NamaWajibPajakMultiTypeTextBox)
        XtraTabPage1.Controls.Add(AlamatMultiTypeTextBox)
        XtraTabPage1.Controls.Add(KotaMultiTypeTextBox)
        XtraTabPage1.Controls.Add(KelurahanKecamatanMultiTypeTextBox)
        XtraTabPage1.Controls.Add(Label12)
        XtraTabPage1.Controls.Add(Label8)
        XtraTabPage1.Controls.Add(Label9)
        XtraTabPage1.Controls.Add(Label10)
        XtraTabPage1.Controls.Add(Label11)
        XtraTabPage1.Controls.Add(Label6)
        XtraTabPage1.Controls.Add(Label7)
        XtraTabPage1.Controls.Add(Label5)
        XtraTabPage1.Controls.Add(Label4)
        XtraTabPage1.Name = "XtraTabPage1"
        XtraTabPage1.Size = New System.Drawing.Size(744, 386)
        XtraTabPage1.Text = "Perusahaan"
        ' 
        ' KodePosMultiTypeTextBox
        ' 
        KodePosMultiTypeTextBox.AcceptButton = Nothing
        KodePosMultiTypeTextBox.AllowTextEmpty = False
        KodePosMultiTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        KodePosMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        KodePosMultiTypeTextBox.CancelButton = Nothing
        KodePosMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic)
        KodePosMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        KodePosMultiTypeTextBox.CueText = ""
        KodePosMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        KodePosMultiTypeTextBox.DefaultValue = ""
        KodePosMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(192))
        KodePosMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        KodePosMultiTypeTextBox.Location = New System.Drawing.Point(533, 125)
        KodePosMultiTypeTextBox.MaxLength = 100
        KodePosMultiTypeTextBox.MessageBoxTitle = ""
        KodePosMultiTypeTextBox.MustFill = False
        KodePosMultiTypeTextBox.Name = "KodePosMultiTypeTextBox"
        KodePosMultiTypeTextBox.Reformat = True
        KodePosMultiTypeTextBox.ShowErrorProvider = False
        KodePosMultiTypeTextBox.Size = New System.Drawing.Size(167, 21)
        KodePosMultiTypeTextBox.TabIndex = 11
        KodePosMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        ' 
        ' Label13
        ' 
        Label13.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Label13.AutoSize = True
        Label13.Location = New System.Drawing.Point(476, 128)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(51, 13)
        Label13.TabIndex = 24
        Label13.Text = "Kode Pos"
        ' 
        ' KLUMultiTypeTextBox
        ' 
        KLUMultiTypeTextBox.AcceptButton = Nothing
        KLUMultiTypeTextBox.AllowTextEmpty = False
        KLUMultiTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        KLUMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        KLUMultiTypeTextBox.CancelButton = Nothing
        KLUMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic)
        KLUMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        KLUMultiTypeTextBox.CueText = ""
        KLUMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        KLUMultiTypeTextBox.DefaultValue = ""
        KLUMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(192))
        KLUMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        KLUMultiTypeTextBox.Location = New System.Drawing.Point(142, 283)
        KLUMultiTypeTextBox.MaxLength = 100
        KLUMultiTypeTextBox.MessageBoxTitle = ""
        KLUMultiTypeTextBox.MustFill = False
        KLUMultiTypeTextBox.Name = "KLUMultiTypeTextBox"
        KLUMultiTypeTextBox.Reformat = True
        KLUMultiTypeTextBox.ShowErrorProvider = False
        KLUMultiTypeTextBox.Size = New System.Drawing.Size(558, 21)
        KLUMultiTypeTextBox.TabIndex = 16
        KLUMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        ' 
        ' JenisUsahaMultiTypeTextBox
        ' 
        JenisUsahaMultiTypeTextBox.AcceptButton = Nothing
        JenisUsahaMultiTypeTextBox.AllowTextEmpty = False
        JenisUsahaMultiTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        JenisUsahaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        JenisUsahaMultiTypeTextBox.CancelButton = Nothing
        JenisUsahaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic)
        JenisUsahaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        JenisUsahaMultiTypeTextBox.CueText = ""
        JenisUsahaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        JenisUsahaMultiTypeTextBox.DefaultValue = ""
        JenisUsahaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(192))
        JenisUsahaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        JenisUsahaMultiTypeTextBox.Location = New System.Drawing.Point(142, 252)
        JenisUsahaMultiTypeTextBox.MaxLength = 100
        JenisUsahaMultiTypeTextBox.MessageBoxTitle = ""
        JenisUsahaMultiTypeTextBox.MustFill = False
        JenisUsahaMultiTypeTextBox.Name = "JenisUsahaMultiTypeTextBox"
        JenisUsahaMultiTypeTextBox.Reformat = True
        JenisUsahaMultiTypeTextBox.ShowErrorProvider = False
        JenisUsahaMultiTypeTextBox.Size = New System.Drawing.Size(558, 21)
        JenisUsahaMultiTypeTextBox.TabIndex = 15
        JenisUsahaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        ' 
        ' NegaraMultiTypeTextBox
        ' 
        NegaraMultiTypeTextBox.AcceptButton = Nothing
        NegaraMultiTypeTextBox.AllowTextEmpty = False
        NegaraMultiTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        NegaraMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        NegaraMultiTypeTextBox.CancelButton = Nothing
        NegaraMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic)
        NegaraMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        NegaraMultiTypeTextBox.CueText = ""
        NegaraMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        NegaraMultiTypeTextBox.DefaultValue = ""
        NegaraMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(192))
        NegaraMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        NegaraMultiTypeTextBox.Location = New System.Drawing.Point(142, 222)
        NegaraMultiTypeTextBox.MaxLength = 100
        NegaraMultiTypeTextBox.MessageBoxTitle = ""
        NegaraMultiTypeTextBox.MustFill = False
        NegaraMultiTypeTextBox.Name = "NegaraMultiTypeTextBox"
        NegaraMultiTypeTextBox.Reformat = True
        NegaraMultiTypeTextBox.ShowErrorProvider = False
        NegaraMultiTypeTextBox.Size = New System.Drawing.Size(558, 21)
        NegaraMultiTypeTextBox.TabIndex = 14
        NegaraMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        ' 
        ' NoFaksimiliMultiTypeTextBox
        ' 
        NoFaksimiliMultiTypeTextBox.AcceptButton = Nothing
        NoFaksimiliMultiTypeTextBox.AllowTextEmpty = False
        NoFaksimiliMultiTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        NoFaksimiliMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        NoFaksimiliMultiTypeTextBox.CancelButton = Nothing
        NoFaksimiliMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic)
        NoFaksimiliMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        NoFaksimiliMultiTypeTextBox.CueText = ""
        NoFaksimiliMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        NoFaksimiliMultiTypeTextBox.DefaultValue = ""
        NoFaksimiliMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(192))
        NoFaksimiliMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        NoFaksimiliMultiTypeTextBox.Location = New System.Drawing.Point(142, 189)
        NoFaksimiliMultiTypeTextBox.MaxLength = 100
        NoFaksimiliMultiTypeTextBox.MessageBoxTitle = ""
        NoFaksimiliMultiTypeTextBox.MustFill = False
        NoFaksimiliMultiTypeTextBox.Name = "NoFaksimiliMultiTypeTextBox"
        NoFaksimiliMultiTypeTextBox.Reformat = True
        NoFaksimiliMultiTypeTextBox.ShowErrorProvider = False
        NoFaksimiliMultiTypeTextBox.Size = New System.Drawing.Size(558, 21)
        NoFaksimiliMultiTypeTextBox.TabIndex = 13
        NoFaksimiliMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        ' 
        ' NoTelponMultiTypeTextBox
        ' 
        NoTelponMultiTypeTextBox.AcceptButton = Nothing
        NoTelponMultiTypeTextBox.AllowTextEmpty = False
        NoTelponMultiTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        NoTelponMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        NoTelponMultiTypeTextBox.CancelButton = Nothing
        NoTelponMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic)
        NoTelponMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        NoTelponMultiTypeTextBox.CueText = ""
        NoTelponMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        NoTelponMultiTypeTextBox.DefaultValue = ""
        NoTelponMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(192))
        NoTelponMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        NoTelponMultiTypeTextBox.Location = New System.Drawing.Point(142, 159)
        NoTelponMultiTypeTextBox.MaxLength = 100
        NoTelponMultiTypeTextBox.MessageBoxTitle = ""
        NoTelponMultiTypeTextBox.MustFill = False
        NoTelponMultiTypeTextBox.Name = "NoTelponMultiTypeTextBox"
        NoTelponMultiTypeTextBox.Reformat = True
        NoTelponMultiTypeTextBox.ShowErrorProvider = False
        NoTelponMultiTypeTextBox.Size = New System.Drawing.Size(558, 21)
        NoTelponMultiTypeTextBox.TabIndex = 12
        NoTelponMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        ' 
        ' NamaWajibPajakMultiTypeTextBox
        ' 
        NamaWajibPajakMultiTypeTextBox.AcceptButton = Nothing
        NamaWajibPajakMultiTypeTextBox.AllowTextEmpty = False
        NamaWajibPajakMultiTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        NamaWajibPajakMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        NamaWajibPajakMultiTypeTextBox.CancelButton = Nothing
        NamaWajibPajakMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic)
        NamaWajibPajakMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        NamaWajibPajakMultiTypeTextBox.CueText = ""
        NamaWajibPajakMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        NamaWajibPajakMultiTypeTextBox.DefaultValue = ""
        NamaWajibPajakMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(192))
        NamaWajibPajakMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        NamaWajibPajakMultiTypeTextBox.Location = New System.Drawing.Point(142, 32)
        NamaWajibPajakMultiTypeTextBox.MaxLength = 100
        NamaWajibPajakMultiTypeTextBox.MessageBoxTitle = ""
        NamaWajibPajakMultiTypeTextBox.MustFill = False
        NamaWajibPajakMultiTypeTextBox.Name = "NamaWajibPajakMultiTypeTextBox"
        NamaWajibPajakMultiTypeTextBox.Reformat = True
        NamaWajibPajakMultiTypeTextBox.ShowErrorProvider = False
        NamaWajibPajakMultiTypeTextBox.Size = New System.Drawing.Size(558, 21)
        NamaWajibPajakMultiTypeTextBox.TabIndex = 7
        NamaWajibPajakMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        ' 
        ' AlamatMultiTypeTextBox
        ' 
        AlamatMultiTypeTextBox.AcceptButton = Nothing
        AlamatMultiTypeTextBox.AllowTextEmpty = False
        AlamatMultiTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        AlamatMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        AlamatMultiTypeTextBox.CancelButton = Nothing
        AlamatMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic)
        AlamatMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        AlamatMultiTypeTextBox.CueText = ""
        AlamatMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        AlamatMultiTypeTextBox.DefaultValue = ""
        AlamatMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(192))
        AlamatMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        AlamatMultiTypeTextBox.Location = New System.Drawing.Point(142, 62)
        AlamatMultiTypeTextBox.MaxLength = 100
        AlamatMultiTypeTextBox.MessageBoxTitle = ""
        AlamatMultiTypeTextBox.MustFill = False
        AlamatMultiTypeTextBox.Name = "AlamatMultiTypeTextBox"
        AlamatMultiTypeTextBox.Reformat = True
        AlamatMultiTypeTextBox.ShowErrorProvider = False
        AlamatMultiTypeTextBox.Size = New System.Drawing.Size(558, 21)
        AlamatMultiTypeTextBox.TabIndex = 8
        AlamatMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        ' 
        ' KotaMultiTypeTextBox
        ' 
        KotaMultiTypeTextBox.AcceptButton = Nothing
        KotaMultiTypeTextBox.AllowTextEmpty = False
        KotaMultiTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        KotaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        KotaMultiTypeTextBox.CancelButton = Nothing
        KotaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic)
        KotaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        KotaMultiTypeTextBox.CueText = ""
        KotaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        KotaMultiTypeTextBox.DefaultValue = ""
        KotaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(192))
        KotaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        KotaMultiTypeTextBox.Location = New System.Drawing.Point(142, 125)
        KotaMultiTypeTextBox.MaxLength = 100
        KotaMultiTypeTextBox.MessageBoxTitle = ""
        KotaMultiTypeTextBox.MustFill = False
        KotaMultiTypeTextBox.Name = "KotaMultiTypeTextBox"
        KotaMultiTypeTextBox.Reformat = True
        KotaMultiTypeTextBox.ShowErrorProvider = False
        KotaMultiTypeTextBox.Size = New System.Drawing.Size(328, 21)
        KotaMultiTypeTextBox.TabIndex = 10
        KotaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        ' 
        ' KelurahanKecamatanMultiTypeTextBox
        ' 
        KelurahanKecamatanMultiTypeTextBox.AcceptButton = Nothing
        KelurahanKecamatanMultiTypeTextBox.AllowTextEmpty = False
        KelurahanKecamatanMultiTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        KelurahanKecamatanMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        KelurahanKecamatanMultiTypeTextBox.CancelButton = Nothing
        KelurahanKecamatanMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic)
        KelurahanKecamatanMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        KelurahanKecamatanMultiTypeTextBox.CueText = ""
        KelurahanKecamatanMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        KelurahanKecamatanMultiTypeTextBox.DefaultValue = ""
        KelurahanKecamatanMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(192))
        KelurahanKecamatanMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        KelurahanKecamatanMultiTypeTextBox.Location = New System.Drawing.Point(142, 95)
        KelurahanKecamatanMultiTypeTextBox.MaxLength = 100
        KelurahanKecamatanMultiTypeTextBox.MessageBoxTitle = ""
        KelurahanKecamatanMultiTypeTextBox.MustFill = False
        KelurahanKecamatanMultiTypeTextBox.Name = "KelurahanKecamatanMultiTypeTextBox"
        KelurahanKecamatanMultiTypeTextBox.Reformat = True
        KelurahanKecamatanMultiTypeTextBox.ShowErrorProvider = False
        KelurahanKecamatanMultiTypeTextBox.Size = New System.Drawing.Size(558, 21)
        KelurahanKecamatanMultiTypeTextBox.TabIndex = 9
        KelurahanKecamatanMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        ' 
        ' Label12
        ' 
        Label12.AutoSize = True
        Label12.Location = New System.Drawing.Point(18, 286)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(25, 13)
        Label12.TabIndex = 8
        Label12.Text = "KLU"
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Location = New System.Drawing.Point(18, 255)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(64, 13)
        Label8.TabIndex = 7
        Label8.Text = "Jenis Usaha"
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Location = New System.Drawing.Point(18, 225)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(42, 13)
        Label9.TabIndex = 6
        Label9.Text = "Negara"
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.Location = New System.Drawing.Point(18, 192)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(65, 13)
        Label10.TabIndex = 5
        Label10.Text = "No. Faksimili"
        ' 
        ' Label11
        ' 
        Label11.AutoSize = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
