Partial Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'DataTeknisiToolStripMenuItem
        '
        Me.DataTeknisiToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.DataTeknisiToolStripMenuItem.Text = "Data Teknisi"
        '
        'BarangDanJasaToolStripMenuItem
        '
        Me.BarangDanJasaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PersediaanToolStripMenuItem, Me.NonPersediaanToolStripMenuItem, Me.JasaToolStripMenuItem, Me.ProductGroupToolStripMenuItem, Me.KonsolidasiStokToolStripMenuItem, Me.DaftarSNToolStripMenuItem, Me.SNInformationToolStripMenuItem, Me.JadwalSalesPriceToolStripMenuItem, Me.JadwalPurchasePriceToolStripMenuItem, Me.PerubahanSNToolStripMenuItem})
        Me.BarangDanJasaToolStripMenuItem.Name = "BarangDanJasaToolStripMenuItem"
        Me.BarangDanJasaToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.BarangDanJasaToolStripMenuItem.Text = "Barang Dan Jasa"
        '
        'PersediaanToolStripMenuItem
        '
        Me.PersediaanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PersediaanBaruToolStripMenuItem, Me.DataPersediaanToolStripMenuItem})
        Me.PersediaanToolStripMenuItem.Name = "PersediaanToolStripMenuItem"
        Me.PersediaanToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.PersediaanToolStripMenuItem.Text = "Persediaan"
        '
        'PersediaanBaruToolStripMenuItem
        '
        Me.PersediaanBaruToolStripMenuItem.Name = "PersediaanBaruToolStripMenuItem"
        Me.PersediaanBaruToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.PersediaanBaruToolStripMenuItem.Text = "Persediaan Baru"
        '
        'DataPersediaanToolStripMenuItem
        '
        Me.DataPersediaanToolStripMenuItem.Name = "DataPersediaanToolStripMenuItem"
        Me.DataPersediaanToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.DataPersediaanToolStripMenuItem.Text = "Data Persediaan"
        '
        'NonPersediaanToolStripMenuItem
        '
        Me.NonPersediaanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NonPersediaanBaruToolStripMenuItem, Me.DataNonPersediaanToolStripMenuItem})
        Me.NonPersediaanToolStripMenuItem.Name = "NonPersediaanToolStripMenuItem"
        Me.NonPersediaanToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.NonPersediaanToolStripMenuItem.Text = "Non Persediaan"
        '
        'NonPersediaanBaruToolStripMenuItem
        '
        Me.NonPersediaanBaruToolStripMenuItem.Name = "NonPersediaanBaruToolStripMenuItem"
        Me.NonPersediaanBaruToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.NonPersediaanBaruToolStripMenuItem.Text = "Non Persediaan Baru"
        '
        'DataNonPersediaanToolStripMenuItem
        '
        Me.DataNonPersediaanToolStripMenuItem.Name = "DataNonPersediaanToolStripMenuItem"
        Me.DataNonPersediaanToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.DataNonPersediaanToolStripMenuItem.Text = "Data Non Persediaan"
        '
        'JasaToolStripMenuItem
        '
        Me.JasaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JasaBaruToolStripMenuItem, Me.DataJasaToolStripMenuItem})
        Me.JasaToolStripMenuItem.Name = "JasaToolStripMenuItem"
        Me.JasaToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.JasaToolStripMenuItem.Text = "Jasa"
        '
        'JasaBaruToolStripMenuItem
        '
        Me.JasaBaruToolStripMenuItem.Name = "JasaBaruToolStripMenuItem"
        Me.JasaBaruToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.JasaBaruToolStripMenuItem.Text = "Jasa Baru"
        '
        'DataJasaToolStripMenuItem
        '
        Me.DataJasaToolStripMenuItem.Name = "DataJasaToolStripMenuItem"
        Me.DataJasaToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.DataJasaToolStripMenuItem.Text = "Data Jasa"
        '
        'ProductGroupToolStripMenuItem
        '
        Me.ProductGroupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KelompokProductToolStripMenuItem, Me.DataKelompokProductToolStripMenuItem})
        Me.ProductGroupToolStripMenuItem.Name = "ProductGroupToolStripMenuItem"
        Me.ProductGroupToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ProductGroupToolStripMenuItem.Text = "Product Group"
        '
        'KelompokProductToolStripMenuItem
        '
        Me.KelompokProductToolStripMenuItem.Name = "KelompokProductToolStripMenuItem"
        Me.KelompokProductToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.KelompokProductToolStripMenuItem.Text = "Kelompok Product Baru"
        '
        'DataKelompokProductToolStripMenuItem
        '
        Me.DataKelompokProductToolStripMenuItem.Name = "DataKelompokProductToolStripMenuItem"
        Me.DataKelompokProductToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.DataKelompokProductToolStripMenuItem.Text = "Data Kelompok Product"
        '
        'KonsolidasiStokToolStripMenuItem
        '
        Me.KonsolidasiStokToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ByExcelToolStripMenuItem1, Me.ByDatabaseToolStripMenuItem1})
        Me.KonsolidasiStokToolStripMenuItem.Name = "KonsolidasiStokToolStripMenuItem"
        Me.KonsolidasiStokToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.KonsolidasiStokToolStripMenuItem.Text = "Konsolidasi Stok"
        '
        'ByExcelToolStripMenuItem1
        '
        Me.ByExcelToolStripMenuItem1.Name = "ByExcelToolStripMenuItem1"
        Me.ByExcelToolStripMenuItem1.Size = New System.Drawing.Size(135, 22)
        Me.ByExcelToolStripMenuItem1.Text = "By Excel"
        '
        'ByDatabaseToolStripMenuItem1
        '
        Me.ByDatabaseToolStripMenuItem1.Name = "ByDatabaseToolStripMenuItem1"
        Me.ByDatabaseToolStripMenuItem1.Size = New System.Drawing.Size(135, 22)
        Me.ByDatabaseToolStripMenuItem1.Text = "By Database"
        '
        'DaftarSNToolStripMenuItem
        '
        Me.DaftarSNToolStripMenuItem.Name = "DaftarSNToolStripMenuItem"
        Me.DaftarSNToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.DaftarSNToolStripMenuItem.Text = "Daftar SN"
        '
        'SNInformationToolStripMenuItem
        '
        Me.SNInformationToolStripMenuItem.Name = "SNInformationToolStripMenuItem"
        Me.SNInformationToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SNInformationToolStripMenuItem.Text = "SN Information"
        '
        'JadwalSalesPriceToolStripMenuItem
        '
        Me.JadwalSalesPriceToolStripMenuItem.Name = "JadwalSalesPriceToolStripMenuItem"
        Me.JadwalSalesPriceToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.JadwalSalesPriceToolStripMenuItem.Text = "Jadwal Sales Price"
        '
        'JadwalPurchasePriceToolStripMenuItem
        '
        Me.JadwalPurchasePriceToolStripMenuItem.Name = "JadwalPurchasePriceToolStripMenuItem"
        Me.JadwalPurchasePriceToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.JadwalPurchasePriceToolStripMenuItem.Text = "Jadwal Purchase Price"
        Me.JadwalPurchasePriceToolStripMenuItem.Visible = False
        '
        'PerubahanSNToolStripMenuItem
        '
        Me.PerubahanSNToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PerubahanSNBaruToolStripMenuItem, Me.DataPerubahanSNToolStripMenuItem})
        Me.PerubahanSNToolStripMenuItem.Name = "PerubahanSNToolStripMenuItem"
        Me.PerubahanSNToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.PerubahanSNToolStripMenuItem.Text = "Perubahan SN"
        '
        'PerubahanSNBaruToolStripMenuItem
        '
        Me.PerubahanSNBaruToolStripMenuItem.Name = "PerubahanSNBaruToolStripMenuItem"
        Me.PerubahanSNBaruToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PerubahanSNBaruToolStripMenuItem.Text = "Perubahan SN Baru"
        '
        'DataPerubahanSNToolStripMenuItem
        '
        Me.DataPerubahanSNToolStripMenuItem.Name = "DataPerubahanSNToolStripMenuItem"
        Me.DataPerubahanSNToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DataPerubahanSNToolStripMenuItem.Text = "Data Perubahan SN"
        '
        'GudangToolStripMenuItem
        '
        Me.GudangToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GudangBaruToolStripMenuItem, Me.DataGudangToolStripMenuItem})
        Me.GudangToolStripMenuItem.Name = "GudangToolStripMenuItem"
        Me.GudangToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.GudangToolStripMenuItem.Text = "Gudang"
        '
        'GudangBaruToolStripMenuItem
        '
        Me.GudangBaruToolStripMenuItem.Name = "GudangBaruToolStripMenuItem"
        Me.GudangBaruToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.GudangBaruToolStripMenuItem.Text = "Gudang Baru"
        '
        'DataGudangToolStripMenuItem
        '
        Me.DataGudangToolStripMenuItem.Name = "DataGudangToolStripMenuItem"
        Me.DataGudangToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.DataGudangToolStripMenuItem.Text = "Data Gudang"
        '
        'ProductionToolStripMenuItem
        '
        Me.ProductionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProductionDepartmentBaruToolStripMenuItem, Me.DataProductionDepartmentToolStripMenuItem})
        Me.ProductionToolStripMenuItem.Name = "ProductionToolStripMenuItem"
        Me.ProductionToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ProductionToolStripMenuItem.Text = "Production Department"
        '
        'ProductionDepartmentBaruToolStripMenuItem
        '
        Me.ProductionDepartmentBaruToolStripMenuItem.Name = "ProductionDepartmentBaruToolStripMenuItem"
        Me.ProductionDepartmentBaruToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ProductionDepartmentBaruToolStripMenuItem.Text = "Production Department Baru"
        '
        'DataProductionDepartmentToolStripMenuItem
        '
        Me.DataProductionDepartmentToolStripMenuItem.Name = "DataProductionDepartmentToolStripMenuItem"
        Me.DataProductionDepartmentToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.DataProductionDepartmentToolStripMenuItem.Text = "Data Production Department"
        '
        'LainLainToolStripMenuItem
        '
        Me.LainLainToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KategoriToolStripMenuItem, Me.AttributeToolStripMenuItem, Me.PengirimanToolStripMenuItem, Me.TipePelangganToolStripMenuItem, Me.TipeSupplierToolStripMenuItem, Me.TipeTeknisiToolStripMenuItem, Me.SyaratPembayaranToolStripMenuItem, Me.PajakToolStripMenuItem, Me.MataUangToolStripMenuItem, Me.TeamToolStripMenuItem, Me.RegionToolStripMenuItem, Me.BrandToolStripMenuItem, Me.CabangToolStripMenuItem1, Me.KotaToolStripMenuItem, Me.ProvinsiToolStripMenuItem, Me.NegaraToolStripMenuItem, Me.JurnalTemplateToolStripMenuItem})
        Me.LainLainToolStripMenuItem.Name = "LainLainToolStripMenuItem"
        Me.LainLainToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.LainLainToolStripMenuItem.Text = "Lain-Lain"
        '
        'KategoriToolStripMenuItem
        '
        Me.KategoriToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KategoriBaruToolStripMenuItem, Me.DataKategoriToolStripMenuItem})
        Me.KategoriToolStripMenuItem.Name = "KategoriToolStripMenuItem"
        Me.KategoriToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.KategoriToolStripMenuItem.Text = "Kategori"
        '
        'KategoriBaruToolStripMenuItem
        '
        Me.KategoriBaruToolStripMenuItem.Name = "KategoriBaruToolStripMenuItem"
        Me.KategoriBaruToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.KategoriBaruToolStripMenuItem.Text = "Kategori Baru"
        '
        'DataKategoriToolStripMenuItem
        '
        Me.DataKategoriToolStripMenuItem.Name = "DataKategoriToolStripMenuItem"
        Me.DataKategoriToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.DataKategoriToolStripMenuItem.Text = "Data Kategori"
        '
        'AttributeToolStripMenuItem
        '
        Me.AttributeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AttributeBaruToolStripMenuItem, Me.DaftarAtrributeToolStripMenuItem})
        Me.AttributeToolStripMenuItem.Name = "AttributeToolStripMenuItem"
        Me.AttributeToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.AttributeToolStripMenuItem.Text = "Attribute"
        '
        'AttributeBaruToolStripMenuItem
        '
        Me.AttributeBaruToolStripMenuItem.Name = "AttributeBaruToolStripMenuItem"
        Me.AttributeBaruToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.AttributeBaruToolStripMenuItem.Text = "Attribute Baru"
        '
        'DaftarAtrributeToolStripMenuItem
        '
        Me.DaftarAtrributeToolStripMenuItem.Name = "DaftarAtrributeToolStripMenuItem"
        Me.DaftarAtrributeToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.DaftarAtrributeToolStripMenuItem.Text = "Daftar Atrribute"
        '
        'PengirimanToolStripMenuItem
        '
        Me.PengirimanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PengirimanBaruToolStripMenuItem, Me.DataPengirimanToolStripMenuItem})
        Me.PengirimanToolStripMenuItem.Name = "PengirimanToolStripMenuItem"
        Me.PengirimanToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.PengirimanToolStripMenuItem.Text = "Pengiriman"
        '
        'PengirimanBaruToolStripMenuItem
        '
        Me.PengirimanBaruToolStripMenuItem.Name = "PengirimanBaruToolStripMenuItem"
        Me.PengirimanBaruToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PengirimanBaruToolStripMenuItem.Text = "Pengiriman Baru"
        '
        'DataPengirimanToolStripMenuItem
        '
        Me.DataPengirimanToolStripMenuItem.Name = "DataPengirimanToolStripMenuItem"
        Me.DataPengirimanToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DataPengirimanToolStripMenuItem.Text = "Data Pengiriman"
        '
        'TipePelangganToolStripMenuItem
        '
        Me.TipePelangganToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TipePelangganBaruToolStripMenuItem, Me.DataTipePelangganToolStripMenuItem})
        Me.TipePelangganToolStripMenuItem.Name = "TipePelangganToolStripMenuItem"
        Me.TipePelangganToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.TipePelangganToolStripMenuItem.Text = "Tipe Pelanggan"
        '
        'TipePelangganBaruToolStripMenuItem
        '
        Me.TipePelangganBaruToolStripMenuItem.Name = "TipePelangganBaruToolStripMenuItem"
        Me.TipePelangganBaruToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.TipePelangganBaruToolStripMenuItem.Text = "Tipe Pelanggan Baru"
        '
        'DataTipePelangganToolStripMenuItem
        '
        Me.DataTipePelangganToolStripMenuItem.Name = "DataTipePelangganToolStripMenuItem"
        Me.DataTipePelangganToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.DataTipePelangganToolStripMenuItem.Text = "Data Tipe Pelanggan"
        '
        'TipeSupplierToolStripMenuItem
        '
        Me.TipeSupplierToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TipeSupplierBaruToolStripMenuItem, Me.DataTipeSupplierToolStripMenuItem})
        Me.TipeSupplierToolStripMenuItem.Name = "TipeSupplierToolStripMenuItem"
        Me.TipeSupplierToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.TipeSupplierToolStripMenuItem.Text = "Tipe Supplier"
        '
        'TipeSupplierBaruToolStripMenuItem
        '
        Me.TipeSupplierBaruToolStripMenuItem.Name = "TipeSupplierBaruToolStripMenuItem"
        Me.TipeSupplierBaruToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.TipeSupplierBaruToolStripMenuItem.Text = "Tipe Supplier Baru"
        '
        'DataTipeSupplierToolStripMenuItem
        '
        Me.DataTipeSupplierToolStripMenuItem.Name = "DataTipeSupplierToolStripMenuItem"
        Me.DataTipeSupplierToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.DataTipeSupplierToolStripMenuItem.Text = "Data Tipe Supplier"
        '
        'TipeTeknisiToolStripMenuItem
        '
        Me.TipeTeknisiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TipeTeknisiBaruToolStripMenuItem, Me.DataTipeTeknisiToolStripMenuItem})
        Me.TipeTeknisiToolStripMenuItem.Name = "TipeTeknisiToolStripMenuItem"
        Me.TipeTeknisiToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.TipeTeknisiToolStripMenuItem.Text = "Tipe Teknisi"
        '
        'TipeTeknisiBaruToolStripMenuItem
        '
        Me.TipeTeknisiBaruToolStripMenuItem.Name = "TipeTeknisiBaruToolStripMenuItem"
        Me.TipeTeknisiBaruToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.TipeTeknisiBaruToolStripMenuItem.Text = "Tipe Teknisi Baru"
        '
        'DataTipeTeknisiToolStripMenuItem
        '
        Me.DataTipeTeknisiToolStripMenuItem.Name = "DataTipeTeknisiToolStripMenuItem"
        Me.DataTipeTeknisiToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.DataTipeTeknisiToolStripMenuItem.Text = "Data Tipe Teknisi"
        '
        'SyaratPembayaranToolStripMenuItem
        '
        Me.SyaratPembayaranToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SyaratBaruToolStripMenuItem, Me.DataSyaratPembayaranToolStripMenuItem})
        Me.SyaratPembayaranToolStripMenuItem.Name = "SyaratPembayaranToolStripMenuItem"
        Me.SyaratPembayaranToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SyaratPembayaranToolStripMenuItem.Text = "Syarat Pembayaran"
        '
        'SyaratBaruToolStripMenuItem
        '
        Me.SyaratBaruToolStripMenuItem.Name = "SyaratBaruToolStripMenuItem"
        Me.SyaratBaruToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.SyaratBaruToolStripMenuItem.Text = "Syarat Baru"
        '
        'DataSyaratPembayaranToolStripMenuItem
        '
        Me.DataSyaratPembayaranToolStripMenuItem.Name = "DataSyaratPembayaranToolStripMenuItem"
        Me.DataSyaratPembayaranToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.DataSyaratPembayaranToolStripMenuItem.Text = "Data Syarat Pembayaran"
        '
        'PajakToolStripMenuItem
        '
        Me.PajakToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PajakBaruToolStripMenuItem, Me.DataPajakToolStripMenuItem})
        Me.PajakToolStripMenuItem.Name = "PajakToolStripMenuItem"
        Me.PajakToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.PajakToolStripMenuItem.Text = "Pajak"
        '
        'PajakBaruToolStripMenuItem
        '
        Me.PajakBaruToolStripMenuItem.Name = "PajakBaruToolStripMenuItem"
        Me.PajakBaruToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.PajakBaruToolStripMenuItem.Text = "Pajak Baru"
        '
        'DataPajakToolStripMenuItem
        '
        Me.DataPajakToolStripMenuItem.Name = "DataPajakToolStripMenuItem"
        Me.DataPajakToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.DataPajakToolStripMenuItem.Text = "Data Pajak"
        '
        'MataUangToolStripMenuItem
        '
        Me.MataUangToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MataUangBaruToolStripMenuItem, Me.DataMataUangToolStripMenuItem})
        Me.MataUangToolStripMenuItem.Name = "MataUangToolStripMenuItem"
        Me.MataUangToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.MataUangToolStripMenuItem.Text = "Mata Uang"
        '
        'MataUangBaruToolStripMenuItem
        '
        Me.MataUangBaruToolStripMenuItem.Name = "MataUangBaruToolStripMenuItem"
        Me.MataUangBaruToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.MataUangBaruToolStripMenuItem.Text = "Mata Uang Baru"
        '
        'DataMataUangToolStripMenuItem
        '
        Me.DataMataUangToolStripMenuItem.Name = "DataMataUangToolStripMenuItem"
        Me.DataMataUangToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DataMataUangToolStripMenuItem.Text = "Data Mata Uang"
        '
        'TeamToolStripMenuItem
        '
        Me.TeamToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TeamBaruToolStripMenuItem, Me.DataTeamToolStripMenuItem})
        Me.TeamToolStripMenuItem.Name = "TeamToolStripMenuItem"
        Me.TeamToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.TeamToolStripMenuItem.Text = "Team"
        '
        'TeamBaruToolStripMenuItem
        '
        Me.TeamBaruToolStripMenuItem.Name = "TeamBaruToolStripMenuItem"
        Me.TeamBaruToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.TeamBaruToolStripMenuItem.Text = "Team Baru"
        '
        'DataTeamToolStripMenuItem
        '
        Me.DataTeamToolStripMenuItem.Name = "DataTeamToolStripMenuItem"
        Me.DataTeamToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.DataTeamToolStripMenuItem.Text = "Data Team"
        '
        'RegionToolStripMenuItem
        '
        Me.RegionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegionBaruToolStripMenuItem, Me.DataRegionToolStripMenuItem})
        Me.RegionToolStripMenuItem.Name = "RegionToolStripMenuItem"
        Me.RegionToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.RegionToolStripMenuItem.Text = "Wilayah"
        '
        'RegionBaruToolStripMenuItem
        '
        Me.RegionBaruToolStripMenuItem.Name = "RegionBaruToolStripMenuItem"
        Me.RegionBaruToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.RegionBaruToolStripMenuItem.Text = "Wilayah Baru"
        '
        'DataRegionToolStripMenuItem
        '
        Me.DataRegionToolStripMenuItem.Name = "DataRegionToolStripMenuItem"
        Me.DataRegionToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.DataRegionToolStripMenuItem.Text = "Data Wilayah"
        '
        'BrandToolStripMenuItem
        '
        Me.BrandToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrandBaruToolStripMenuItem, Me.DataBrandToolStripMenuItem})
        Me.BrandToolStripMenuItem.Name = "BrandToolStripMenuItem"
        Me.BrandToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.BrandToolStripMenuItem.Text = "Merek"
        '
        'BrandBaruToolStripMenuItem
        '
        Me.BrandBaruToolStripMenuItem.Name = "BrandBaruToolStripMenuItem"
        Me.BrandBaruToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.BrandBaruToolStripMenuItem.Text = "Merek Baru"
        '
        'DataBrandToolStripMenuItem
        '
        Me.DataBrandToolStripMenuItem.Name = "DataBrandToolStripMenuItem"
        Me.DataBrandToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.DataBrandToolStripMenuItem.Text = "Data Merek"
        '
        'CabangToolStripMenuItem1
        '
        Me.CabangToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CabangBaruToolStripMenuItem, Me.DataCabangToolStripMenuItem})
        Me.CabangToolStripMenuItem1.Name = "CabangToolStripMenuItem1"
        Me.CabangToolStripMenuItem1.Size = New System.Drawing.Size(169, 22)
        Me.CabangToolStripMenuItem1.Text = "Cabang"
        '
        'CabangBaruToolStripMenuItem
        '
        Me.CabangBaruToolStripMenuItem.Name = "CabangBaruToolStripMenuItem"
        Me.CabangBaruToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.CabangBaruToolStripMenuItem.Text = "Cabang Baru"
        '
        'DataCabangToolStripMenuItem
        '
        Me.DataCabangToolStripMenuItem.Name = "DataCabangToolStripMenuItem"
        Me.DataCabangToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.DataCabangToolStripMenuItem.Text = "Data Cabang"
        '
        'KotaToolStripMenuItem
        '
        Me.KotaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KotaBaruToolStripMenuItem, Me.DataKotaToolStripMenuItem})
        Me.KotaToolStripMenuItem.Name = "KotaToolStripMenuItem"
        Me.KotaToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.KotaToolStripMenuItem.Text = "Kota"
        '
        'KotaBaruToolStripMenuItem
        '
        Me.KotaBaruToolStripMenuItem.Name = "KotaBaruToolStripMenuItem"
        Me.KotaBaruToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.KotaBaruToolStripMenuItem.Text = "Kota Baru"
        '
        'DataKotaToolStripMenuItem
        '
        Me.DataKotaToolStripMenuItem.Name = "DataKotaToolStripMenuItem"
        Me.DataKotaToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.DataKotaToolStripMenuItem.Text = "Data Kota"
        '
        'ProvinsiToolStripMenuItem
        '
        Me.ProvinsiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProvinsiBaruToolStripMenuItem, Me.DataProvinsiToolStripMenuItem})
        Me.ProvinsiToolStripMenuItem.Name = "ProvinsiToolStripMenuItem"
        Me.ProvinsiToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ProvinsiToolStripMenuItem.Text = "Provinsi"
        '
        'ProvinsiBaruToolStripMenuItem
        '
        Me.ProvinsiBaruToolStripMenuItem.Name = "ProvinsiBaruToolStripMenuItem"
        Me.ProvinsiBaruToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.ProvinsiBaruToolStripMenuItem.Text = "Provinsi Baru"
        '
        'DataProvinsiToolStripMenuItem
        '
        Me.DataProvinsiToolStripMenuItem.Name = "DataProvinsiToolStripMenuItem"
        Me.DataProvinsiToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.DataProvinsiToolStripMenuItem.Text = "Data Provinsi"
        '
        'NegaraToolStripMenuItem
        '
        Me.NegaraToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NegaraBaruToolStripMenuItem, Me.DataNegaraToolStripMenuItem})
        Me.NegaraToolStripMenuItem.Name = "NegaraToolStripMenuItem"
        Me.NegaraToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.NegaraToolStripMenuItem.Text = "Negara"
        '
        'NegaraBaruToolStripMenuItem
        '
        Me.NegaraBaruToolStripMenuItem.Name = "NegaraBaruToolStripMenuItem"
        Me.NegaraBaruToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.NegaraBaruToolStripMenuItem.Text = "Negara Baru"
        '
        'DataNegaraToolStripMenuItem
        '
        Me.DataNegaraToolStripMenuItem.Name = "DataNegaraToolStripMenuItem"
        Me.DataNegaraToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.DataNegaraToolStripMenuItem.Text = "Data Negara"
        '
        'JurnalTemplateToolStripMenuItem
        '
        Me.JurnalTemplateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JurnalTemplateBaruToolStripMenuItem, Me.DataJurnalTemplateToolStripMenuItem})
        Me.JurnalTemplateToolStripMenuItem.Name = "JurnalTemplateToolStripMenuItem"
        Me.JurnalTemplateToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.JurnalTemplateToolStripMenuItem.Text = "Jurnal Template"
        '
        'JurnalTemplateBaruToolStripMenuItem
        '
        Me.JurnalTemplateBaruToolStripMenuItem.Name = "JurnalTemplateBaruToolStripMenuItem"
        Me.JurnalTemplateBaruToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.JurnalTemplateBaruToolStripMenuItem.Text = "Jurnal Template Baru"
        '
        'DataJurnalTemplateToolStripMenuItem
        '
        Me.DataJurnalTemplateToolStripMenuItem.Name = "DataJurnalTemplateToolStripMenuItem"
        Me.DataJurnalTemplateToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.DataJurnalTemplateToolStripMenuItem.Text = "Data Jurnal Template"
        '
        'TransaksiToolStripMenuItem
        '
        Me.TransaksiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LainnyaToolStripMenuItem, Me.JurnalUmumToolStripMenuItem, Me.BudgetingToolStripMenuItem, Me.MutasiBarangToolStripMenuItem, Me.PenyesuaianToolStripMenuItem, Me.PenjualanToolStripMenuItem, Me.PembelianToolStripMenuItem, Me.RecurringToolStripMenuItem, Me.ServisWorkOrderToolStripMenuItem, Me.ServisToolStripMenuItem, Me.ProduksiToolStripMenuItem, Me.ManufactureToolStripMenuItem, Me.SewaToolStripMenuItem, Me.SPTTahunanToolStripMenuItem, Me.EFakturToolStripMenuItem, Me.TutupPeriodeToolStripMenuItem})
        Me.TransaksiToolStripMenuItem.Name = "TransaksiToolStripMenuItem"
        Me.TransaksiToolStripMenuItem.Size = New System.Drawing.Size(64, 20)
        Me.TransaksiToolStripMenuItem.Text = "&Transaksi"
        '
        'LainnyaToolStripMenuItem
        '
        Me.LainnyaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RekonsiliasiToolStripMenuItem, Me.BukuBankToolStripMenuItem, Me.PembayaranLainnyaToolStripMenuItem, Me.PenerimaanLainnyaToolStripMenuItem})
        Me.LainnyaToolStripMenuItem.Name = "LainnyaToolStripMenuItem"
        Me.LainnyaToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.LainnyaToolStripMenuItem.Text = "Cash / Bank"
        '
        'RekonsiliasiToolStripMenuItem
        '
        Me.RekonsiliasiToolStripMenuItem.Name = "RekonsiliasiToolStripMenuItem"
        Me.RekonsiliasiToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.RekonsiliasiToolStripMenuItem.Text = "Rekonsiliasi"
        '
        'BukuBankToolStripMenuItem
        '
        Me.BukuBankToolStripMenuItem.Name = "BukuBankToolStripMenuItem"
        Me.BukuBankToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.BukuBankToolStripMenuItem.Text = "Buku Bank"
        '
        'PembayaranLainnyaToolStripMenuItem
        '
        Me.PembayaranLainnyaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PembayaranBaruToolStripMenuItem, Me.DataPembayaranLainnyaToolStripMenuItem})
        Me.PembayaranLainnyaToolStripMenuItem.Name = "PembayaranLainnyaToolStripMenuItem"
        Me.PembayaranLainnyaToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.PembayaranLainnyaToolStripMenuItem.Text = "Pembayaran Lainnya"
        '
        'PembayaranBaruToolStripMenuItem
        '
        Me.PembayaranBaruToolStripMenuItem.Name = "PembayaranBaruToolStripMenuItem"
        Me.PembayaranBaruToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.PembayaranBaruToolStripMenuItem.Text = "Pembayaran Baru"
        '
        'DataPembayaranLainnyaToolStripMenuItem
        '
        Me.DataPembayaranLainnyaToolStripMenuItem.Name = "DataPembayaranLainnyaToolStripMenuItem"
        Me.DataPembayaranLainnyaToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.DataPembayaranLainnyaToolStripMenuItem.Text = "Data Pembayaran Lainnya"
        '
        'PenerimaanLainnyaToolStripMenuItem
        '
        Me.PenerimaanLainnyaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PenerimaanBaruToolStripMenuItem, Me.DataPenerimaanLainnyaToolStripMenuItem})
        Me.PenerimaanLainnyaToolStripMenuItem.Name = "PenerimaanLainnyaToolStripMenuItem"
        Me.PenerimaanLainnyaToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.PenerimaanLainnyaToolStripMenuItem.Text = "Penerimaan Lainnya"
        '
        'PenerimaanBaruToolStripMenuItem
        '
        Me.PenerimaanBaruToolStripMenuItem.Name = "PenerimaanBaruToolStripMenuItem"
        Me.PenerimaanBaruToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PenerimaanBaruToolStripMenuItem.Text = "Penerimaan Baru"
        '
        'DataPenerimaanLainnyaToolStripMenuItem
        '
        Me.DataPenerimaanLainnyaToolStripMenuItem.Name = "DataPenerimaanLainnyaToolStripMenuItem"
        Me.DataPenerimaanLainnyaToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DataPenerimaanLainnyaToolStripMenuItem.Text = "Data Penerimaan Lainnya"
        '
        'JurnalUmumToolStripMenuItem
        '
        Me.JurnalUmumToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JurnalBaruToolStripMenuItem, Me.DataJurnalToolStripMenuItem})
        Me.JurnalUmumToolStripMenuItem.Name = "JurnalUmumToolStripMenuItem"
        Me.JurnalUmumToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.JurnalUmumToolStripMenuItem.Text = "Jurnal Umum"
        '
        'JurnalBaruToolStripMenuItem
        '
        Me.JurnalBaruToolStripMenuItem.Name = "JurnalBaruToolStripMenuItem"
        Me.JurnalBaruToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.JurnalBaruToolStripMenuItem.Text = "Jurnal Baru"
        '
        'DataJurnalToolStripMenuItem
        '
        Me.DataJurnalToolStripMenuItem.Name = "DataJurnalToolStripMenuItem"
        Me.DataJurnalToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.DataJurnalToolStripMenuItem.Text = "Data Jurnal"
        '
        'BudgetingToolStripMenuItem
        '
        Me.BudgetingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnggaranBaruToolStripMenuItem, Me.DataAnggaranToolStripMenuItem})
        Me.BudgetingToolStripMenuItem.Name = "BudgetingToolStripMenuItem"
        Me.BudgetingToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.BudgetingToolStripMenuItem.Text = "Budgeting"
        '
        'AnggaranBaruToolStripMenuItem
        '
        Me.AnggaranBaruToolStripMenuItem.Name = "AnggaranBaruToolStripMenuItem"
        Me.AnggaranBaruToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.AnggaranBaruToolStripMenuItem.Text = "Anggaran Baru"
        '
        'DataAnggaranToolStripMenuItem
        '
        Me.DataAnggaranToolStripMenuItem.Name = "DataAnggaranToolStripMenuItem"
        Me.DataAnggaranToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.DataAnggaranToolStripMenuItem.Text = "Data Anggaran"
        '
        'MutasiBarangToolStripMenuItem
        '
        Me.MutasiBarangToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BarangMasukToolStripMenuItem1, Me.BarangKeluarToolStripMenuItem, Me.MutasiToolStripMenuItem})
        Me.MutasiBarangToolStripMenuItem.Name = "MutasiBarangToolStripMenuItem"
        Me.MutasiBarangToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.MutasiBarangToolStripMenuItem.Text = "Mutasi Barang"
        '
        'BarangMasukToolStripMenuItem1
        '
        Me.BarangMasukToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransferInBaruToolStripMenuItem1, Me.DataTransferInToolStripMenuItem1})
        Me.BarangMasukToolStripMenuItem1.Name = "BarangMasukToolStripMenuItem1"
        Me.BarangMasukToolStripMenuItem1.Size = New System.Drawing.Size(141, 22)
        Me.BarangMasukToolStripMenuItem1.Text = "Barang Masuk"
        '
        'TransferInBaruToolStripMenuItem1
        '
        Me.TransferInBaruToolStripMenuItem1.Name = "TransferInBaruToolStripMenuItem1"
        Me.TransferInBaruToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.TransferInBaruToolStripMenuItem1.Text = "Transfer In Baru"
        '
        'DataTransferInToolStripMenuItem1
        '
        Me.DataTransferInToolStripMenuItem1.Name = "DataTransferInToolStripMenuItem1"
        Me.DataTransferInToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.DataTransferInToolStripMenuItem1.Text = "Data Transfer In"
        '
        'BarangKeluarToolStripMenuItem
        '
        Me.BarangKeluarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransferOutBaruToolStripMenuItem, Me.DataTransferOutToolStripMenuItem1})
        Me.BarangKeluarToolStripMenuItem.Name = "BarangKeluarToolStripMenuItem"
        Me.BarangKeluarToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.BarangKeluarToolStripMenuItem.Text = "Barang Keluar"
        '
        'TransferOutBaruToolStripMenuItem
        '
        Me.TransferOutBaruToolStripMenuItem.Name = "TransferOutBaruToolStripMenuItem"
        Me.TransferOutBaruToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TransferOutBaruToolStripMenuItem.Text = "Transfer Out Baru"
        '
        'DataTransferOutToolStripMenuItem1
        '
        Me.DataTransferOutToolStripMenuItem1.Name = "DataTransferOutToolStripMenuItem1"
        Me.DataTransferOutToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.DataTransferOutToolStripMenuItem1.Text = "Data Transfer Out"
        '
        'MutasiToolStripMenuItem
        '
        Me.MutasiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MutasiBaruToolStripMenuItem1, Me.DataMutasiToolStripMenuItem1})
        Me.MutasiToolStripMenuItem.Name = "MutasiToolStripMenuItem"
        Me.MutasiToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.MutasiToolStripMenuItem.Text = "Mutasi"
        '
        'MutasiBaruToolStripMenuItem1
        '
        Me.MutasiBaruToolStripMenuItem1.Name = "MutasiBaruToolStripMenuItem1"
        Me.MutasiBaruToolStripMenuItem1.Size = New System.Drawing.Size(131, 22)
        Me.MutasiBaruToolStripMenuItem1.Text = "Mutasi Baru"
        '
        'DataMutasiToolStripMenuItem1
        '
        Me.DataMutasiToolStripMenuItem1.Name = "DataMutasiToolStripMenuItem1"
        Me.DataMutasiToolStripMenuItem1.Size = New System.Drawing.Size(131, 22)
        Me.DataMutasiToolStripMenuItem1.Text = "Data Mutasi"
        '
        'PenyesuaianToolStripMenuItem
        '
        Me.PenyesuaianToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PenyesuaianBaruToolStripMenuItem, Me.DataPenyesuaianToolStripMenuItem})
        Me.PenyesuaianToolStripMenuItem.Name = "PenyesuaianToolStripMenuItem"
        Me.PenyesuaianToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.PenyesuaianToolStripMenuItem.Text = "Penyesuaian"
        '
        'PenyesuaianBaruToolStripMenuItem
        '
        Me.PenyesuaianBaruToolStripMenuItem.Name = "PenyesuaianBaruToolStripMenuItem"
        Me.PenyesuaianBaruToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.PenyesuaianBaruToolStripMenuItem.Text = "Penyesuaian Baru"
        '
        'DataPenyesuaianToolStripMenuItem
        '
        Me.DataPenyesuaianToolStripMenuItem.Name = "DataPenyesuaianToolStripMenuItem"
        Me.DataPenyesuaianToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.DataPenyesuaianToolStripMenuItem.Text = "Data Penyesuaian"
        '
        'PenjualanToolStripMenuItem
        '
        Me.PenjualanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DPToolStripMenuItem1, Me.SalesQuotationToolStripMenuItem, Me.PemesananPenjualanToolStripMenuItem, Me.PengirimanBarangToolStripMenuItem, Me.FakturJualToolStripMenuItem, Me.ShippingToolStripMenuItem, Me.ReturJualToolStripMenuItem, Me.PelunasanToolStripMenuItem})
        Me.PenjualanToolStripMenuItem.Name = "PenjualanToolStripMenuItem"
        Me.PenjualanToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.PenjualanToolStripMenuItem.Text = "Penjualan"
        '
        'DPToolStripMenuItem1
        '
        Me.DPToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesDPBaruToolStripMenuItem, Me.SalesDataDPToolStripMenuItem})
        Me.DPToolStripMenuItem1.Name = "DPToolStripMenuItem1"
        Me.DPToolStripMenuItem1.Size = New System.Drawing.Size(150, 22)
        Me.DPToolStripMenuItem1.Text = "DP"
        '
        'SalesDPBaruToolStripMenuItem
        '
        Me.SalesDPBaruToolStripMenuItem.Name = "SalesDPBaruToolStripMenuItem"
        Me.SalesDPBaruToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.SalesDPBaruToolStripMenuItem.Text = "DP Baru"
        '
        'SalesDataDPToolStripMenuItem
        '
        Me.SalesDataDPToolStripMenuItem.Name = "SalesDataDPToolStripMenuItem"
        Me.SalesDataDPToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.SalesDataDPToolStripMenuItem.Text = "Data DP"
        '
        'SalesQuotationToolStripMenuItem
        '
        Me.SalesQuotationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuotationBaruToolStripMenuItem, Me.DataQuotationToolStripMenuItem})
        Me.SalesQuotationToolStripMenuItem.Name = "SalesQuotationToolStripMenuItem"
        Me.SalesQuotationToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.SalesQuotationToolStripMenuItem.Text = "Sales Quotation"
        '
        'QuotationBaruToolStripMenuItem
        '
        Me.QuotationBaruToolStripMenuItem.Name = "QuotationBaruToolStripMenuItem"
        Me.QuotationBaruToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.QuotationBaruToolStripMenuItem.Text = "Quotation Baru"
        '
        'DataQuotationToolStripMenuItem
        '
        Me.DataQuotationToolStripMenuItem.Name = "DataQuotationToolStripMenuItem"
        Me.DataQuotationToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.DataQuotationToolStripMenuItem.Text = "Data Quotation"
        '
        'PemesananPenjualanToolStripMenuItem
        '
        Me.PemesananPenjualanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.POBaruToolStripMenuItem1, Me.DataPOToolStripMenuItem1})
        Me.PemesananPenjualanToolStripMenuItem.Name = "PemesananPenjualanToolStripMenuItem"
        Me.PemesananPenjualanToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.PemesananPenjualanToolStripMenuItem.Text = "SO"
        '
        'POBaruToolStripMenuItem1
        '
        Me.POBaruToolStripMenuItem1.Name = "POBaruToolStripMenuItem1"
        Me.POBaruToolStripMenuItem1.Size = New System.Drawing.Size(114, 22)
        Me.POBaruToolStripMenuItem1.Text = "SO Baru"
        '
        'DataPOToolStripMenuItem1
        '
        Me.DataPOToolStripMenuItem1.Name = "DataPOToolStripMenuItem1"
        Me.DataPOToolStripMenuItem1.Size = New System.Drawing.Size(114, 22)
        Me.DataPOToolStripMenuItem1.Text = "Data SO"
        '
        'PengirimanBarangToolStripMenuItem
        '
        Me.PengirimanBarangToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DOBaruToolStripMenuItem, Me.DataDOToolStripMenuItem})
        Me.PengirimanBarangToolStripMenuItem.Name = "PengirimanBarangToolStripMenuItem"
        Me.PengirimanBarangToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.PengirimanBarangToolStripMenuItem.Text = "DO"
        '
        'DOBaruToolStripMenuItem
        '
        Me.DOBaruToolStripMenuItem.Name = "DOBaruToolStripMenuItem"
        Me.DOBaruToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.DOBaruToolStripMenuItem.Text = "DO Baru"
        '
        'DataDOToolStripMenuItem
        '
        Me.DataDOToolStripMenuItem.Name = "DataDOToolStripMenuItem"
        Me.DataDOToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.DataDOToolStripMenuItem.Text = "Data DO"
        '
        'FakturJualToolStripMenuItem
        '
        Me.FakturJualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FakturPenjualanBaruToolStripMenuItem, Me.DataFakturJualToolStripMenuItem})
        Me.FakturJualToolStripMenuItem.Name = "FakturJualToolStripMenuItem"
        Me.FakturJualToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.FakturJualToolStripMenuItem.Text = "Faktur Jual"
        '
        'FakturPenjualanBaruToolStripMenuItem
        '
        Me.FakturPenjualanBaruToolStripMenuItem.Name = "FakturPenjualanBaruToolStripMenuItem"
        Me.FakturPenjualanBaruToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.FakturPenjualanBaruToolStripMenuItem.Text = "Faktur Baru"
        '
        'DataFakturJualToolStripMenuItem
        '
        Me.DataFakturJualToolStripMenuItem.Name = "DataFakturJualToolStripMenuItem"
        Me.DataFakturJualToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.DataFakturJualToolStripMenuItem.Text = "Data Faktur"
        '
        'ShippingToolStripMenuItem
        '
        Me.ShippingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShippingBaruToolStripMenuItem, Me.DataShippingToolStripMenuItem})
        Me.ShippingToolStripMenuItem.Name = "ShippingToolStripMenuItem"
        Me.ShippingToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ShippingToolStripMenuItem.Text = "Shipping"
        '
        'ShippingBaruToolStripMenuItem
        '
        Me.ShippingBaruToolStripMenuItem.Name = "ShippingBaruToolStripMenuItem"
        Me.ShippingBaruToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.ShippingBaruToolStripMenuItem.Text = "Shipping Baru"
        '
        'DataShippingToolStripMenuItem
        '
        Me.DataShippingToolStripMenuItem.Name = "DataShippingToolStripMenuItem"
        Me.DataShippingToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.DataShippingToolStripMenuItem.Text = "Data Shipping"
        '
        'ReturJualToolStripMenuItem
        '
        Me.ReturJualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReturBaruToolStripMenuItem1, Me.DataReturToolStripMenuItem1})
        Me.ReturJualToolStripMenuItem.Name = "ReturJualToolStripMenuItem"
        Me.ReturJualToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ReturJualToolStripMenuItem.Text = "Retur Jual"
        '
        'ReturBaruToolStripMenuItem1
        '
        Me.ReturBaruToolStripMenuItem1.Name = "ReturBaruToolStripMenuItem1"
        Me.ReturBaruToolStripMenuItem1.Size = New System.Drawing.Size(127, 22)
        Me.ReturBaruToolStripMenuItem1.Text = "Retur Baru"
        '
        'DataReturToolStripMenuItem1
        '
        Me.DataReturToolStripMenuItem1.Name = "DataReturToolStripMenuItem1"
        Me.DataReturToolStripMenuItem1.Size = New System.Drawing.Size(127, 22)
        Me.DataReturToolStripMenuItem1.Text = "Data Retur"
        '
        'PelunasanToolStripMenuItem
        '
        Me.PelunasanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PelunasanBaruToolStripMenuItem, Me.DataPelunasanToolStripMenuItem})
        Me.PelunasanToolStripMenuItem.Name = "PelunasanToolStripMenuItem"
        Me.PelunasanToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.PelunasanToolStripMenuItem.Text = "Pelunasan"
        '
        'PelunasanBaruToolStripMenuItem
        '
        Me.PelunasanBaruToolStripMenuItem.Name = "PelunasanBaruToolStripMenuItem"
        Me.PelunasanBaruToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.PelunasanBaruToolStripMenuItem.Text = "Pelunasan Baru"
        '
        'DataPelunasanToolStripMenuItem
        '
        Me.DataPelunasanToolStripMenuItem.Name = "DataPelunasanToolStripMenuItem"
        Me.DataPelunasanToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.DataPelunasanToolStripMenuItem.Text = "Data Pelunasan"
        '
        'PembelianToolStripMenuItem
        '
        Me.PembelianToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DPToolStripMenuItem, Me.PermintaanPembelianToolStripMenuItem, Me.POToolStripMenuItem, Me.PenerimaanBarangToolStripMenuItem, Me.FakturBeliToolStripMenuItem, Me.TerimaBarangToolStripMenuItem, Me.ReturBeliToolStripMenuItem, Me.PembayaranToolStripMenuItem})
        Me.PembelianToolStripMenuItem.Name = "PembelianToolStripMenuItem"
        Me.PembelianToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.PembelianToolStripMenuItem.Text = "Pembelian"
        '
        'DPToolStripMenuItem
        '
        Me.DPToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PurchaseDPBaruToolStripMenuItem, Me.PurchaseDataDPToolStripMenuItem})
        Me.DPToolStripMenuItem.Name = "DPToolStripMenuItem"
        Me.DPToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.DPToolStripMenuItem.Text = "DP"
        '
        'PurchaseDPBaruToolStripMenuItem
        '
        Me.PurchaseDPBaruToolStripMenuItem.Name = "PurchaseDPBaruToolStripMenuItem"
        Me.PurchaseDPBaruToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.PurchaseDPBaruToolStripMenuItem.Text = "DP Baru"
        '
        'PurchaseDataDPToolStripMenuItem
        '
        Me.PurchaseDataDPToolStripMenuItem.Name = "PurchaseDataDPToolStripMenuItem"
        Me.PurchaseDataDPToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.PurchaseDataDPToolStripMenuItem.Text = "Data DP"
        '
        'PermintaanPembelianToolStripMenuItem
        '
        Me.PermintaanPembelianToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PermintaanBaruToolStripMenuItem, Me.DataPermintaanToolStripMenuItem})
        Me.PermintaanPembelianToolStripMenuItem.Name = "PermintaanPembelianToolStripMenuItem"
        Me.PermintaanPembelianToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PermintaanPembelianToolStripMenuItem.Text = "Permintaan Pembelian"
        '
        'PermintaanBaruToolStripMenuItem
        '
        Me.PermintaanBaruToolStripMenuItem.Name = "PermintaanBaruToolStripMenuItem"
        Me.PermintaanBaruToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PermintaanBaruToolStripMenuItem.Text = "Permintaan Baru"
        '
    End Sub

End Class
