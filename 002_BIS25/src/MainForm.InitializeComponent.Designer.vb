Partial Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, True)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PeriodeToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CountToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.InfoToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.WarningToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DatabaseToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LoginToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TimeToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FacebookToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TwitterToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.InstagramToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AkunBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataAkunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KonsolidasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ByExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ByDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataKonsolidasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CostCenterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CostCenterBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarCostCenterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PelangganToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PelangganBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPelangganToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CekMembershipPelangganToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupplierBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataSupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataSalesmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KolektorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KolektorBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataKolektorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeknisiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeknisiBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTeknisiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarangDanJasaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PersediaanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PersediaanBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPersediaanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NonPersediaanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NonPersediaanBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataNonPersediaanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JasaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JasaBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataJasaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KelompokProductToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataKelompokProductToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KonsolidasiStokToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ByExcelToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ByDatabaseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarSNToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SNInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JadwalSalesPriceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JadwalPurchasePriceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerubahanSNToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerubahanSNBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPerubahanSNToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GudangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GudangBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGudangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductionDepartmentBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataProductionDepartmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LainLainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KategoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KategoriBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataKategoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttributeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttributeBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarAtrributeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PengirimanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PengirimanBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPengirimanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipePelangganToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipePelangganBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTipePelangganToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipeSupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipeSupplierBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTipeSupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipeTeknisiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipeTeknisiBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTipeTeknisiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SyaratPembayaranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SyaratBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataSyaratPembayaranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PajakToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PajakBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPajakToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MataUangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MataUangBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMataUangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeamBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTeamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegionBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataRegionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrandBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataBrandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CabangToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CabangBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataCabangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KotaBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataKotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProvinsiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProvinsiBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataProvinsiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NegaraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NegaraBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataNegaraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JurnalTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JurnalTemplateBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataJurnalTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransaksiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LainnyaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RekonsiliasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BukuBankToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PembayaranLainnyaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PembayaranBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPembayaranLainnyaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenerimaanLainnyaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenerimaanBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPenerimaanLainnyaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JurnalUmumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JurnalBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataJurnalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BudgetingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnggaranBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataAnggaranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MutasiBarangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarangMasukToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferInBaruToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTransferInToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarangKeluarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferOutBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTransferOutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MutasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MutasiBaruToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMutasiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenyesuaianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenyesuaianBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPenyesuaianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenjualanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DPToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesDPBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesDataDPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesQuotationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuotationBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataQuotationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PemesananPenjualanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.POBaruToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPOToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PengirimanBarangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DOBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataDOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FakturJualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FakturPenjualanBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataFakturJualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShippingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShippingBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataShippingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturJualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturBaruToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataReturToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PelunasanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PelunasanBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPelunasanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PembelianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseDPBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseDataDPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PermintaanPembelianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PermintaanBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPermintaanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.POToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.POBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenerimaanBarangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenerimaanBarangToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPenerimaanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FakturBeliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FakturBeliBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataFakturBeliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TerimaBarangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TerimaBarangBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataBarangMasukToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturBeliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataReturToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PembayaranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PembayaranSupplierBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPembayaranSupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecurringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecurringBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataRecurringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServisWorkOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServisWorkOrderBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataServisWOrkOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServiseWorkOrderProsesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingServisWorkOrderStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServisBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataServisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RmaActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryServisBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataHistoryServisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProduksiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProduksiBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataProduksiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManufactureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertionCostToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertionCostBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahConvertionCostToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BillOfMaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BillOfMaterialBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataBillOfMaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkOrderBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataWorkOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialReleaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialReleaseBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMaterialReleaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialResultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialResultBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMaterialResultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SewaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SPTTahunanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SPTBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataSPTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EFakturToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EFakturBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataEFakturToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TutupPeriodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.POSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EksportPOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportPOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JinggaPOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RaptorPosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.POSPenjualanBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPOSPenjualanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PromoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PromoBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPromoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahMethodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMethodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LokerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LokerBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataLokerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataStatusLokerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoomToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahRoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataRoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataStatusRoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TherapystsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahTherapystToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTherapystToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataStatusTherapystToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReservasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahReservasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataReservasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahAreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataAreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataStatusTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoPesananToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahInfoPesananToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataInfoPesananToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReservasiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahReservasiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataReservasiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipeVoucherToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipeVoucherBaruToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTipeVoucherToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherBaruToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherCepatToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataVoucherToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JenisTransaksiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipePemakainBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTipePemakainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryPointBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataHistoryPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenjualanVoucherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherSalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPenjualanVoucherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeedbackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeedbackBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataFeedbackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JadwalUndianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JadwalUndianBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarJadwalUndianToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HadiahToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HadiahBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataHadiahToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AntrianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepartmentAntrianBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarDepartmentAntrianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarAntrianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrinterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrinterBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarPrinterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CRMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RejectReasonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RejectReasonBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataRejectReasonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProspectiveCustomersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProspectiveCustomerBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataProspectiveCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanAttendanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanAttendenceBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataSalesmanAttendenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KategoriTiketToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KategoriTiketBaruToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataKategoritiketToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TiketDepartmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TiketDepartmentBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTiketDepartmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TicketToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TiketBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTiketToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MyDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipeJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipeJobBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarTipeJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TechnicianFieldReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TechnicianFieldReportBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTechnicianFieldReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SyncToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SyncDataMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SyncDataMasterDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SyncSPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssetToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssetBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarAssetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JenisAssetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JenisAssetBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataJenisAssetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GantiPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewUsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoleBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarRoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SMSReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KirimSMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KirimSMSNotepadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarSMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KontakToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KontakBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarKontakToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TemplateBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LainnyaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.KirimSMSUlangTahunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KirimSMSDueDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KirimSMSMemberYangAkanExpiredToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KirimSMSPenjualanHarianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChatToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TampilkanMenuUtamaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportDesignerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaftarReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvanceReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportBaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvanceReportToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaintenanceDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.APSJournalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DashboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultiBackUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesktopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReminderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahNewsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataNewsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LiveSupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TunjukanNotifikasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MasterToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TransaksiToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.POSToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AssetToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.UserToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SettingToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.LogOutToolStripDropDownButton = New System.Windows.Forms.ToolStripButton()
        Me.txtPutar = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New TabControl()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.WatcherBackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.TambahCustomReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.PeriodeToolStripStatusLabel, Me.ToolStripStatusLabel3, Me.CountToolStripStatusLabel, Me.ToolStripStatusLabel6, Me.InfoToolStripStatusLabel, Me.ToolStripStatusLabel5, Me.WarningToolStripStatusLabel, Me.ToolStripStatusLabel8, Me.DatabaseToolStripStatusLabel, Me.ToolStripStatusLabel4, Me.LoginToolStripStatusLabel, Me.ToolStripDropDownButton1, Me.TimeToolStripStatusLabel, Me.FacebookToolStripDropDownButton, Me.TwitterToolStripDropDownButton, Me.InstagramToolStripDropDownButton})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 630)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(973, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(50, 17)
        Me.ToolStripStatusLabel1.Text = "Ready..."
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(78, 17)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'PeriodeToolStripStatusLabel
        '
        Me.PeriodeToolStripStatusLabel.Name = "PeriodeToolStripStatusLabel"
        Me.PeriodeToolStripStatusLabel.Size = New System.Drawing.Size(43, 17)
        Me.PeriodeToolStripStatusLabel.Text = "Periode"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(78, 17)
        Me.ToolStripStatusLabel3.Spring = True
        '
        'CountToolStripStatusLabel
        '
        Me.CountToolStripStatusLabel.Name = "CountToolStripStatusLabel"
        Me.CountToolStripStatusLabel.Size = New System.Drawing.Size(44, 17)
        Me.CountToolStripStatusLabel.Text = "Total: 0"
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(78, 17)
        Me.ToolStripStatusLabel6.Spring = True
        '
        'InfoToolStripStatusLabel
        '
        Me.InfoToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoToolStripStatusLabel.Name = "InfoToolStripStatusLabel"
        Me.InfoToolStripStatusLabel.Size = New System.Drawing.Size(30, 17)
        Me.InfoToolStripStatusLabel.Text = "Info"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(78, 17)
        Me.ToolStripStatusLabel5.Spring = True
        '
        'WarningToolStripStatusLabel
        '
        Me.WarningToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WarningToolStripStatusLabel.ForeColor = System.Drawing.Color.Red
        Me.WarningToolStripStatusLabel.Name = "WarningToolStripStatusLabel"
        Me.WarningToolStripStatusLabel.Size = New System.Drawing.Size(56, 17)
        Me.WarningToolStripStatusLabel.Text = "asdasdad"
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Size = New System.Drawing.Size(78, 17)
        Me.ToolStripStatusLabel8.Spring = True
        '
        'DatabaseToolStripStatusLabel
        '
        Me.DatabaseToolStripStatusLabel.Name = "DatabaseToolStripStatusLabel"
        Me.DatabaseToolStripStatusLabel.Size = New System.Drawing.Size(53, 17)
        Me.DatabaseToolStripStatusLabel.Text = "Database"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(78, 17)
        Me.ToolStripStatusLabel4.Spring = True
        '
        'LoginToolStripStatusLabel
        '
        Me.LoginToolStripStatusLabel.Name = "LoginToolStripStatusLabel"
        Me.LoginToolStripStatusLabel.Size = New System.Drawing.Size(104, 17)
        Me.LoginToolStripStatusLabel.Text = "Login sebagai Admin"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.ShowDropDownArrow = False
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(20, 20)
        Me.ToolStripDropDownButton1.Text = "Desktop"
        '
        'TimeToolStripStatusLabel
        '
        Me.TimeToolStripStatusLabel.Name = "TimeToolStripStatusLabel"
        Me.TimeToolStripStatusLabel.Size = New System.Drawing.Size(29, 17)
        Me.TimeToolStripStatusLabel.Text = "Time"
        '
        'FacebookToolStripDropDownButton
        '
        Me.FacebookToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FacebookToolStripDropDownButton.Image = CType(resources.GetObject("FacebookToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.FacebookToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FacebookToolStripDropDownButton.Name = "FacebookToolStripDropDownButton"
        Me.FacebookToolStripDropDownButton.ShowDropDownArrow = False
        Me.FacebookToolStripDropDownButton.Size = New System.Drawing.Size(20, 20)
        Me.FacebookToolStripDropDownButton.Text = "Desktop"
        '
        'TwitterToolStripDropDownButton
        '
        Me.TwitterToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TwitterToolStripDropDownButton.Image = CType(resources.GetObject("TwitterToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.TwitterToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TwitterToolStripDropDownButton.Name = "TwitterToolStripDropDownButton"
        Me.TwitterToolStripDropDownButton.ShowDropDownArrow = False
        Me.TwitterToolStripDropDownButton.Size = New System.Drawing.Size(20, 20)
        Me.TwitterToolStripDropDownButton.Text = "Desktop"
        '
        'InstagramToolStripDropDownButton
        '
        Me.InstagramToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.InstagramToolStripDropDownButton.Image = CType(resources.GetObject("InstagramToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.InstagramToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InstagramToolStripDropDownButton.Name = "InstagramToolStripDropDownButton"
        Me.InstagramToolStripDropDownButton.ShowDropDownArrow = False
        Me.InstagramToolStripDropDownButton.Size = New System.Drawing.Size(20, 20)
        Me.InstagramToolStripDropDownButton.Text = "Desktop"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MasterToolStripMenuItem, Me.TransaksiToolStripMenuItem, Me.POSToolStripMenuItem, Me.CRMToolStripMenuItem, Me.SyncToolStripMenuItem, Me.AssetToolStripMenuItem, Me.UserToolStripMenuItem, Me.SMSToolStripMenuItem, Me.ChatToolStripMenuItem1, Me.ReportToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.SettingToolStripMenuItem, Me.HelpToolStripMenuItem, Me.LogOutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(973, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MasterToolStripMenuItem
        '
        Me.MasterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AkunToolStripMenuItem, Me.CostCenterToolStripMenuItem, Me.PelangganToolStripMenuItem, Me.SupplierToolStripMenuItem, Me.SalesmanToolStripMenuItem, Me.KolektorToolStripMenuItem, Me.TeknisiToolStripMenuItem, Me.BarangDanJasaToolStripMenuItem, Me.GudangToolStripMenuItem, Me.ProductionToolStripMenuItem, Me.LainLainToolStripMenuItem})
        Me.MasterToolStripMenuItem.Name = "MasterToolStripMenuItem"
        Me.MasterToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.MasterToolStripMenuItem.Text = "&Master"
        '
        'AkunToolStripMenuItem
        '
        Me.AkunToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AkunBaruToolStripMenuItem, Me.DataAkunToolStripMenuItem, Me.KonsolidasiToolStripMenuItem})
        Me.AkunToolStripMenuItem.Name = "AkunToolStripMenuItem"
        Me.AkunToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AkunToolStripMenuItem.Text = "Akun"
        '
        'AkunBaruToolStripMenuItem
        '
        Me.AkunBaruToolStripMenuItem.Name = "AkunBaruToolStripMenuItem"
        Me.AkunBaruToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.AkunBaruToolStripMenuItem.Text = "Akun Baru"
        '
        'DataAkunToolStripMenuItem
        '
        Me.DataAkunToolStripMenuItem.Name = "DataAkunToolStripMenuItem"
        Me.DataAkunToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.DataAkunToolStripMenuItem.Text = "Data Akun"
        '
        'KonsolidasiToolStripMenuItem
        '
        Me.KonsolidasiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ByExcelToolStripMenuItem, Me.ByDatabaseToolStripMenuItem, Me.DataKonsolidasiToolStripMenuItem})
        Me.KonsolidasiToolStripMenuItem.Name = "KonsolidasiToolStripMenuItem"
        Me.KonsolidasiToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.KonsolidasiToolStripMenuItem.Text = "Konsolidasi Akun"
        '
        'ByExcelToolStripMenuItem
        '
        Me.ByExcelToolStripMenuItem.Name = "ByExcelToolStripMenuItem"
        Me.ByExcelToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ByExcelToolStripMenuItem.Text = "By Excel"
        '
        'ByDatabaseToolStripMenuItem
        '
        Me.ByDatabaseToolStripMenuItem.Name = "ByDatabaseToolStripMenuItem"
        Me.ByDatabaseToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ByDatabaseToolStripMenuItem.Text = "By Database"
        '
        'DataKonsolidasiToolStripMenuItem
        '
        Me.DataKonsolidasiToolStripMenuItem.Name = "DataKonsolidasiToolStripMenuItem"
        Me.DataKonsolidasiToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DataKonsolidasiToolStripMenuItem.Text = "Data Konsolidasi"
        '
        'CostCenterToolStripMenuItem
        '
        Me.CostCenterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CostCenterBaruToolStripMenuItem, Me.DaftarCostCenterToolStripMenuItem})
        Me.CostCenterToolStripMenuItem.Name = "CostCenterToolStripMenuItem"
        Me.CostCenterToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CostCenterToolStripMenuItem.Text = "Cost Center"
        '
        'CostCenterBaruToolStripMenuItem
        '
        Me.CostCenterBaruToolStripMenuItem.Name = "CostCenterBaruToolStripMenuItem"
        Me.CostCenterBaruToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.CostCenterBaruToolStripMenuItem.Text = "Cost Center Baru"
        '
        'DaftarCostCenterToolStripMenuItem
        '
        Me.DaftarCostCenterToolStripMenuItem.Name = "DaftarCostCenterToolStripMenuItem"
        Me.DaftarCostCenterToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DaftarCostCenterToolStripMenuItem.Text = "Daftar Cost Center"
        '
        'PelangganToolStripMenuItem
        '
        Me.PelangganToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PelangganBaruToolStripMenuItem, Me.DataPelangganToolStripMenuItem, Me.CekMembershipPelangganToolStripMenuItem})
        Me.PelangganToolStripMenuItem.Name = "PelangganToolStripMenuItem"
        Me.PelangganToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.PelangganToolStripMenuItem.Text = "&Pelanggan"
        '
        'PelangganBaruToolStripMenuItem
        '
        Me.PelangganBaruToolStripMenuItem.Name = "PelangganBaruToolStripMenuItem"
        Me.PelangganBaruToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.PelangganBaruToolStripMenuItem.Text = "&Pelanggan Baru"
        '
        'DataPelangganToolStripMenuItem
        '
        Me.DataPelangganToolStripMenuItem.Name = "DataPelangganToolStripMenuItem"
        Me.DataPelangganToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.DataPelangganToolStripMenuItem.Text = "Data Pelanggan"
        '
        'CekMembershipPelangganToolStripMenuItem
        '
        Me.CekMembershipPelangganToolStripMenuItem.Name = "CekMembershipPelangganToolStripMenuItem"
        Me.CekMembershipPelangganToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.CekMembershipPelangganToolStripMenuItem.Text = "Cek Membership Pelanggan"
        '
        'SupplierToolStripMenuItem
        '
        Me.SupplierToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupplierBaruToolStripMenuItem, Me.DataSupplierToolStripMenuItem})
        Me.SupplierToolStripMenuItem.Name = "SupplierToolStripMenuItem"
        Me.SupplierToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SupplierToolStripMenuItem.Text = "Supplier"
        '
        'SupplierBaruToolStripMenuItem
        '
        Me.SupplierBaruToolStripMenuItem.Name = "SupplierBaruToolStripMenuItem"
        Me.SupplierBaruToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.SupplierBaruToolStripMenuItem.Text = "Supplier Baru"
        '
        'DataSupplierToolStripMenuItem
        '
        Me.DataSupplierToolStripMenuItem.Name = "DataSupplierToolStripMenuItem"
        Me.DataSupplierToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.DataSupplierToolStripMenuItem.Text = "Data Supplier"
        '
        'SalesmanToolStripMenuItem
        '
        Me.SalesmanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesmanBaruToolStripMenuItem, Me.DataSalesmanToolStripMenuItem})
        Me.SalesmanToolStripMenuItem.Name = "SalesmanToolStripMenuItem"
        Me.SalesmanToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SalesmanToolStripMenuItem.Text = "Salesman"
        '
        'SalesmanBaruToolStripMenuItem
        '
        Me.SalesmanBaruToolStripMenuItem.Name = "SalesmanBaruToolStripMenuItem"
        Me.SalesmanBaruToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.SalesmanBaruToolStripMenuItem.Text = "Salesman Baru"
        '
        'DataSalesmanToolStripMenuItem
        '
        Me.DataSalesmanToolStripMenuItem.Name = "DataSalesmanToolStripMenuItem"
        Me.DataSalesmanToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.DataSalesmanToolStripMenuItem.Text = "Data Salesman"
        '
        'KolektorToolStripMenuItem
        '
        Me.KolektorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KolektorBaruToolStripMenuItem, Me.DataKolektorToolStripMenuItem})
        Me.KolektorToolStripMenuItem.Name = "KolektorToolStripMenuItem"
        Me.KolektorToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.KolektorToolStripMenuItem.Text = "Kolektor"
        '
        'KolektorBaruToolStripMenuItem
        '
        Me.KolektorBaruToolStripMenuItem.Name = "KolektorBaruToolStripMenuItem"
        Me.KolektorBaruToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.KolektorBaruToolStripMenuItem.Text = "Kolektor Baru"
        '
        'DataKolektorToolStripMenuItem
        '
        Me.DataKolektorToolStripMenuItem.Name = "DataKolektorToolStripMenuItem"
        Me.DataKolektorToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.DataKolektorToolStripMenuItem.Text = "Data Kolektor"
        '
        'TeknisiToolStripMenuItem
        '
        Me.TeknisiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TeknisiBaruToolStripMenuItem, Me.DataTeknisiToolStripMenuItem})
        Me.TeknisiToolStripMenuItem.Name = "TeknisiToolStripMenuItem"
        Me.TeknisiToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.TeknisiToolStripMenuItem.Text = "Teknisi"
        '
        'TeknisiBaruToolStripMenuItem
        '
        Me.TeknisiBaruToolStripMenuItem.Name = "TeknisiBaruToolStripMenuItem"
        Me.TeknisiBaruToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.TeknisiBaruToolStripMenuItem.Text = "Teknisi Baru"
        '
        'DataTeknisiToolStripMenuItem
        '
        Me.DataTeknisiToolStripMenuItem.Name = "DataTeknisiToolStripMenuItem"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
