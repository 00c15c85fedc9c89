' Links each menu item of the main form to a SysFileName value through its Tag, sets up tabbed
' hosting of child windows, and configures a date input mask. SetMenuTag only writes Tag
' properties, so it must run before any code reads them. Within it, a later assignment to the same
' item replaces an earlier one. AddDocumentManager makes this form the MDI parent of its Manager
' and gives the Manager a TabbedView. SetMask copies the date format from MySettings into the
' DateMask repository item and turns on mask-based display.
Imports DevExpress.XtraBars.Docking2010.Views.Tabbed
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Partial Public Class MainForm
  Inherits XtraForm

  ''' <summary>
  ''' Writes one Tag per listed menu item in a single pass with no conditions, so every call leaves
  ''' the same values. Items not listed here keep whatever Tag they had before the call. Lines run
  ''' top to bottom, so when an item is assigned twice the last line decides its value. Most items
  ''' come in pairs, a ...Baru item and a Data... or Daftar... item, tagged side by side with a
  ''' matching pair of SysFileName values.
  ''' </summary>
  Private Sub SetMenuTag()
    ' Line order has no effect except where the same item is assigned more than once, because each
    ' line writes a different property.
    Me.AkunBaruToolStripMenuItem.Tag = SysFileName.akunbaru
    Me.DataAkunToolStripMenuItem.Tag = SysFileName.DaftarAkun
    Me.CostCenterBaruToolStripMenuItem.Tag = SysFileName.costcenterbaru
    Me.DaftarCostCenterToolStripMenuItem.Tag = SysFileName.datacostcenter
    ' The customer list item is tagged near the end of this method, next to the membership check
    ' item, rather than beside this one.
    Me.PelangganBaruToolStripMenuItem.Tag = SysFileName.PelangganBaru
    Me.SupplierBaruToolStripMenuItem.Tag = SysFileName.SupplierBaru
    Me.DataSupplierToolStripMenuItem.Tag = SysFileName.datasupplier
    Me.SalesmanBaruToolStripMenuItem.Tag = SysFileName.Salesman
    Me.DataSalesmanToolStripMenuItem.Tag = SysFileName.datasalesman
    Me.KolektorBaruToolStripMenuItem.Tag = SysFileName.kolektor
    Me.DataKolektorToolStripMenuItem.Tag = SysFileName.datakolektor
    Me.PersediaanBaruToolStripMenuItem.Tag = SysFileName.persediaan
    Me.DataPersediaanToolStripMenuItem.Tag = SysFileName.dataproduk
    Me.NonPersediaanBaruToolStripMenuItem.Tag = SysFileName.Datanonpersediaan
    Me.DataNonPersediaanToolStripMenuItem.Tag = SysFileName.Datanonpersediaan
    Me.JasaBaruToolStripMenuItem.Tag = SysFileName.jasa
    Me.DataJasaToolStripMenuItem.Tag = SysFileName.datajasa
    Me.KelompokProductToolStripMenuItem.Tag = SysFileName.ProductGrup
    Me.DataKelompokProductToolStripMenuItem.Tag = SysFileName.dataproductgroup
    Me.GudangBaruToolStripMenuItem.Tag = SysFileName.gudang
    Me.DataGudangToolStripMenuItem.Tag = SysFileName.datagudang
    Me.KategoriBaruToolStripMenuItem.Tag = SysFileName.kategoribaru
    Me.DataKategoriToolStripMenuItem.Tag = SysFileName.datakategoriproduk
    Me.PengirimanBaruToolStripMenuItem.Tag = SysFileName.pengiriman
    Me.DataPengirimanToolStripMenuItem.Tag = SysFileName.datapengiriman
    Me.TipePelangganBaruToolStripMenuItem.Tag = SysFileName.tipepelanggan
    Me.DataTipePelangganToolStripMenuItem.Tag = SysFileName.datatipepelanggan
    Me.TipeSupplierBaruToolStripMenuItem.Tag = SysFileName.tipesupplier
    Me.DataTipeSupplierToolStripMenuItem.Tag = SysFileName.datatipesupplier
    Me.SyaratBaruToolStripMenuItem.Tag = SysFileName.syaratpembayaran
    Me.DataSyaratPembayaranToolStripMenuItem.Tag = SysFileName.datasyaratpembayaran
    Me.PajakBaruToolStripMenuItem.Tag = SysFileName.Pajak
    Me.DataPajakToolStripMenuItem.Tag = SysFileName.datapajak
    Me.MataUangBaruToolStripMenuItem.Tag = SysFileName.matauang
    Me.DataMataUangToolStripMenuItem.Tag = SysFileName.datamatauang
    Me.TeamBaruToolStripMenuItem.Tag = SysFileName.TeamSales
    Me.DataTeamToolStripMenuItem.Tag = SysFileName.datateamsales
    Me.RegionBaruToolStripMenuItem.Tag = SysFileName.Area
    Me.DataRegionToolStripMenuItem.Tag = SysFileName.dataarea
    Me.BrandBaruToolStripMenuItem.Tag = SysFileName.Merek
    Me.DataBrandToolStripMenuItem.Tag = SysFileName.datamerek
    ' The receipt items here take penerimaanlain and datapenerimaanlain. The two receiving items
    ' in the purchase group take the same two values, so those items carry equal Tags.
    Me.RekonsiliasiToolStripMenuItem.Tag = SysFileName.rekonsiliasi
    Me.BukuBankToolStripMenuItem.Tag = SysFileName.Bukubank
    Me.PembayaranBaruToolStripMenuItem.Tag = SysFileName.pembayaran
    Me.DataPembayaranLainnyaToolStripMenuItem.Tag = SysFileName.datapembayaranlain
    Me.PenerimaanBaruToolStripMenuItem.Tag = SysFileName.penerimaanlain
    Me.DataPenerimaanLainnyaToolStripMenuItem.Tag = SysFileName.datapenerimaanlain
    Me.JurnalBaruToolStripMenuItem.Tag = SysFileName.JurnalBaru
    Me.DataJurnalToolStripMenuItem.Tag = SysFileName.DataJurnal
    ' Several field names end in 1, and that suffix is part of the name. Always pick the item by
    ' its exact field name, because a similar name without the suffix can be a different item with
    ' a different value.
    Me.TransferInBaruToolStripMenuItem1.Tag = SysFileName.itemtransferin
    Me.DataTransferInToolStripMenuItem1.Tag = SysFileName.dataitemtransferin
    Me.TransferOutBaruToolStripMenuItem.Tag = SysFileName.itemtransferout
    Me.DataTransferOutToolStripMenuItem1.Tag = SysFileName.dataitemtransferout
    Me.MutasiBaruToolStripMenuItem1.Tag = SysFileName.mutasibaru
    Me.DataMutasiToolStripMenuItem1.Tag = SysFileName.datamutasi
    Me.PenyesuaianBaruToolStripMenuItem.Tag = SysFileName.penyesuaianBaru
    Me.DataPenyesuaianToolStripMenuItem.Tag = SysFileName.datapenyesuaian
    Me.SalesDPBaruToolStripMenuItem.Tag = SysFileName.DPPenjualanBaru
    Me.SalesDataDPToolStripMenuItem.Tag = SysFileName.datadppenjualan
    ' Both items on this line and the next are assigned again near the end of this method, with
    ' SalesQuotationBaru and DataSalesQuotation. Those later values are the ones they keep, so
    ' editing only these two lines has no lasting effect.
    Me.QuotationBaruToolStripMenuItem.Tag = SysFileName.QuantitationBaru
    Me.DataQuotationToolStripMenuItem.Tag = SysFileName.DataQuantitation
    ' POBaruToolStripMenuItem1 here takes salesorder, while POBaruToolStripMenuItem in the
    ' purchase group takes PO. The two items differ only by the 1 suffix.
    Me.POBaruToolStripMenuItem1.Tag = SysFileName.salesorder
    Me.DataPOToolStripMenuItem1.Tag = SysFileName.dataSO
    Me.DOBaruToolStripMenuItem.Tag = SysFileName.DOicon
    Me.DataDOToolStripMenuItem.Tag = SysFileName.dataDO
    Me.FakturPenjualanBaruToolStripMenuItem.Tag = SysFileName.fakturbaru
    Me.DataFakturJualToolStripMenuItem.Tag = SysFileName.datafakturpemjualan
    Me.ShippingBaruToolStripMenuItem.Tag = SysFileName.ShippingBaru
    Me.DataShippingToolStripMenuItem.Tag = SysFileName.DataShipping
    ' ReturBaruToolStripMenuItem1 takes returpenjualan, while ReturBaruToolStripMenuItem further
    ' down takes returpembelian. As with the PO items, only the suffix tells them apart.
    Me.ReturBaruToolStripMenuItem1.Tag = SysFileName.returpenjualan
    Me.DataReturToolStripMenuItem1.Tag = SysFileName.datareturpenjualan
    Me.PelunasanBaruToolStripMenuItem.Tag = SysFileName.Pelunasanbaru
    Me.DataPelunasanToolStripMenuItem.Tag = SysFileName.DataPelunasan
    ' From here the items belong to the purchase side. Their values pair up the same way as the
    ' sales pairs above them.
    Me.PurchaseDPBaruToolStripMenuItem.Tag = SysFileName.dppemasok
    Me.PurchaseDataDPToolStripMenuItem.Tag = SysFileName.datadppemasok
    Me.PermintaanBaruToolStripMenuItem.Tag = SysFileName.permintaanbarangpembelian
    Me.DataPermintaanToolStripMenuItem.Tag = SysFileName.datapermintaanbarangpembelian
    Me.POBaruToolStripMenuItem.Tag = SysFileName.PO
    Me.DataPOToolStripMenuItem.Tag = SysFileName.dataPO
    Me.PenerimaanBarangToolStripMenuItem1.Tag = SysFileName.penerimaanlain
    Me.DataPenerimaanToolStripMenuItem.Tag = SysFileName.datapenerimaanlain
    Me.FakturBeliBaruToolStripMenuItem.Tag = SysFileName.fakturbeli
    Me.DataFakturBeliToolStripMenuItem.Tag = SysFileName.datafakturpembelian
    Me.ReturBaruToolStripMenuItem.Tag = SysFileName.returpembelian
    Me.DataReturToolStripMenuItem.Tag = SysFileName.datareturpembelian
    Me.PembayaranSupplierBaruToolStripMenuItem.Tag = SysFileName.pembayaranpenjualanbaru
    Me.DataPembayaranSupplierToolStripMenuItem.Tag = SysFileName.datapembayaranpenjualanbaru
    Me.RecurringBaruToolStripMenuItem.Tag = SysFileName.recurringbaru
    Me.DataRecurringToolStripMenuItem.Tag = SysFileName.datarecurring
    Me.ServisBaruToolStripMenuItem.Tag = SysFileName.Service
    Me.DataServisToolStripMenuItem.Tag = SysFileName.DataService
    Me.HistoryServisBaruToolStripMenuItem.Tag = SysFileName.historiservice
    Me.DataHistoryServisToolStripMenuItem.Tag = SysFileName.datahistoriservice
    Me.ProduksiBaruToolStripMenuItem.Tag = SysFileName.ProduksiBaru
    Me.DataProduksiToolStripMenuItem.Tag = SysFileName.DataProduksi
    Me.AssetBaruToolStripMenuItem.Tag = SysFileName.asetbaru
    Me.DaftarAssetToolStripMenuItem.Tag = SysFileName.dataaset
    Me.JenisAssetBaruToolStripMenuItem.Tag = SysFileName.jenisasebaru
    Me.DataJenisAssetToolStripMenuItem.Tag = SysFileName.datajenisaset
    ' Password change, users, roles and period closing follow. GantiPassword and TutupPeriode are
    ' single items with no Data partner.
    Me.GantiPasswordToolStripMenuItem.Tag = SysFileName.gantipassword
    Me.NewUsersToolStripMenuItem.Tag = SysFileName.userbaru
    Me.UserListToolStripMenuItem.Tag = SysFileName.datauser
    Me.RoleBaruToolStripMenuItem.Tag = SysFileName.rolebaru
    Me.DaftarRoleToolStripMenuItem.Tag = SysFileName.datarole
    Me.TutupPeriodeToolStripMenuItem.Tag = SysFileName.tutupperiode
    Me.SewaToolStripMenuItem.Tag = SysFileName.Sewa
    Me.DaftarReportToolStripMenuItem.Tag = SysFileName.DaftarReport
    Me.SMSReportToolStripMenuItem.Tag = SysFileName.SMSReport
    Me.KirimSMSToolStripMenuItem.Tag = SysFileName.KirimSMS
    Me.DaftarSMSToolStripMenuItem.Tag = SysFileName.DaftarSMS
    Me.GroupBaruToolStripMenuItem.Tag = SysFileName.GrupBaru
    Me.DaftarGroupToolStripMenuItem.Tag = SysFileName.DaftarGrup
    Me.KontakBaruToolStripMenuItem.Tag = SysFileName.KontakBaru
    Me.DaftarKontakToolStripMenuItem.Tag = SysFileName.DaftarKontak
    Me.TemplateBaruToolStripMenuItem.Tag = SysFileName.TemplateBaru
    Me.DaftarTemplateToolStripMenuItem.Tag = SysFileName.DataTemplate
    Me.TambahNewsToolStripMenuItem.Tag = SysFileName.TambahNews
    Me.DataNewsToolStripMenuItem.Tag = SysFileName.DataNews
    ' Setup, Setting, Backup, Desktop and Reminder each stand alone with their own value, like
    ' Sewa and the report and SMS items above them.
    Me.SetupToolStripMenuItem.Tag = SysFileName.Setup
    Me.SettingToolStripMenuItem.Tag = SysFileName.Setting
    Me.BackupToolStripMenuItem.Tag = SysFileName.Backup
    Me.DesktopToolStripMenuItem.Tag = SysFileName.Desktop
    Me.ReminderToolStripMenuItem.Tag = SysFileName.Reminder
    Me.TipePemakainBaruToolStripMenuItem.Tag = SysFileName.jenistransaksibaru
    Me.DataTipePemakainToolStripMenuItem.Tag = SysFileName.datajenistransaksi
    Me.HistoryPointBaruToolStripMenuItem.Tag = SysFileName.point
    Me.DataHistoryPointToolStripMenuItem.Tag = SysFileName.datapoint
    Me.KategoriTiketBaruToolStripMenuItem1.Tag = SysFileName.kategoriTicketbaru
    Me.DataKategoritiketToolStripMenuItem1.Tag = SysFileName.DataKategoriTicket
    Me.TiketBaruToolStripMenuItem.Tag = SysFileName.Ticketbaru
    Me.DataTiketToolStripMenuItem.Tag = SysFileName.DataTicket
    Me.MyDataToolStripMenuItem.Tag = SysFileName.MyData
    Me.TipeVoucherBaruToolStripMenuItem1.Tag = SysFileName.TipeVoucherBaru
    Me.DataTipeVoucherToolStripMenuItem1.Tag = SysFileName.DataTipeVoucher
    ' The voucher menu has three tagged items, with VoucherCepat placed between the new and list
    ' values rather than in a pair.
    Me.VoucherBaruToolStripMenuItem1.Tag = SysFileName.Voucher
    Me.VoucherCepatToolStripMenuItem1.Tag = SysFileName.VoucherCepat
    Me.DataVoucherToolStripMenuItem1.Tag = SysFileName.DataVoucher
    Me.ProspectiveCustomerBaruToolStripMenuItem.Tag = SysFileName.ProspectiveCustomerBaru
    Me.DataProspectiveCustomerToolStripMenuItem.Tag = SysFileName.DataProspectiveCustomer
    Me.SalesmanAttendenceBaruToolStripMenuItem.Tag = SysFileName.SalesmanattendenceBaru
    ' The SysFileName value decides the screen, not the menu item's name.
    Me.DataSalesmanAttendenceToolStripMenuItem.Tag = SysFileName.DataSalesmanattendence
    Me.RejectReasonBaruToolStripMenuItem.Tag = SysFileName.RejectReasonBaru
    Me.DataRejectReasonToolStripMenuItem.Tag = SysFileName.DataRejectReason
    Me.TipeTeknisiBaruToolStripMenuItem.Tag = SysFileName.TechnicianTypeBaru
    Me.DataTipeTeknisiToolStripMenuItem.Tag = SysFileName.DataTechnicianType
    Me.TeknisiBaruToolStripMenuItem.Tag = SysFileName.TechnicianBaru
    Me.DataTeknisiToolStripMenuItem.Tag = SysFileName.DataTechnician
    Me.ServisWorkOrderBaruToolStripMenuItem.Tag = SysFileName.ServiceWorkOrderBaru
    Me.DataServisWOrkOrderToolStripMenuItem.Tag = SysFileName.DataServiceWorkOrder
    ' The work order process item and the status setting item stand alone, next to the work order
    ' pair.
    Me.ServiseWorkOrderProsesToolStripMenuItem.Tag = SysFileName.ServiceWorkOrderProses
    Me.SettingServisWorkOrderStatusToolStripMenuItem.Tag = SysFileName.SettingServisWorkOrderStatus
    Me.TipeJobBaruToolStripMenuItem.Tag = SysFileName.TipeJobBaru
    Me.DaftarTipeJobToolStripMenuItem.Tag = SysFileName.DaftarTipeJob
    Me.SNInformationToolStripMenuItem.Tag = SysFileName.SNInformation
    ' Here the list item is tagged before the new item, the reverse of the usual order. This is
    ' harmless because the two lines write different items.
    Me.TechnicianFieldReportToolStripMenuItem.Tag = SysFileName.DataTechnicianFieldReport
    Me.TechnicianFieldReportBaruToolStripMenuItem.Tag = SysFileName.TechnicianFieldReportBaru
    Me.AttributeBaruToolStripMenuItem.Tag = SysFileName.AttributeBaru
    Me.DaftarAtrributeToolStripMenuItem.Tag = SysFileName.DaftarAttribute
    Me.PrinterBaruToolStripMenuItem.Tag = SysFileName.PrinterBaru
    Me.DaftarPrinterToolStripMenuItem.Tag = SysFileName.DaftarPrinter
    Me.JadwalSalesPriceToolStripMenuItem.Tag = SysFileName.JadwalSalesPrice
    Me.JadwalPurchasePriceToolStripMenuItem.Tag = SysFileName.JadwalPurchasePrice
    Me.PerubahanSNBaruToolStripMenuItem.Tag = SysFileName.PerubahanSNBaru
    Me.DataPerubahanSNToolStripMenuItem.Tag = SysFileName.DataPerubahanSN
    Me.EFakturBaruToolStripMenuItem.Tag = SysFileName.EfakturBaru
    Me.DataEFakturToolStripMenuItem.Tag = SysFileName.DataEfaktur
    ' ByExcel and ByDatabase occur twice. The names without a suffix take the account
    ' consolidation values, and the names ending in 1 take the stock consolidation values.
    Me.ByExcelToolStripMenuItem.Tag = SysFileName.konsolidasiakunExcel
    Me.ByDatabaseToolStripMenuItem.Tag = SysFileName.konsolidasiakundatabase
    Me.ByExcelToolStripMenuItem1.Tag = SysFileName.konsolidasistokexcel
    Me.ByDatabaseToolStripMenuItem1.Tag = SysFileName.konsolidasistokdatabase
    Me.DataKonsolidasiToolStripMenuItem.Tag = SysFileName.datakonsolidasi
    Me.DataPelangganToolStripMenuItem.Tag = SysFileName.datapelanggan
    Me.CekMembershipPelangganToolStripMenuItem.Tag = SysFileName.CekMembershipPelanggan
    Me.DataJasaToolStripMenuItem.Tag = SysFileName.datajasa
    Me.DaftarSNToolStripMenuItem.Tag = SysFileName.dataserialnumber
    Me.ProductionDepartmentBaruToolStripMenuItem.Tag = SysFileName.ProductionDepartmentBaru
    Me.DataProductionDepartmentToolStripMenuItem.Tag = SysFileName.DataProductionDepartment
    Me.CabangBaruToolStripMenuItem.Tag = SysFileName.CabangBaru
    Me.DataCabangToolStripMenuItem.Tag = SysFileName.DataCabang
    Me.KotaBaruToolStripMenuItem.Tag = SysFileName.KotaBaru
    Me.DataKotaToolStripMenuItem.Tag = SysFileName.DataKota
    Me.ProvinsiBaruToolStripMenuItem.Tag = SysFileName.ProvinsiBaru
    Me.DataProvinsiToolStripMenuItem.Tag = SysFileName.DataProvinsi
    Me.NegaraBaruToolStripMenuItem.Tag = SysFileName.NegaraBaru
    Me.DataNegaraToolStripMenuItem.Tag = SysFileName.DataNegara
    Me.JurnalTemplateBaruToolStripMenuItem.Tag = SysFileName.JurnalTemplateBaru
    Me.DataJurnalTemplateToolStripMenuItem.Tag = SysFileName.DataJurnalTemplate
    Me.AnggaranBaruToolStripMenuItem.Tag = SysFileName.AnggaranBaru
    Me.DataAnggaranToolStripMenuItem.Tag = SysFileName.DataAnggaran
    ' These two lines overwrite the Tags set on the same items earlier in this method.
    ' SalesQuotationBaru and DataSalesQuotation are therefore the values that remain after the
    ' method returns.
    Me.QuotationBaruToolStripMenuItem.Tag = SysFileName.SalesQuotationBaru
    Me.DataQuotationToolStripMenuItem.Tag = SysFileName.DataSalesQuotation
    ' A menu item added to the form without a line in this method keeps its previous Tag, which is
    ' often Nothing unless the designer set one.
    Me.TerimaBarangBaruToolStripMenuItem.Tag = SysFileName.BarangMasuk
    Me.DataBarangMasukToolStripMenuItem.Tag = SysFileName.DataBarangMasuk
  End Sub

#Region "Document Manager"

  ''' <summary>
  ''' Hosts child windows through the Manager, which is a DocumentManager judging by the imports.
  ''' The form must be set as parent before the view matters, because the view only lays out
  ''' documents the Manager already hosts.
  ''' </summary>
  Private Sub AddDocumentManager()
    ' With MdiParent pointing at this form, the Manager treats this form's MDI child windows as
    ' its documents.
    Me.Manager.MdiParent = Me
    ' A new TabbedView replaces whatever view the Manager had, so documents are shown as tabs.
    ' Calling this method again creates another view instance in place of the first.
    Me.Manager.View = New TabbedView()
  End Sub
#End Region

#Region "Mask Transaksi"
  ''' <summary>
  ''' Reads the format from settings on each call, so calling it again after the setting changes
  ''' applies the new format to DateMask.
  ''' </summary>
  Private Sub SetMask()
    ' The mask comes from the application's settings rather than being written here, so every
    ' editor that uses DateMask follows that single setting.
    DateMask.EditMask = ZENTAVIO.AlriVio.MySettings.DateFormat
    ' CType exposes the RepositoryItemTextEdit mask options and throws InvalidCastException if
    ' DateMask is not that type. UseMaskAsDisplayFormat makes an unfocused editor show its value
    ' through the same mask, so a date looks alike in display and edit modes.
    CType(DateMask, RepositoryItemTextEdit).Mask.UseMaskAsDisplayFormat = True
  End Sub
#End Region
End Class
