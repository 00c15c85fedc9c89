''' <summary>
''' Collects the bare file names of the program's icons and images, plus one text file, as shared
''' read-only strings, so other code can name a field instead of repeating a literal. The class has
''' no methods and no instance state: each field is set once before first use and is read through
''' the class name, so no call order is needed. Values carry no folder, and their spelling, spacing,
''' case and extension must match the files exactly. Field names often differ from their values, and
''' a few fields share one file, so search by value before changing either.
''' </summary>
Public Class SysFileName
    ''' <summary>
    ''' Each field is ReadOnly rather than Const, so its value is read from this assembly at run
    ''' time: editing a string here reaches callers in other assemblies without rebuilding them, but
    ''' no field can stand where a constant expression is required, such as an attribute argument.
    ''' </summary>
    Public Shared ReadOnly ShotcutIcon As String = "shotcut-icon.png"
    ''' <summary>
    ''' Three separate desktop images exist: this one, Desktop with Desktop.png further down, and
    ''' bisdesktop, which is a JPEG; changing one leaves the other two untouched.
    ''' </summary>
    Public Shared ReadOnly DesktopIcon As String = "Desktop-Icon32.png"
    Public Shared ReadOnly FacebookIcon As String = "facebook.png"
    Public Shared ReadOnly TwitterIcon As String = "twitter.png"
    Public Shared ReadOnly InstagramIcon As String = "instagram.png"

    ''' <summary>
    ''' Png0 to Png4, like L1 to L5 and R1 to R5 below, are separate fields rather than an array, so
    ''' code that needs the image for a number must map the number to a field itself; there is no
    ''' index lookup here.
    ''' </summary>
    Public Shared ReadOnly Png0 As String = "0.png"
    Public Shared ReadOnly Png1 As String = "1.png"
    Public Shared ReadOnly Png2 As String = "2.png"
    Public Shared ReadOnly Png3 As String = "3.png"
    Public Shared ReadOnly Png4 As String = "4.png"
    Public Shared ReadOnly Png54 As String = "54x54-icon.png"
    Public Shared ReadOnly PngAsset As String = "asset.png"
    ''' <summary>
    ''' Fields ending in 1 and 2, such as Buatdb1 and Buatdb2, name two distinct files; nothing in
    ''' the class ties a pair together, so each use picks its file by field.
    ''' </summary>
    Public Shared ReadOnly Buatdb1 As String = "buatdb1.png"
    Public Shared ReadOnly Buatdb2 As String = "buatdb2.png"
    Public Shared ReadOnly Bukadb1 As String = "bukadb1.png"
    Public Shared ReadOnly dbterakhir1 As String = "dbterakhir1.png"
    Public Shared ReadOnly dbterakhir2 As String = "dbterakhir2.png"
    Public Shared ReadOnly dbupgrade1 As String = "dbupgrade1.png"
    Public Shared ReadOnly dbupgrade2 As String = "dbupgrade2.png"
    ''' <summary>
    ''' The field name is shorter than its value, fingerprint-blue-oval.png, so a search for the
    ''' file name will not find this field by its name.
    ''' </summary>
    Public Shared ReadOnly fingerprint As String = "fingerprint-blue-oval.png"
    ''' <summary>
    ''' Like Png0 to Png4, this series and R1 to R5 are one field per file, with no collection to
    ''' loop over.
    ''' </summary>
    Public Shared ReadOnly L1 As String = "L1.png"
    Public Shared ReadOnly L2 As String = "L2.png"
    Public Shared ReadOnly L3 As String = "L3.png"
    Public Shared ReadOnly L4 As String = "L4.png"
    Public Shared ReadOnly L5 As String = "L5.png"
    Public Shared ReadOnly Logout As String = "logout.png"
    Public Shared ReadOnly Master As String = "master.png"
    Public Shared ReadOnly R1 As String = "R1.png"
    Public Shared ReadOnly R2 As String = "R2.png"
    Public Shared ReadOnly R3 As String = "R3.png"
    Public Shared ReadOnly R4 As String = "R4.png"
    Public Shared ReadOnly R5 As String = "R5.png"
    Public Shared ReadOnly Restoredata1 As String = "restoredata1.png"
    Public Shared ReadOnly Restoredata2 As String = "restoredata2.png"
    Public Shared ReadOnly Setting As String = "setting.png"
    Public Shared ReadOnly Transaksi As String = "transaksi.png"
    Public Shared ReadOnly PngUser As String = "user.png"
    ''' <summary>
    ''' PngReport holds report.png while Report holds Report.png; they differ only in letter case,
    ''' so on a case-insensitive file system such as the Windows default both open the same file,
    ''' while on a case-sensitive store they are two.
    ''' </summary>
    Public Shared ReadOnly PngReport As String = "report.png"
    ''' <summary>
    ''' This is one of the few values not ending in .png: it is a JPEG, q_silhouette is a GIF and
    ''' nextUpdateFile is a text file, so any code that assumes PNG from the extension must treat
    ''' these three apart.
    ''' </summary>
    Public Shared ReadOnly bisdesktop As String = "bis-desktop.jpg"
    Public Shared ReadOnly spam As String = "spam.png"
    ''' <summary>
    ''' These fields only repeat the digits of their file names, so the name says nothing about the
    ''' picture; open the file before reusing one of them.
    ''' </summary>
    Public Shared ReadOnly icon4379 As String = "4379.png"
    Public Shared ReadOnly icon0678 As String = "0678.png"
    Public Shared ReadOnly icon1378 As String = "1378.png"
    Public Shared ReadOnly icon7204 As String = "7204.png"
    ''' <summary>
    ''' The field drops the hyphen that the file name ei0021-48.png keeps.
    ''' </summary>
    Public Shared ReadOnly ei002148icon As String = "ei0021-48.png"
    Public Shared ReadOnly icon7492 As String = "7492.png"
    Public Shared ReadOnly q_silhouette As String = "q_silhouette.gif"
    ''' <summary>
    ''' From here many values contain spaces while their field names drop them, so akunbaru stands
    ''' for akun baru.png; the file on disk must carry the same spaces, and if a value is placed in
    ''' a URL or on a command line the space must be encoded or quoted.
    ''' </summary>
    Public Shared ReadOnly akunbaru As String = "akun baru.png"
    Public Shared ReadOnly DaftarAkun As String = "Daftar Akun.png"
    Public Shared ReadOnly Area As String = "Area.png"
    Public Shared ReadOnly costcenterbaru As String = "cost center baru.png"
    Public Shared ReadOnly dataarea As String = "data area.png"
    Public Shared ReadOnly datacostcenter As String = "data cost center.png"
    Public Shared ReadOnly datagudang As String = "data gudang.png"
    Public Shared ReadOnly datajasa As String = "data jasa.png"
    ''' <summary>
    ''' kategoribaru.png is also the value of kategoriTicketbaru, so replacing this image changes
    ''' both uses.
    ''' </summary>
    Public Shared ReadOnly kategoribaru As String = "kategoribaru.png"
    ''' <summary>
    ''' data kategori produk.png is shared with DataKategoriTicket, and it is a different file from
    ''' kategoriproduk's kategori produk.png.
    ''' </summary>
    Public Shared ReadOnly datakategoriproduk As String = "data kategori produk.png"
    Public Shared ReadOnly datakolektor As String = "data kolektor.png"
    Public Shared ReadOnly datamatauang As String = "data mata uang.png"
    Public Shared ReadOnly datamerek As String = "data merek.png"
    ''' <summary>
    ''' The value capitalizes Data while its neighbours use lower case; keep the case as written
    ''' when creating or renaming the file.
    ''' </summary>
    Public Shared ReadOnly Datanonpersediaan As String = "Data non persediaan.png"
    Public Shared ReadOnly datapajak As String = "data pajak.png"
    Public Shared ReadOnly datapelanggan As String = "data pelanggan.png"
    Public Shared ReadOnly dataproduk As String = "data produk.png"
    Public Shared ReadOnly datasalesman As String = "data salesman.png"
    Public Shared ReadOnly dataserialnumber As String = "data serial number.png"
    Public Shared ReadOnly datasupplier As String = "data supplier.png"
    Public Shared ReadOnly datasyaratpembayaran As String = "data syarat pembayaran.png"
    Public Shared ReadOnly datateamsales As String = "data team sales.png"
    Public Shared ReadOnly datatipepelanggan As String = "data tipe pelanggan.png"
    Public Shared ReadOnly datatipepembayaran As String = "data tipe pembayaran.png"
    Public Shared ReadOnly datatipesupplier As String = "data tipe supplier.png"
    ''' <summary>
    ''' These short values are the data-prefixed ones above without the data prefix, for example
    ''' gudang.png against datagudang's data gudang.png; each pair is two separate files.
    ''' </summary>
    Public Shared ReadOnly gudang As String = "gudang.png"
    Public Shared ReadOnly jasa As String = "jasa.png"
    Public Shared ReadOnly kolektor As String = "kolektor.png"
    Public Shared ReadOnly matauang As String = "mata uang.png"
    Public Shared ReadOnly Merek As String = "Merek.png"
    Public Shared ReadOnly nonpersediaan As String = "non persediaan.png"
    Public Shared ReadOnly Pajak As String = "Pajak.png"
    Public Shared ReadOnly PelangganBaru As String = "Pelanggan Baru.png"
    Public Shared ReadOnly pengiriman As String = "pengiriman.png"
    Public Shared ReadOnly persediaan As String = "persediaan.png"
    ''' <summary>
    ''' Despite the field name, this holds kelompokprodukbaru.png, and the file Product Grup.png
    ''' belongs to dataproductgroup instead, so go by the values rather than by how field and file
    ''' names resemble each other.
    ''' </summary>
    Public Shared ReadOnly ProductGrup As String = "kelompokprodukbaru.png"
    Public Shared ReadOnly Produkbaru As String = "Produk baru.png"
    Public Shared ReadOnly Salesman As String = "Salesman.png"
    Public Shared ReadOnly serialnumber As String = "serial number.png"
    Public Shared ReadOnly SupplierBaru As String = "Supplier Baru.png"
    Public Shared ReadOnly syaratpembayaran As String = "syarat pembayaran.png"
    Public Shared ReadOnly TeamSales As String = "Team Sales.png"
    Public Shared ReadOnly tipepelanggan As String = "tipe pelanggan.png"
    Public Shared ReadOnly tipesupplier As String = "tipe supplier.png"
    Public Shared ReadOnly typepembayaran As String = "type pembayaran.png"
    Public Shared ReadOnly dataproductgroup As String = "Product Grup.png"
    Public Shared ReadOnly BarangKeluar As String = "Barang Keluar.png"
    Public Shared ReadOnly BarangMasuk As String = "Barang Masuk.png"
    ''' <summary>
    ''' BarangMasuk and BarangKeluar keep spaces and capitals, but DataBarangMasuk is all lower case
    ''' with no spaces; no single naming rule covers the class, so copy each value's exact form.
    ''' </summary>
    Public Shared ReadOnly DataBarangMasuk As String = "databarangmasuk.png"
    Public Shared ReadOnly Bukubank As String = "Buku bank.png"
    Public Shared ReadOnly databukubank As String = "data buku bank.png"
    Public Shared ReadOnly dataDO As String = "data DO.png"
    Public Shared ReadOnly datadppemasok As String = "data dp pemasok.png"
    Public Shared ReadOnly datadppenjualan As String = "data dp penjualan.png"
    Public Shared ReadOnly datafakturpembelian As String = "data faktur pembelian.png"
    Public Shared ReadOnly datafakturpemjualan As String = "data faktur pemjualan.png"
    Public Shared ReadOnly datafaktur As String = "data faktur.png"
    Public Shared ReadOnly dataitemtransferin As String = "data item transfer in.png"
    Public Shared ReadOnly dataitemtransferout As String = "data item transfer out.png"
    Public Shared ReadOnly DataJurnal As String = "Data Jurnal.png"
    Public Shared ReadOnly datamutasi As String = "data mutasi.png"
    Public Shared ReadOnly datapembayaranlain As String = "data pembayaran lain.png"
    Public Shared ReadOnly datapembayaranpembelian As String = "data pembayaran pembelian.png"
    Public Shared ReadOnly datapembayaranpenjualanbaru As String = "data pembayaran penjualan baru.png"
    Public Shared ReadOnly datapenawaran As String = "data penawaran.png"
    Public Shared ReadOnly datapenerimaanlain As String = "data penerimaan lain.png"
    ''' <summary>
    ''' This value contains parentheses and a hyphen as well as spaces, which also need quoting or
    ''' encoding wherever a space would.
    ''' </summary>
    Public Shared ReadOnly datapengirimanlainlain As String = "data pengiriman (lain-lain).png"
    ''' <summary>
    ''' Unlike data pengiriman (lain-lain).png above, this value has no space, and pengiriman alone
    ''' holds pengiriman.png; the three are distinct files.
    ''' </summary>
    Public Shared ReadOnly datapengiriman As String = "datapengiriman.png"
    Public Shared ReadOnly datapenyesuaian As String = "data penyesuaian.png"
    ''' <summary>
    ''' penyesuaianBaru holds penyesuaian.png, with no baru in the value; it is separate from data
    ''' penyesuaian.png above and from the two tambah penyesuaian files further down.
    ''' </summary>
    Public Shared ReadOnly penyesuaianBaru As String = "penyesuaian.png"
    Public Shared ReadOnly datapermintaanbarangpembelian As String = "data permintaan barang pembelian.png"
    Public Shared ReadOnly datapersediaan As String = "data persediaan.png"
    Public Shared ReadOnly dataPO As String = "data PO.png"
    Public Shared ReadOnly datarecurring As String = "data recurring.png"
    Public Shared ReadOnly datarekonsiliasi As String = "data rekonsiliasi.png"
    Public Shared ReadOnly datareturpembelian As String = "data retur pembelian.png"
    Public Shared ReadOnly datareturpenjualan As String = "data retur penjualan.png"
    Public Shared ReadOnly dataRI As String = "data RI.png"
    Public Shared ReadOnly dataSO As String = "data SO.png"
    Public Shared ReadOnly dppemasok As String = "dp pemasok.png"
    ''' <summary>
    ''' The field adds an icon suffix that the value DO.png lacks, while PO and RI further down use
    ''' their bare file stems as field names.
    ''' </summary>
    Public Shared ReadOnly DOicon As String = "DO.png"
    Public Shared ReadOnly DPPenjualanBaru As String = "DP Penjualan Baru.png"
    Public Shared ReadOnly fakturbaru As String = "faktur baru.png"
    Public Shared ReadOnly fakturbeli As String = "faktur beli.png"
    Public Shared ReadOnly fakturpembelianbaru As String = "faktur pembelian baru.png"
    Public Shared ReadOnly HistoriBukuBesar As String = "Histori Buku Besar.png"
    Public Shared ReadOnly itemtransferin As String = "item transfer in.png"
    Public Shared ReadOnly itemtransferout As String = "item transfer out.png"
    Public Shared ReadOnly JurnalBaru As String = "Jurnal Baru.png"
    Public Shared ReadOnly kategoriproduk As String = "kategori produk.png"
    Public Shared ReadOnly mutasibaru As String = "mutasi baru.png"
    Public Shared ReadOnly pembayaranlain As String = "pembayaran lain.png"
    Public Shared ReadOnly pembayaranpembelian As String = "pembayaran pembelian.png"
    Public Shared ReadOnly pembayaranpenjualanbaru As String = "pembayaran penjualan baru.png"
    Public Shared ReadOnly pembayaran As String = "pembayaran.png"
    Public Shared ReadOnly penawaranbaru As String = "penawaran baru.png"
    Public Shared ReadOnly penerimaanlain As String = "penerimaan lain.png"
    Public Shared ReadOnly pengirimanlainlain As String = "pengiriman (lain-lain).png"
    Public Shared ReadOnly pengirimanbaru As String = "pengiriman baru.png"
    Public Shared ReadOnly penjualandarimelody As String = "penjualan dari melody.png"
    Public Shared ReadOnly permintaanbarangpembelian As String = "permintaan barang pembelian.png"
    Public Shared ReadOnly PO As String = "PO.png"
    Public Shared ReadOnly recurringbaru As String = "recurring baru.png"
    Public Shared ReadOnly rekonsiliasi As String = "rekonsiliasi.png"
    ''' <summary>
    ''' Report.png here and report.png in PngReport differ only in case; see PngReport for what that
    ''' means on disk.
    ''' </summary>
    Public Shared ReadOnly Report As String = "Report.png"
    Public Shared ReadOnly returpembelian As String = "retur pembelian.png"
    Public Shared ReadOnly returpenjualan As String = "retur penjualan.png"
    Public Shared ReadOnly RI As String = "RI.png"
    Public Shared ReadOnly salesorder As String = "sales order.png"
    Public Shared ReadOnly tambahpenyesuaiannegatif As String = "tambah penyesuaian negatif.png"
    Public Shared ReadOnly tambahpenyesuaianpositif As String = "tambah penyesuaian positif.png"
    Public Shared ReadOnly tutupperiode As String = "tutup periode.png"
    Public Shared ReadOnly asetbaru As String = "aset baru.png"
    Public Shared ReadOnly dataaset As String = "data aset.png"
    Public Shared ReadOnly datajenisaset As String = "data jenis aset.png"
    ''' <summary>
    ''' The field name jenisasebaru lacks the t that the value jenis aset baru.png has.
    ''' </summary>
    Public Shared ReadOnly jenisasebaru As String = "jenis aset baru.png"
    Public Shared ReadOnly datarole As String = "data role.png"
    Public Shared ReadOnly datauser As String = "data user.png"
    Public Shared ReadOnly gantipassword As String = "ganti password.png"
    Public Shared ReadOnly rolebaru As String = "role baru.png"
    Public Shared ReadOnly userbaru As String = "user baru.png"
    Public Shared ReadOnly QuantitationBaru As String = "Quantitation Baru.png"
    Public Shared ReadOnly DataQuantitation As String = "Data Quantitation.png"
    Public Shared ReadOnly ShippingBaru As String = "Shipping Baru.png"
    Public Shared ReadOnly DataShipping As String = "Data Shipping.png"
    ''' <summary>
    ''' From here several values drop both the space and the capitals, as pelunasanbaru.png and
    ''' datapelunasan.png show, while ProduksiBaru holds just produksi.png.
    ''' </summary>
    Public Shared ReadOnly Pelunasanbaru As String = "pelunasanbaru.png"
    Public Shared ReadOnly DataPelunasan As String = "datapelunasan.png"
    Public Shared ReadOnly ProduksiBaru As String = "produksi.png"
    Public Shared ReadOnly DataProduksi As String = "dataproduksi.png"
    Public Shared ReadOnly Sewa As String = "Sewa.png"
    Public Shared ReadOnly datahistoriservice As String = "data histori service.png"
    Public Shared ReadOnly DataService As String = "Data Service.png"
    Public Shared ReadOnly historiservice As String = "histori service.png"
    Public Shared ReadOnly Service As String = "Service.png"
    Public Shared ReadOnly ImportPOS As String = "Import POS.png"
    Public Shared ReadOnly POSPenjualanBaru As String = "POS Penjualan Baru.png"
    Public Shared ReadOnly DataPOSPenjualan As String = "Data POS Penjualan.png"
    Public Shared ReadOnly PromoBaru As String = "Promo Baru.png"
    Public Shared ReadOnly DataPromo As String = "Data Promo.png"
    Public Shared ReadOnly TambahMethode As String = "Tambah Methode.png"
    Public Shared ReadOnly DataMethode As String = "Data Methode.png"
    Public Shared ReadOnly TambahRoom As String = "Tambah Room.png"
    Public Shared ReadOnly DataRoom As String = "Data Room.png"
    Public Shared ReadOnly TambahTheraphyst As String = "Tambah Theraphyst.png"
    Public Shared ReadOnly DataTheraphyst As String = "Data Theraphyst.png"
    Public Shared ReadOnly DataTable As String = "Data Table.png"
    Public Shared ReadOnly TableBaru As String = "Table Baru.png"
    Public Shared ReadOnly Voucher As String = "Voucher.png"
    Public Shared ReadOnly VoucherCepat As String = "Voucher Cepat.png"
    Public Shared ReadOnly DataVoucher As String = "Data Voucher.png"
    Public Shared ReadOnly SMSReport As String = "SMS Report.png"
    Public Shared ReadOnly KirimSMS As String = "Kirim SMS.png"
    Public Shared ReadOnly DaftarSMS As String = "Daftar SMS.png"
    Public Shared ReadOnly GrupBaru As String = "Grup Baru.png"
    Public Shared ReadOnly DaftarGrup As String = "Daftar Grup.png"
    Public Shared ReadOnly KontakBaru As String = "Kontak Baru.png"
    Public Shared ReadOnly DaftarKontak As String = "Daftar Kontak.png"
    Public Shared ReadOnly TemplateBaru As String = "Template Baru.png"
    Public Shared ReadOnly DataTemplate As String = "Data Template.png"
    ''' <summary>
    ''' DaftarReport holds Data Report.png, not a Daftar-prefixed file, unlike DaftarSMS, DaftarGrup
    ''' and DaftarKontak above.
    ''' </summary>
    Public Shared ReadOnly DaftarReport As String = "Data Report.png"
    Public Shared ReadOnly DataNews As String = "Data News.png"
    Public Shared ReadOnly TambahNews As String = "Tambah News.png"
    Public Shared ReadOnly Desktop As String = "Desktop.png"
    Public Shared ReadOnly Reminder As String = "Reminder.png"
    Public Shared ReadOnly Setup As String = "Setup.png"
    Public Shared ReadOnly settingan As String = "settingan.png"
    Public Shared ReadOnly Backup As String = "Backup.png"
    Public Shared ReadOnly datajenistransaksi As String = "data jenis transaksi.png"
    Public Shared ReadOnly datapoint As String = "data point.png"
    Public Shared ReadOnly jenistransaksibaru As String = "jenis transaksi baru.png"
    Public Shared ReadOnly point As String = "point.png"
    ''' <summary>
    ''' This is the only value naming a text file; code that loads every field as an image must
    ''' leave it out.
    ''' </summary>
    Public Shared ReadOnly nextUpdateFile As String = "nextupdate.txt"
    Public Shared ReadOnly ColumnVisibility As String = "set-column.png"
    Public Shared ReadOnly Author As String = "Author.png"
    ''' <summary>
    ''' kategoriTicketbaru repeats kategoribaru.png and DataKategoriTicket repeats data kategori
    ''' produk.png, so these ticket fields and the product-category fields share those two image
    ''' files; giving tickets their own images means new files and new values.
    ''' </summary>
    Public Shared ReadOnly kategoriTicketbaru As String = "kategoribaru.png"
    Public Shared ReadOnly DataKategoriTicket As String = "data kategori produk.png"
    ''' <summary>
    ''' The ticket fields use the spelling tiket in their values, and MyData holds mytiket.png;
    ''' search for tiket, not ticket, to find the files.
    ''' </summary>
    Public Shared ReadOnly Ticketbaru As String = "tiketbaru.png"
    Public Shared ReadOnly DataTicket As String = "datatiket.png"
    Public Shared ReadOnly TicketDepartment As String = "tiketdepartment.png"
    Public Shared ReadOnly DataTicketDepartment As String = "datatiketdepartment.png"
    Public Shared ReadOnly MyData As String = "mytiket.png"
    Public Shared ReadOnly TipeVoucherBaru As String = "type-voucher.png"
    Public Shared ReadOnly DataTipeVoucher As String = "datatypevoucher.png"
    Public Shared ReadOnly ProspectiveCustomerBaru As String = "prospectivecustomerbaru.png"
    Public Shared ReadOnly DataProspectiveCustomer As String = "dataprospectivecustomer.png"
    Public Shared ReadOnly SalesmanattendenceBaru As String = "salesmanattendance.png"
    Public Shared ReadOnly DataSalesmanattendence As String = "datasalesmanattendance.png"
    Public Shared ReadOnly RejectReasonBaru As String = "rejectreason.png"
    Public Shared ReadOnly DataRejectReason As String = "datarejectreason.png"
    Public Shared ReadOnly TechnicianTypeBaru As String = "tipeteknisibaru.png"
    Public Shared ReadOnly DataTechnicianType As String = "datatipeteknisi.png"
    Public Shared ReadOnly TechnicianBaru As String = "teknisi.png"
    Public Shared ReadOnly DataTechnician As String = "datateknisi.png"
    Public Shared ReadOnly ServiceWorkOrderBaru As String = "SWO.png"
    Public Shared ReadOnly DataServiceWorkOrder As String = "dataSWO.png"
    Public Shared ReadOnly ServiceWorkOrderProses As String = "SWOproses.png"
    ''' <summary>
    ''' Here and in ColumnVisibility, CopyRole and DistributeCheque, the value does not echo the
    ''' field name, for example icon table lock.png and icon-calculate.png, so look up the value
    ''' before editing the image.
    ''' </summary>
    Public Shared ReadOnly SaveLayout As String = "icon table lock.png"
    Public Shared ReadOnly EksportPOS As String = "icon export pos.png"
    Public Shared ReadOnly TipeJobBaru As String = "typejobbaru.png"
    Public Shared ReadOnly DaftarTipeJob As String = "datatypejob.png"
    Public Shared ReadOnly CopyTo As String = "icon Copy To.png"
    Public Shared ReadOnly CopyRole As String = "copy-database.png"
    Public Shared ReadOnly SNInformation As String = "serialnumber-information.png"
    Public Shared ReadOnly TechnicianFieldReportBaru As String = "technicianfieldreport.png"
    Public Shared ReadOnly DataTechnicianFieldReport As String = "datatechnicianfieldreport.png"
    Public Shared ReadOnly AttributeBaru As String = "atribut.png"
    Public Shared ReadOnly DaftarAttribute As String = "daftaratribut.png"
    Public Shared ReadOnly PrinterBaru As String = "printerbaru.png"
    Public Shared ReadOnly DaftarPrinter As String = "daftarprinter.png"
    Public Shared ReadOnly KalkulasiCOGS As String = "KalkulasiCOGS.png"
    Public Shared ReadOnly SaveChart As String = "save-grafik.png"
    Public Shared ReadOnly JadwalSalesPrice As String = "jadwalsalesprice.png"
    Public Shared ReadOnly JadwalPurchasePrice As String = "jadwalpurchaseprice.png"
    Public Shared ReadOnly PerubahanSNBaru As String = "perubahanSNbaru.png"
    Public Shared ReadOnly DataPerubahanSN As String = "dataperubahanSN.png"
    Public Shared ReadOnly ShowLog As String = "log-icon.png"
    Public Shared ReadOnly DeleteLog As String = "log-delete-icon.png"
    Public Shared ReadOnly JurnalTemplateBaru As String = "jurnaltemplate.png"
    Public Shared ReadOnly DataJurnalTemplate As String = "datajurnaltemplate.png"
    Public Shared ReadOnly EfakturBaru As String = ""
    Public Shared ReadOnly DataEfaktur As String = ""
    Public Shared ReadOnly ShowAllLog As String = "log-all-icon.png"
    Public Shared ReadOnly AutoCreate As String = "auto-create.png"
    Public Shared ReadOnly DistributeCheque As String = "icon-calculate.png"
    Public Shared ReadOnly SendSMS As String = "SendSMS-icon.png"
    Public Shared ReadOnly konsolidasiakunExcel As String = "konsolidasiakun-Excel.png"
    Public Shared ReadOnly konsolidasiakundatabase As String = "konsolidasiakun-database.png"
    Public Shared ReadOnly konsolidasistokdatabase As String = "konsolidasistok-database.png"
    Public Shared ReadOnly konsolidasistokexcel As String = "konsolidasistok-excel.png"
    Public Shared ReadOnly datakonsolidasi As String = "datakonsolidasi.png"
    Public Shared ReadOnly CekMembershipPelanggan As String = "cekmembershippelanggan.png"
    ''' <summary>
    ''' DaftarSN holds the same cekmembershippelanggan.png as CekMembershipPelanggan, so both fields
    ''' show one image until one of the values is changed.
    ''' </summary>
    Public Shared ReadOnly DaftarSN As String = "cekmembershippelanggan.png"
    ''' <summary>
    ''' The remaining values mostly follow a lower-case, no-space pattern such as
    ''' productiondepartment.png, while salesQuotation.png and settingSWOstatus.png keep some
    ''' capitals.
    ''' </summary>
    Public Shared ReadOnly ProductionDepartmentBaru As String = "productiondepartment.png"
    Public Shared ReadOnly DataProductionDepartment As String = "dataproductiondepartment.png"
    Public Shared ReadOnly CabangBaru As String = "cabang.png"
    Public Shared ReadOnly DataCabang As String = "datacabang.png"
    Public Shared ReadOnly KotaBaru As String = "kota.png"
    Public Shared ReadOnly DataKota As String = "datakota.png"
    Public Shared ReadOnly ProvinsiBaru As String = "provinsi.png"
    Public Shared ReadOnly DataProvinsi As String = "dataprovinsi.png"
    Public Shared ReadOnly NegaraBaru As String = "negara.png"
    Public Shared ReadOnly DataNegara As String = "datanegara.png"
    Public Shared ReadOnly AnggaranBaru As String = "anggaranbaru.png"
    Public Shared ReadOnly DataAnggaran As String = "dataanggaran.png"
    Public Shared ReadOnly SalesQuotationBaru As String = "salesQuotation.png"
    Public Shared ReadOnly DataSalesQuotation As String = "datasalesquotation.png"
    ''' <summary>
    ''' The field spells out ServisWorkOrder while the file stem uses SWO, the same abbreviation as
    ''' ServiceWorkOrderBaru's SWO.png.
    ''' </summary>
    Public Shared ReadOnly SettingServisWorkOrderStatus As String = "settingSWOstatus.png"

End Class
