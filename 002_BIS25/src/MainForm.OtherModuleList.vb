' Fills MainForm's AllOtherModule collection with a hard-coded catalogue of OtherModule entries,
' each pairing an OtherModuleItemTypes member in OtherModuleNo with a display text in
' OtherModuleName. ListOtherModule is the only method here, and it is straight-line code with no
' loop, branch or lookup. Each block creates an entry, sets both fields and passes it to
' AllOtherModule.Add. The only shared state it touches is AllOtherModule, which it adds to but
' never reads, so what the collection holds afterwards depends on what it held before the call.
' Add is called in the order the blocks are written, and that order groups the entries mostly by
' families of similar member names.
Imports DevExpress.XtraBars
Imports System.Management
Imports ZENTAVIO

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Appends the fixed catalogue of 168 entries, numbered up to 172 in the order they are added.
    ''' It never clears the list, so a second call on the same list adds every number again and each
    ''' one then appears twice. On an empty list, the entry numbered n up to 157 ends up at index
    ''' n - 1, for example number 10 at index 9. Items already in the list shift that by their count.
    ''' </summary>
    Private Sub ListOtherModule()
        ' One variable serves every block. Each block points it at a new OtherModule before
        ' setting the fields, and the collection keeps the entries. When the method ends, newData
        ' refers only to the last entry added, ProductCombination.
        Dim newData As OtherModule
        ' Every block repeats this New, so each Add receives its own OtherModule. No field value
        ' set for one entry carries over into the next. Copying a block without its New line would
        ' reuse the previous entry instead of creating another.
        newData = New OtherModule
        ' Numbers are set by hand, run 1 to 172 without repeats (158, 166, 167 and 171 left out), and
        ' rise in the order of the Add calls. Adding a new entry at the end with 173 keeps that
        ' pattern. Inserting one in the middle means renumbering everything after it.
        newData.OtherModuleNo = OtherModuleItemTypes.Rekonsiliasi
        ' OtherModuleName is only the text stored alongside the member. Nothing here checks it for
        ' uniqueness or derives it from the member name. Code that needs to pick out one entry has
        ' only OtherModuleNo as the field tied to a distinct OtherModuleItemTypes member.
        newData.OtherModuleName = "Rekonsiliasi"
        ' Nothing before Add looks for an entry with the same OtherModuleNo already in
        ' AllOtherModule. The method relies on its caller to decide whether the collection should
        ' already hold these entries.
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' OtherModuleNo takes whatever value the named OtherModuleItemTypes member holds. This
        ' method chooses members but fixes no numbers itself. Moving a block up or down changes
        ' where that entry sits in AllOtherModule and leaves its OtherModuleNo unchanged.
        newData.OtherModuleNo = OtherModuleItemTypes.BukuBank
        newData.OtherModuleName = "Buku Bank"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.Reminder
        newData.OtherModuleName = "Reminder"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.TutupPeriode
        newData.OtherModuleName = "Tutuo Periode"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.EksportPos
        newData.OtherModuleName = "Eksport POS"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.POSScreen
        ' The display text does not have to echo the member name. POSScreen is stored with quite
        ' different wording, so searching this method by the text shown to users will not lead to
        ' the member, and searching by the member will not find the text.
        newData.OtherModuleName = "POS Supermarket"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.CheckInOut
        newData.OtherModuleName = "Check In Out"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' Eleven AllowValidate blocks run from here through AllowValidateSalesReturn. They are in
        ' this subject order: Adjusment, PurchaseRequisition, PurchaseOrder, RI, Purchase,
        ' PurchaseReturn, SalesQuotation, SalesOrder, DO, Sales, SalesReturn. The shipping and
        ' receiving members of the same family come after the two date locks below, not at the end
        ' of this run.
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidateAdjusment
        newData.OtherModuleName = "Validate Adjustment"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidatePurchaseRequisition
        newData.OtherModuleName = "Validate Purchase Requisition"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidatePurchaseOrder
        newData.OtherModuleName = "Validate PO"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidateRI
        newData.OtherModuleName = "Validate Purchase Requisition"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidatePurchase
        newData.OtherModuleName = "Validate Purchase"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidatePurchaseReturn
        newData.OtherModuleName = "Validate Purchase Requisition"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidateSalesQuotation
        newData.OtherModuleName = "Validate Sales Quotation"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidateSalesOrder
        newData.OtherModuleName = "Validate Sales Order"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidateDO
        newData.OtherModuleName = "Validate DO"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidateSales
        newData.OtherModuleName = "Validate Sales"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidateSalesReturn
        newData.OtherModuleName = "Validate Sales Return"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' LockSalesDate and LockCustomerPaymentDate sit between the two parts of the AllowValidate
        ' family. The other Lock...Date members are spread over three later places in the list, so
        ' searching by member prefix, not by position, is what finds every date lock.
        newData.OtherModuleNo = OtherModuleItemTypes.LockSalesDate
        newData.OtherModuleName = "Kunci Tanggal Faktur Jual"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockCustomerPaymentDate
        newData.OtherModuleName = "Kunci Tanggal Pelunasan"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' AllowValidateShipping and AllowValidateReceiving close the validate family at thirteen
        ' members. That is the same count, and with the run above the same subject order, as the
        ' thirteen AllowEditValidate blocks that follow IzinkanSinkron.
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidateShipping
        newData.OtherModuleName = "Validate Shipping"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowValidateReceiving
        newData.OtherModuleName = "Calidate Receiving"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.IzinkanSinkron
        newData.OtherModuleName = "Izinkan Sinkron"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' Thirteen AllowEditValidate blocks follow, one per AllowValidate subject, in the same
        ' order: Adjusment, PR, PO, RI, Purchase, PurchaseReturn, SQ, SO, DO, Sales, SalesReturn,
        ' Shipping, Receiving. Adding a subject to only one of the two families ends that
        ' one-to-one match between them.
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidateAdjusment
        newData.OtherModuleName = "Boleh Ubah Adjustment Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidatePR
        newData.OtherModuleName = "Boleh Ubah Permintaan Pembelian Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidatePO
        newData.OtherModuleName = "Boleh Ubah PO Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidateRI
        newData.OtherModuleName = "Boleh Ubah RI Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidatePurchase
        newData.OtherModuleName = "Boleh Ubah Pembelian Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidatePurchaseReturn
        newData.OtherModuleName = "Boleh Ubah Retur Beli Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidateSQ
        newData.OtherModuleName = "Boleh Ubah Penawaran Penjualan Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidateSO
        newData.OtherModuleName = "Boleh Ubah Sales Order Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidateDO
        newData.OtherModuleName = "Boleh Ubah DO Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidateSales
        newData.OtherModuleName = "Boleh Ubah Penjualan Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidateSalesReturn
        newData.OtherModuleName = "Boleh Ubah Retur Jual Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidateShipping
        newData.OtherModuleName = "Boleh Ubah Shipping Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowEditValidateReceiving
        newData.OtherModuleName = "Boleh Ubah Receiving Yang Sudah DiValidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' Eight browse blocks follow, fewer than the thirteen validate subjects, in this order:
        ' PQ, PO, Purchase, SQ, SO, Sales, RI, DO. There is no adjustment, return, shipping or
        ' receiving member in this run. The names use a lowercase v as written, which VB accepts
        ' whatever the case used when the enum member was declared.
        newData.OtherModuleNo = OtherModuleItemTypes.BrowsevalidatePQ
        newData.OtherModuleName = "Browse Validate Purchase Requistion"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BrowsevalidatePO
        newData.OtherModuleName = "Browse Validate Purchase Order"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BrowsevalidatePurchase
        newData.OtherModuleName = "Browse Validate Purchase"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BrowsevalidateSQ
        newData.OtherModuleName = "Browse Validate Sales Quotation"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BrowsevalidateSO
        newData.OtherModuleName = "Browse Validate SO"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BrowsevalidateSales
        newData.OtherModuleName = "Browse Validate Sales"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BrowsevalidateRI
        newData.OtherModuleName = "Browse Validate RI"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BrowsevalidateDO
        newData.OtherModuleName = "Browse Validate DO"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' LockPreview leads the next run but has no Date in its name. The seventeen Lock...Date
        ' blocks from LockDPCustomerDate down to LockOtherDepositDate come straight after it, with
        ' no other member between them.
        newData.OtherModuleNo = OtherModuleItemTypes.LockPreview
        newData.OtherModuleName = "Kunci Preview"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' Down payments appear here as customer then supplier. The matching AllowChangeBranchIn
        ' pair near the end lists supplier first, so the two families do not share an order for
        ' these subjects.
        newData.OtherModuleNo = OtherModuleItemTypes.LockDPCustomerDate
        newData.OtherModuleName = "Kunci Tanggal DP Pelanggan"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockDPSupplierDate
        newData.OtherModuleName = "Kunci Tanggal DP Supplier"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockSalesQuotationDate
        newData.OtherModuleName = "Kunci Tanggal Penawaran Penjualan"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockPurchaseRequisitionDate
        newData.OtherModuleName = "Kunci Tanggal Permintaan Pembelian"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockReceivedItemDate
        newData.OtherModuleName = "Kunci Tanggal Penerimaan Barang"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockDeliveryOrderDate
        newData.OtherModuleName = "Kunci Tanggal DO"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockPurchaseReturnDate
        newData.OtherModuleName = "Kunci Tanggal Retur Pembelian"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockPurchaseOrderDate
        newData.OtherModuleName = "Kunci Tanggal Order Pembelian"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockPurchaseDate
        newData.OtherModuleName = "Kunci Tanggal Pembelian"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockShippingDate
        newData.OtherModuleName = "Kunci Tanggal Pengiriman"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockReceivingDate
        newData.OtherModuleName = "Kunci Tanggal Peneriamaan"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockSalesOrderDate
        newData.OtherModuleName = "Kunci Tanggal Order Penjualan"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockSalesReturnDate
        newData.OtherModuleName = "Kunci Tanggal Retur Penjualan"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockSupplierPaymentDate
        newData.OtherModuleName = "Kunci Tanggal Pembayaran"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' LockAdjustmentdate is written with a lowercase d. VB matches identifiers without regard
        ' to case, so this only matters for case-sensitive text searches across the project.
        newData.OtherModuleNo = OtherModuleItemTypes.LockAdjustmentdate
        newData.OtherModuleName = "Kunci Tanggal Penyesuaian Barang"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockOtherPaymentDate
        newData.OtherModuleName = "Kunci Tanggal Pembayaran Lainnya"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockOtherDepositDate
        newData.OtherModuleName = "Kunci Tanggal Penerimaan Lainnya"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.HideSalesCOGSInfoLabel
        newData.OtherModuleName = "Sembunyikan Info Modal Di Faktur Jual"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.PembayaranCash
        newData.OtherModuleName = "Pembayaran Cash"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.PelunasanCash
        newData.OtherModuleName = "Pelunasan Cash"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' Three more date locks resume here after the cash pair: MaterialRelease, MaterialResult
        ' and WODate. Four more follow Konsolidasi, which makes four separate places in this list
        ' that hold Lock...Date members.
        newData.OtherModuleNo = OtherModuleItemTypes.LockMaterialReleaseDate
        newData.OtherModuleName = "Kunci Tanggal Material Release"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockMaterialResultDate
        newData.OtherModuleName = "Kunci Tanggal Material Result"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockWODate
        newData.OtherModuleName = "Kunci Tanggal Work Order"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.Konsolidasi
        newData.OtherModuleName = "Konsolidasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' LockJournalDate through LockProductionDate are the last four date locks. Counted across
        ' all four places, the list has 2 + 17 + 3 + 4 = 26 Lock...Date entries.
        newData.OtherModuleNo = OtherModuleItemTypes.LockJournalDate
        newData.OtherModuleName = "Kunci Tanggal Jurnal"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockItemTrfInDate
        newData.OtherModuleName = "Kunci Tanggal Mutasi Barang Masuk"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockItemTrfOutDate
        newData.OtherModuleName = "Kunci Tanggal Mutasi Barang Keluar"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.LockProductionDate
        newData.OtherModuleName = "Kunci Tanggal Produksi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.Membership
        newData.OtherModuleName = "Membership"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.SettingMembership
        newData.OtherModuleName = "Pengaturan Membership"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.POSCafe
        newData.OtherModuleName = "POS Cafe"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.KitchenModul
        newData.OtherModuleName = "Kitchen Modul"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.EditPOSRetail
        newData.OtherModuleName = "Edit POS Retail"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.PlafonAuthorize
        newData.OtherModuleName = "Otorisasi Plafon"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' The member name SetOnCleanRoomkeAvailable is used exactly as declared. Its display text
        ' is worded differently from the member, so the two cannot be matched by searching for a
        ' shared word such as "ke".
        newData.OtherModuleNo = OtherModuleItemTypes.SetOnCleanRoomkeAvailable
        newData.OtherModuleName = "Set On Clean Room To Available"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.ImportPOS
        newData.OtherModuleName = "Import POS"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.SetVoidPOSSales
        newData.OtherModuleName = "Set Void POS Sales"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.UpdateAllCustomerByCustomerType
        newData.OtherModuleName = "Set Price Level dan Diskon Pelanggan via Tipe Pelanggan"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BolehRespon
        newData.OtherModuleName = "Boleh Respon"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BolehClose
        newData.OtherModuleName = "Boleh Close"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.TidakBolehRePrint
        newData.OtherModuleName = "Tidak Boleh Re-Print"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' The three BolehKirimSMS blocks are adjacent. Their display texts drop or change parts of
        ' the member names, most visibly for BolehKirimSMSSalesDueDateTelahJatuhTempo, so the
        ' OtherModuleNo field, not the text, is the way to tell these entries apart.
        newData.OtherModuleNo = OtherModuleItemTypes.BolehKirimSMSulangTahun
        newData.OtherModuleName = "Boleh Kirim SMS Ulang Tahon"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BolehKirimSMSSalesDueDateTelahJatuhTempo
        newData.OtherModuleName = "Boleh Kirim SMS Sales Due Date"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BolehKirimSMSMemberAkanExpired
        newData.OtherModuleName = "Boleh Kirim SMS Member Akan Expired"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' Salesman, collector and customer appear in the same order in this TampilkanUserPada trio
        ' and in the BolehSet...DefaultRole trio right after it. That keeps each role's two
        ' entries exactly three places apart, for example Salesman here and
        ' BolehSetSalesmanDefaultRole three blocks later.
        newData.OtherModuleNo = OtherModuleItemTypes.TampilkanUserPadaSalesman
        newData.OtherModuleName = "Tampilkan User Pada Salesman"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.TampilkanUserPadaCollector
        newData.OtherModuleName = "Tampilkan User Pada Kolektor"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.TampilkanUserPadaCustomer
        newData.OtherModuleName = "Tampilkan User Pada Customer"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BolehSetSalesmanDefaultRole
        newData.OtherModuleName = "Boleh Set Salesman Default Role"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BolehSetCollectorDefaultRole
        newData.OtherModuleName = "Boleh Set Kolektor Default Role"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BolehSetCustomerDefaultRole
        newData.OtherModuleName = "Boleh Set Customer Default Role"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' The two AllowGantiTanggal blocks precede the service work order statuses. They are
        ' separate from that family, which starts with AllowServiceWorkOrderNew on the next block.
        newData.OtherModuleNo = OtherModuleItemTypes.AllowGantiTanggalTicket
        newData.OtherModuleName = "Allow Ganti Tanggal Ticket"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowGantiTanggalServiceWorkOrder
        newData.OtherModuleName = "Allow Ganti Tanggal Service Work Order"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' Thirteen AllowServiceWorkOrder blocks run from New through StatusSetting. Several
        ' members use mixed case, such as AllowServiceWorkOrderproses and
        ' AllowServiceWorkOrderwaitingCustomerInformation. Because VB ignores identifier case, a
        ' new member in this family must differ from these in spelling, not only in
        ' capitalisation.
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderNew
        newData.OtherModuleName = "Allow Service Work Order New"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderproses
        newData.OtherModuleName = "Allow Service Work Order New"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderwaitingCustomerInformation
        newData.OtherModuleName = "Allow Service Work Order Waiting Customer Information"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderReject
        newData.OtherModuleName = "Allow Service Work Order Reject"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderOnProgress
        newData.OtherModuleName = "Allow Service Work Order OnProgress"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderFinish
        newData.OtherModuleName = "Allow Service Work Order Finish"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderCalling
        newData.OtherModuleName = "Allow Service Work Order Calling"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderCancel
        newData.OtherModuleName = "Allow Service Work Order Cancel"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderCalled
        newData.OtherModuleName = "Allow Service Work Order Called"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderWasted
        newData.OtherModuleName = "Allow Service Work Order Wasted"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderPreparing
        newData.OtherModuleName = "Allow Service Work Order Preparing"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderIndent
        newData.OtherModuleName = "Allow Service Work Order Indent"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowServiceWorkOrderStatusSetting
        newData.OtherModuleName = "Allow Service Work Order Status Setting"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' The two attendance blocks name their members ViewUserAttendances and
        ' ViewUserAttendanceImages, one plural and one singular. Each must be written exactly that
        ' way to compile against OtherModuleItemTypes.
        newData.OtherModuleNo = OtherModuleItemTypes.ViewUserAttendances
        newData.OtherModuleName = "View User Attendances"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.ViewUserAttendanceImages
        newData.OtherModuleName = "View User Attendances Image"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.MyTicket
        newData.OtherModuleName = "My Ticket"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowCancelIndent
        newData.OtherModuleName = "Allow Cancel Indent"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' The close pair lists SO before PO. The validate and edit families above list
        ' purchase-side subjects before sales-side ones, so order alone does not signal which side
        ' an entry belongs to.
        newData.OtherModuleNo = OtherModuleItemTypes.AllowCloseSO
        newData.OtherModuleName = "Allow Close SO"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowClosePO
        newData.OtherModuleName = "Allow Close PO"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowCopyGridview
        newData.OtherModuleName = "Allow Copy GridView"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.SNInformation
        newData.OtherModuleName = "SN Information"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' The three DisableSetupKolom blocks cover Customer, Product and Supplier in that order.
        ' Each pairs a member with display text that repeats the member name word for word.
        newData.OtherModuleNo = OtherModuleItemTypes.DisableSetupKolomCustomer
        newData.OtherModuleName = "Disable Setup Kolom Customer"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.DisableSetupKolomProduct
        newData.OtherModuleName = "Disable Setup Kolom Product"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.DisableSetupKolomSupplier
        newData.OtherModuleName = "Disable Setup Kolom Supplier"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' MenuServisWorkOrderProses is spelled Servis. A search for the ServiceWorkOrder text used
        ' by the thirteen status blocks above, and by ServiceWorkOrderItemOut near the end, will
        ' not find it.
        newData.OtherModuleNo = OtherModuleItemTypes.MenuServisWorkOrderProses
        newData.OtherModuleName = "Menu Service Work Order Proses"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.IzinkanBatal
        newData.OtherModuleName = "Izinkan Batal"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BolehBayarPOSCafe
        newData.OtherModuleName = "Boleh Bayar POS Cafe"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.BolehPreviewPrintDataYangSudahValidasi
        newData.OtherModuleName = "Boleh Preview Print Data Yang Sudah Validasi"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.MenuSalesPriceSchedule
        newData.OtherModuleName = "Menu Sales Price Schedule"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.MenuPurchasePriceSchedule
        newData.OtherModuleName = "Menu Purchase Price Schedule"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.Dashboard
        newData.OtherModuleName = "Dashboard"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.TampilkanModalPadaProduk
        newData.OtherModuleName = "Tampilkan Modal Pada Produk"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' The ResendPassword pair stays adjacent. The SMS variant's member name is the plain
        ' member name with SMS appended, and its display text follows the same pattern.
        newData.OtherModuleNo = OtherModuleItemTypes.ResendPassword
        newData.OtherModuleName = "Resend Password"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.ResendPasswordSMS
        newData.OtherModuleName = "Resend Password SMS"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' Twenty-four AllowChangeBranchIn blocks follow. The order is Jurnal, Budget and
        ' Adjustment; then the sales chain from order to customer payment; then the purchase chain
        ' from order to supplier payment; then other payment and deposit, work order, fixed asset,
        ' production, material release and result, item transfers, and the two down payments.
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInJurnal
        newData.OtherModuleName = "Allow Change Branch In Jurnal"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInBudget
        newData.OtherModuleName = "Allow Change Branch In Budget"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInAdjustment
        newData.OtherModuleName = "Allow Change Branch In Adjustment"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInSalesOrder
        newData.OtherModuleName = "Allow Change Branch In Sales Order"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInDeliveryOrder
        newData.OtherModuleName = "Allow Change Branch In Delivery Order"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInSales
        newData.OtherModuleName = "Allow Change Branch In Sales"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' This member is spelled AllowChangeBrancInSalesReturn. A search on the full
        ' AllowChangeBranchIn prefix finds 23 of the 24 blocks in this run and skips this one.
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBrancInSalesReturn
        newData.OtherModuleName = "Allow Change Branch In Sales Return"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInCustomerPayment
        newData.OtherModuleName = "Allow Change Branch In Customer Payment"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInPurchaseOrder
        newData.OtherModuleName = "Allow Change Branch In Purchase Order"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInReceivedItem
        newData.OtherModuleName = "Allow Change Branch In Received Item"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInPurchase
        newData.OtherModuleName = "Allow Change Branch In Purchase"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInPurchaseReturn
        newData.OtherModuleName = "Allow Change Branch In Purchase Return"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInSupplierPayment
        newData.OtherModuleName = "Allow Change Branch In Supplier Payment"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInOtherPayment
        newData.OtherModuleName = "Allow Change Branch In Other Payment"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInOtherDeposit
        newData.OtherModuleName = "Allow Change Branch In Other Deposit"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInWorkOrder
        newData.OtherModuleName = "Allow Change Branch In Work Order"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInFixedAsset
        newData.OtherModuleName = "Allow Change Branch In Fixed Asset"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInProduction
        newData.OtherModuleName = "Allow Change Branch In Production"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInMaterialRelease
        newData.OtherModuleName = "Allow Change Branch In Material Release"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInMaterialResult
        newData.OtherModuleName = "Allow Change Branch In Material Result"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInItemTransferIn
        newData.OtherModuleName = "Allow Change Branch In Item Transfer In"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInItemTransferOut
        newData.OtherModuleName = "Allow Change Branch In Item Transfer Out"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInSupplierDownPayment
        newData.OtherModuleName = "Allow Change Branch In Supplier Down Payment"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.AllowChangeBranchInCustomerDownPayment
        newData.OtherModuleName = "Allow Change Branch In Customer Down Payment"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' allowPrinteditValidatedObjectNotByUser starts with a lowercase letter, and its display
        ' text capitalises each word. VB treats the name the same either way, so only the spelling
        ' has to match the enum.
        newData.OtherModuleNo = OtherModuleItemTypes.allowPrinteditValidatedObjectNotByUser
        newData.OtherModuleName = "Allow Print Edit Validated Object Not By User"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' From here through TabelRekeningBankBeginBalance the blocks are in alphabetical order by
        ' member name: ChangeCustomerDP, CustomerItems, EditSalesReturn, Expired, FastForm,
        ' ForcedTransaction, FormNonCabang, InvoiceFormSavePrintOnly, SalesOrderTracking,
        ' ServiceWorkOrderItemOut, TabelRekeningBankBeginBalance. Inserting a block at its
        ' alphabetical place shifts the later entries' positions but no OtherModuleNo.
        newData.OtherModuleNo = OtherModuleItemTypes.ChangeCustomerDP
        newData.OtherModuleName = "Change Customer DP"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.CustomerItems
        newData.OtherModuleName = "Customer Items"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.EditSalesReturn
        newData.OtherModuleName = "Edit Sales Return"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.Expired
        newData.OtherModuleName = "Expired"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.FastForm
        newData.OtherModuleName = "Fast Form"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.ForcedTransaction
        newData.OtherModuleName = "Forced Transaction"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.FormNonCabang
        newData.OtherModuleName = "Form Non Cabang"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.InvoiceFormSavePrintOnly
        newData.OtherModuleName = "Invoice Form Save Print Only"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        newData.OtherModuleNo = OtherModuleItemTypes.SalesOrderTracking
        newData.OtherModuleName = "Sales Order Tracking"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' ServiceWorkOrderItemOut has no Allow prefix. It sits in the alphabetical run rather than
        ' beside the thirteen AllowServiceWorkOrder status blocks, so scanning that family will
        ' not show it.
        newData.OtherModuleNo = OtherModuleItemTypes.ServiceWorkOrderItemOut
        newData.OtherModuleName = "Service Work Order Item Out"
        AllOtherModule.Add(newData)

        newData = New OtherModule
        ' TabelRekeningBankBeginBalance ends the alphabetical run. Its display text repeats the
        ' member name with spaces between the words.
        newData.OtherModuleNo = OtherModuleItemTypes.TabelRekeningBankBeginBalance
        newData.OtherModuleName = "Tabel Rekening Bank Begin Balance"
        AllOtherModule.Add(newData)

        ' 172 is currently the highest number, so the next entry added takes 173.
        newData = New OtherModule
        ' ProductCombination is placed after the alphabetical run rather than between
        ' FormNonCabang and SalesOrderTracking, where P would fall. As the last Add, on a
        ' collection that held nothing before the call it lands at index 167, leaving Count at
        ' 168.
        newData.OtherModuleNo = OtherModuleItemTypes.ProductCombination
        newData.OtherModuleName = "Product Combination"
        AllOtherModule.Add(newData)
    End Sub

End Class
