' Builds an in-memory catalogue of modules for the main form, saves chosen modules to the database
' through the shared SQL object, and synchronises the license type with the database. AddModule
' always rebuilds the catalogue with ListModule before filtering it by module number, so
' ListModule must run before any filtering. SetLicense and SetTrialType both pass the license
' values to the LicenceValidate script inside a transaction. Both then reload the module and
' other-module tables into SQL.AllModule and SQL.AllOtherModule. SetLicense falls back to
' SetTrialType when CPULicense is missing or has type None, and CPULicense, TrialLicenseType and
' AllModules are form-level state these methods share.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports LicenseManager
Imports System.Security.Cryptography
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Data.Common
Imports DevExpress.XtraBars
Imports IxroRel.AdoNetOOP
Imports IxroRel.Comparer
Imports System.Data.SqlClient
Imports IxroRel.Linq
Imports DevExpress.XtraReports
Imports System.Management
Imports ZENTAVIO

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Registers the module catalogue as 126 numbers up to 139, each used once. AddModule selects
    ''' entries by ModuleNo, not by position, so renumbering or reusing a number changes which rows
    ''' get inserted into the database.
    ''' </summary>
    Private Sub ListModule()
        ' One variable is reused for every entry. Each block creates a new Module, sets its number
        ' and display name, and appends it, so AllModules ends up in the same order as the blocks
        ' below. Inserting a new block anywhere in the sequence shifts the position of later
        ' entries but not their ModuleNo, and ModuleNo is what AddModule matches on.
        Dim m As [Module]
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Akun
        ' ModuleName is the text stored alongside the number. It is written out literally for each
        ' entry rather than derived from the enum member, so renaming a ModuleItemTypes member
        ' does not change the stored name.
        m.ModuleName = "Akun"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.CostCenter
        m.ModuleName = "Cost Center"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Pelanggan
        m.ModuleName = "Pelanggan"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Supplier
        m.ModuleName = "Supplier"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Salesman
        m.ModuleName = "Salesman"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Kolektor
        m.ModuleName = "Kolektor"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Persediaan
        m.ModuleName = "Persediaan"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.NonPersediaan
        m.ModuleName = "Non Persediaan"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Jasa
        m.ModuleName = "Jasa"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ProductGroup
        m.ModuleName = "Product Group"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.News
        m.ModuleName = "News"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Gudang
        m.ModuleName = "Gudang"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Kategori
        m.ModuleName = "Kategori"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Pengiriman
        m.ModuleName = "Pengiriman"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.TipePelanggan
        m.ModuleName = "Tipe Pelanggan"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.TipeSupplier
        m.ModuleName = "Tipe Supplier"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.SyaratPembayaran
        m.ModuleName = "Syarat Pembayaran"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Pajak
        m.ModuleName = "Pajak"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.MataUang
        m.ModuleName = "Mata Uang"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Roles
        m.ModuleName = "Roles"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Asset
        m.ModuleName = "Asset"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.PembayaranLainnya
        m.ModuleName = "Pembayaran Lainnya"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.PenerimaanLainnya
        m.ModuleName = "Penerimaan Lainnya"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.JurnalUmum
        m.ModuleName = "Jurnal Umum"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.BarangMasuk
        m.ModuleName = "Barang Masuk"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.BarangKeluar
        m.ModuleName = "Barang Keluar"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Mutasi
        m.ModuleName = "Mutasi"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Penyesuaian
        m.ModuleName = "Penyesuaian"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.DPPenjualan
        m.ModuleName = "DP Penjualan"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.SalesQuotation
        m.ModuleName = "Sales Quotation"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.SO
        m.ModuleName = "SO"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.DOPenjualan
        m.ModuleName = "DO Penjualan"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.FakturJual
        m.ModuleName = "Faktur Jual"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ReturJual
        m.ModuleName = "Retur Jual"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Pelunasan
        m.ModuleName = "Pelunasan"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.DPPembelian
        m.ModuleName = "DP Pembelian"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.PermintaanPembelian
        m.ModuleName = "Permintaan Pembelian"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.POBarang
        m.ModuleName = "PO Barang"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.PenerimaanBarang
        m.ModuleName = "Penerimaan Barang"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.FakturBeli
        m.ModuleName = "Faktur Beli"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ReturBeli
        m.ModuleName = "Retur Beli"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Pembayaran
        m.ModuleName = "Pembayaran"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Recurring
        m.ModuleName = "Recurring"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Users
        m.ModuleName = "Users"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.JenisAsset
        m.ModuleName = "Jenis Asset"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Promo
        m.ModuleName = "Promo"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Rooms
        m.ModuleName = "Rooms"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Therapist
        m.ModuleName = "Therapist"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Area
        m.ModuleName = "Area"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Table
        m.ModuleName = "Table"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.SN
        m.ModuleName = "SN"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.PaymentMethode
        m.ModuleName = "Payment Methode"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Voucher
        m.ModuleName = "Voucher"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.HistoryPoint
        m.ModuleName = "History Point"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Services
        m.ModuleName = "Services"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Shipping
        m.ModuleName = "Shipping"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ServiceHistory
        m.ModuleName = "Service History"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Region
        m.ModuleName = "Region"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Brand
        m.ModuleName = "Brand"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Production
        m.ModuleName = "Production"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.POSSales
        ' Unlike most entries, this name is not split into words and is stored exactly as
        ' "POSSales".
        m.ModuleName = "POSSales"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.JenisTransaksiPoin
        m.ModuleName = "Jenis TransaksiPoin"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.SalesTeam
        m.ModuleName = "Sales Team"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Group
        m.ModuleName = "Group"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Contact
        m.ModuleName = "Contact"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.SMS
        m.ModuleName = "SMS"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Template
        m.ModuleName = "Template"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.SalesVoucher
        m.ModuleName = "Sales Voucher"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Receiving
        m.ModuleName = "Receiving"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ProductionDepartment
        m.ModuleName = "Production Department"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.WorkOrder
        m.ModuleName = "Work Order"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.BillOfMaterial
        m.ModuleName = "Bill of Material"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.MaterialResult
        m.ModuleName = "Material Result"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.MaterialRelease
        m.ModuleName = "Material Release"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ConvertionCost
        m.ModuleName = "Convertion Cost"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Cabang
        m.ModuleName = "Cabang"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Kota
        m.ModuleName = "Kota"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Provinsi
        m.ModuleName = "Provinsi"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Negara
        m.ModuleName = "Negara"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.AccountBudget
        m.ModuleName = "Account Budget"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.POSRequestInfo
        m.ModuleName = "POS Request Info"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.RoomStatus
        m.ModuleName = "Room Status"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.LockerStatus
        m.ModuleName = "Locker Status"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.TherapystStatus
        m.ModuleName = "Therapyst Status"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.TableStatus
        m.ModuleName = "Table Status"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Locker
        m.ModuleName = "Locker"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.TableReservation
        m.ModuleName = "Table Reservation"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.RoomReservation
        m.ModuleName = "Room Reservation"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Feedback
        m.ModuleName = "Feedback"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.JadwalUndian
        m.ModuleName = "Jadwal Undian"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Hadiah
        m.ModuleName = "Hadiah"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.AntrianDepartment
        m.ModuleName = "Antrian Department"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Ticket
        m.ModuleName = "Ticket"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.TicketCategory
        m.ModuleName = "Ticket Category"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.TicketDepartment
        m.ModuleName = "Ticket Department"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.VoucherType
        m.ModuleName = "Voucher Type"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ProspectiveCustomer
        m.ModuleName = "Prospective Customer"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.SalesmanAttendence
        m.ModuleName = "Salesman Attendence"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.RejectReason
        m.ModuleName = "Reject Reason"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Antrian
        m.ModuleName = "Antrian"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.TechnicianType
        ' Here the display name does not follow the enum member: TechnicianType is stored as
        ' "Jenis Teknisi". Technician and JobType below likewise get names that differ from their
        ' members, so looking for these modules by their enum names among the stored names will
        ' not find them.
        m.ModuleName = "Jenis Teknisi"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Technician
        m.ModuleName = "Teknisi"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ServiceWorkOrder
        m.ModuleName = "Service Work Order"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.POI
        m.ModuleName = "POI"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.JobType
        m.ModuleName = "Tipe Job"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.TechnicianFieldReport
        m.ModuleName = "Technician Field Report"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Attribute
        m.ModuleName = "Attribute"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Printer
        m.ModuleName = "Printer"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.AdvanceReport
        m.ModuleName = "Advance Report"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ChangeSN
        m.ModuleName = "Change SN"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.JournalTemplate
        m.ModuleName = "Journal Template"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.EFaktur
        m.ModuleName = "EFaktur"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.SPTTahunan
        m.ModuleName = "SPT Tahunan"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.CustomReportNo
        m.ModuleName = "Custom Report No"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.f01_Travel
        ' The f01_ and f03_ prefixes on these members are not carried into ModuleName; only
        ' "Travel" and "Service Report" are stored.
        m.ModuleName = "Travel"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.f03_ServiceReport
        m.ModuleName = "Service Report"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Log
        m.ModuleName = "Log"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Message
        m.ModuleName = "Message"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.MessageTabPage
        m.ModuleName = "Message Tab Page"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.POSAtm
        m.ModuleName = "POS Atm"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.PurchasePriceSchedule
        m.ModuleName = "Purchase Price Schedule"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.Query
        m.ModuleName = "Query"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ReceivingItem
        m.ModuleName = "Receiving Item"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.ReportNo
        m.ModuleName = "Report No"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.RmaList
        m.ModuleName = "Rma List"
        AllModules.Add(m)
        m = New [Module]
        m.ModuleNo = ModuleItemTypes.TechnicianGroup
        m.ModuleName = "Technician Group"
        AllModules.Add(m)
    End Sub
    Private Sub AddOtherModule(OtherModuleNo() As Integer)
        Dim Akuntansi As New List(Of Integer)
        Akuntansi.AddRange({1, 2, 3, 4, 23, 45})
        Dim Promotion As New List(Of Integer)
        Promotion.AddRange({97, 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, 107, 108, 109, 110, 122})
        Dim Helper As New List(Of Integer)
        Helper.AddRange({85, 84, 96, 113})

        Dim PenjualanJasa As New List(Of Integer)
        PenjualanJasa.AddRange({8, 24, 60})
        Dim ProduksiJasa As New List(Of Integer)
        ProduksiJasa.AddRange({9, 25, 37, 49})
        Dim PembelianJasa As New List(Of Integer)
        PembelianJasa.AddRange({10, 26, 38, 53})
        Dim PembayaranJasa As New List(Of Integer)
        PembayaranJasa.AddRange({11, 27, 43, 50})
        Dim UserManagement As New List(Of Integer)
        UserManagement.AddRange({12, 28, 39, 54})
        Dim PromoManagement As New List(Of Integer)
        PromoManagement.AddRange({29, 29, 52})
        Dim Reservations As New List(Of Integer)
        Reservations.AddRange({14, 30, 40, 48})
        Dim Voucher As New List(Of Integer)
        Voucher.AddRange({15, 31, 41, 57})
        Dim Services As New List(Of Integer)
        Services.AddRange({16, 32, 44, 51})
        Dim Production As New List(Of Integer)
        Production.AddRange({17, 19, 33, 42})
        Dim POS As New List(Of Integer)
        POS.AddRange({18, 34, 58})

        Dim Role As New List(Of Integer)
        Role.AddRange({20})
        Dim Branch As New List(Of Integer)
        Branch.AddRange({59})
        Dim MT As New List(Of Integer)
        MT.AddRange({21, 35, 55})
        Dim Accounting As New List(Of Integer)
        Accounting.AddRange({22, 36, 56})
        Dim MT_LOG As New List(Of Integer)
        MT_LOG.AddRange({46})
        Dim Outlet As New List(Of Integer)
        Outlet.AddRange({47})
        Dim ReportDashboard As New List(Of Integer)
        ReportDashboard.AddRange({61})

    End Sub

    ''' <summary>
    ''' Saves modules to the database by number. For example, {106, 107} inserts only "Technician
    ''' Field Report" and "Attribute". Numbers outside 1 to 139 match nothing and are ignored.
    ''' </summary>
    Private Sub AddModule(ModuleNo() As Integer)
        ' Rebuilds the catalogue so the filter below has entries to match against. Because
        ' ListModule appends, every call to AddModule grows AllModules by another 126 entries.
        ListModule()

        ' Passing Nothing selects the whole catalogue: every entry is inserted and AllModules
        ' itself becomes SQL.AllModule. Unlike the filtered path below, no read from the database
        ' follows, so SQL.AllModule holds the objects built in memory rather than rows read back.
        If ModuleNo Is Nothing Then
            SQL.AllModule = AllModules
            SQL.BulkInsertObject(AllModules.ToArray)
            Exit Sub
        End If

        ' This is a deferred LINQ query that scans AllModules and keeps each entry whose number
        ' appears anywhere in ModuleNo. Results follow catalogue order, not array order, and
        ' repeating a number in the array does not repeat its entry. For example, if A comes
        ' before B in ListModule, {B, A, A} yields A then B, each once per occurrence in
        ' AllModules. The filter runs again each time the query is enumerated, which happens in
        ' ToList, Count and ToArray below.
        Dim newmodule = From data In AllModules Where ModuleNo.Contains(data.ModuleNo)
                        Select data

        ' This assignment happens before the count check. An array that matches nothing, including
        ' an empty array, therefore leaves SQL.AllModule as an empty list and writes nothing to
        ' the database.
        SQL.AllModule = newmodule.ToList

        If newmodule.Count > 0 Then
            SQL.BulkInsertObject(newmodule.ToArray)
            ' After the insert, the filtered list assigned above is replaced by the result of
            ' SelectTable(Of [Module]) with a Nothing argument. Callers then see what is read back
            ' after the write rather than only the objects just built.
            SQL.AllModule = SQL.SelectTable(Of [Module])(Nothing)
        End If

    End Sub

    Private Sub SetTrialType()
        Dim Para As New List(Of DbParameter)
        Dim Sqlparam As SqlParameter
        Sqlparam = New SqlParameter("@OldLicense", If(CPULicense Is Nothing, 0, CInt(CPULicense.OldLicenseType)))
        Para.Add(Sqlparam)
        ' A pending trial type takes precedence over the license held in CPULicense. @OldLicense
        ' is still taken from CPULicense either way, so the two parameters can come from different
        ' sources.
        If TrialLicenseType.HasValue Then
            Sqlparam = New SqlParameter("@License", CInt(TrialLicenseType.Value))
        Else
            Sqlparam = New SqlParameter("@License", If(CPULicense Is Nothing, 0, CInt(CPULicense.LicenseType)))
        End If
        Para.Add(Sqlparam)
        ' @FirstInstall is fixed at 0 and the four version parameters below are sent as NULL, so
        ' the script gets no version information from this call. SetLicense sends the same fixed
        ' values.
        Sqlparam = New SqlParameter("@FirstInstall", 0)
        Para.Add(Sqlparam)
        Sqlparam = New SqlParameter("@Major", DBNull.Value)
        Para.Add(Sqlparam)
        Sqlparam = New SqlParameter("@minor", DBNull.Value)
        Para.Add(Sqlparam)

        Sqlparam = New SqlParameter("@Build", DBNull.Value)
        Para.Add(Sqlparam)
        Sqlparam = New SqlParameter("@MinorRevision", DBNull.Value)
        Para.Add(Sqlparam)
        ' The script runs in its own transaction. On any exception the transaction is rolled back
        ' and the message is shown, but the method carries on, so the module tables below are
        ' reloaded whether or not the script succeeded.
        Try
            SQL.BeginTransaction()
            SQL.ExecuteNonQuery(CommandType.Text, My.Resources.LicenceValidate, Para.ToArray, True)
            SQL.Commit()
        Catch ex As Exception
            SQL.RollBack()
            MsgBox(ex.Message)
        End Try
        ' Each table is reloaded with its own SelectTable call, whereas SetLicense fetches both
        ' tables in one combined call.
        SQL.AllModule = SQL.SelectTable(Of [Module])(Nothing)
        SQL.AllOtherModule = SQL.SelectTable(Of OtherModule)(Nothing)
        ' A license of type None is dropped after the script has run, so later checks for
        ' CPULicense IsNot Nothing treat the machine as having no license. SetLicense reaches this
        ' path for a None license through its else branch. The script then receives the trial
        ' type, or the None value itself, and CPULicense ends as Nothing.
        If CPULicense IsNot Nothing Then
            If CPULicense.LicenseType = CustomerLicense.EnumLicenseTypes.None Then
                CPULicense = Nothing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Chooses between the full-license path and the trial path. Only a CPULicense that exists and
    ''' has a type other than None is sent to LicenceValidate here. A missing license, or one of
    ''' type None, goes through SetTrialType, which also reloads the module tables, so SQL.AllModule
    ''' and SQL.AllOtherModule are refreshed on every path.
    ''' </summary>
    Private Sub SetLicense()
        If CPULicense IsNot Nothing Then
            If CPULicense.LicenseType <> CustomerLicense.EnumLicenseTypes.None Then
                ' The parameter list matches SetTrialType's, except that @License comes from
                ' CPULicense and never from TrialLicenseType. A pending trial type is therefore
                ' ignored while a license other than None is present.
                Dim Para As New List(Of DbParameter)
                Dim Sqlparam As SqlParameter
                Sqlparam = New SqlParameter("@OldLicense", If(CPULicense IsNot Nothing, CInt(CPULicense.OldLicenseType), 0))
                Para.Add(Sqlparam)
                Sqlparam = New SqlParameter("@License", If(CPULicense IsNot Nothing, CInt(CPULicense.LicenseType), 0))
                Para.Add(Sqlparam)
                Sqlparam = New SqlParameter("@FirstInstall", 0)
                Para.Add(Sqlparam)
                Sqlparam = New SqlParameter("@Major", DBNull.Value)
                Para.Add(Sqlparam)
                Sqlparam = New SqlParameter("@minor", DBNull.Value)
                Para.Add(Sqlparam)

                Sqlparam = New SqlParameter("@Build", DBNull.Value)
                Para.Add(Sqlparam)
                Sqlparam = New SqlParameter("@MinorRevision", DBNull.Value)
                Para.Add(Sqlparam)
                ' Transaction handling is the same as in SetTrialType: a failure is rolled back
                ' and shown in a message box, and the reload below still runs.
                Try
                    SQL.BeginTransaction()
                    SQL.ExecuteNonQuery(CommandType.Text, My.Resources.LicenceValidate, Para.ToArray, True)
                    SQL.Commit()
                Catch ex As Exception
                    SQL.RollBack()
                    MsgBox(ex.Message)
                End Try
                ' One SelectTable call with two type arguments and an empty string returns both
                ' kinds of rows together in temp. OfType then splits them by runtime type into the
                ' Module list and the OtherModule list, and anything of neither type is dropped.
                Dim temp = SQL.SelectTable(Of [Module], OtherModule)("")

                SQL.AllModule = temp.OfType(Of [Module]).ToList
                SQL.AllOtherModule = temp.OfType(Of OtherModule).ToList


                If CPULicense.LicenseType = CustomerLicense.EnumLicenseTypes.None Then
                    CPULicense = Nothing
                End If
            Else
                ' Reached when the license has type None. SetTrialType sends the trial type if one
                ' is set, and clears CPULicense to Nothing after the script runs.
                SetTrialType()
            End If
        Else
            ' With no license at all, SetTrialType sends @OldLicense as 0 and @License as the
            ' trial type if one is set, otherwise 0.
            SetTrialType()
        End If


    End Sub
    Private Sub MainForm_Invalidated(sender As Object, e As InvalidateEventArgs) Handles Me.Invalidated

    End Sub
    Private Sub MainForm_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

    End Sub

End Class
