' Shows or hides each main-form menu entry according to the current user's access rights.
' SetPrivilegesMenu steps through module ids one after another and asks SQL.HasModule,
' SQL.CanInsert and SQL.CanView, or SQL.HasOtherModule for single-switch rights, every time with
' ObjectTypes.User. It copies each Boolean answer into both Enabled and Visible of the matching
' menu items. Once all entries are set, HasAvailableDropDownItems hides every grouping menu whose
' drop-down has nothing left to open. The only state shared between steps is the menu items
' themselves, so when an item is written more than once, the last write decides what the user
' sees.
Imports ZENTAVIO.AlriVio.Utils
Imports System.Windows.Forms
Imports ZENTAVIO.AlriVio.Query
Imports BIS.Common.CrashReports
Imports BIS.Common
Imports System.Security.Cryptography
Imports BIS.CustomTypes
Imports System.Net.Mail
Imports BIS.GarvaRia.ClientApp1
Imports BIS.GarvaRia
Imports System.Management
Imports BIS.WindowsOSSecurity
Imports BIS.Common.ZipEncrypt
Imports DevExpress.XtraEditors
Imports ZENTAVIO.AlriVio.Utils.EncryptionAlgorithm
Imports System.Data.sql
Imports System.Data.SqlClient
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraBars
Imports DevExpress.XtraReports
Imports System.Net.Mime
Imports BIS.WindowsOSSecurity.General
Imports DevExpress.XtraGrid

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Recomputes every permission-driven menu flag from scratch. No early exit or branch skips an
    ''' assignment, so calling it again after the user's rights change brings the menu back in line
    ''' without a reset step. It must run after the form's menu items exist, because every line
    ''' dereferences a ToolStripMenuItem field, and a field still Nothing would throw
    ''' NullReferenceException. The work runs in three phases: module blocks, then other-module
    ''' switches, then the parent pass at the end. The parent pass reads the state left by the first
    ''' two phases, so it has to stay last.
    ''' </summary>
    Public Sub SetPrivilegesMenu()
        ' Scratch flag reused by every block. Each permission answer lands here and is consumed by
        ' the next two lines. A new block must assign it before reading it, or the items get the
        ' previous module's answer.
        Dim IsEnabled As Boolean
        ' Holds the module under test for the current block, so that block's three calls share one
        ' id. Example: after ModuleID = ModuleItemTypes.Printer, the HasModule, CanInsert and
        ' CanView calls beneath it all ask about Printer until the next block reassigns it.
        Dim ModuleID As ModuleItemTypes

        ' Each module block follows the same pattern: HasModule drives the group entry, CanInsert
        ' drives one sub-entry and CanView drives another. Enabled and Visible always receive the
        ' same value, so a denied entry disappears instead of showing greyed out. Example:
        ' HasModule True, CanInsert False, CanView True leaves RoleToolStripMenuItem and
        ' DaftarRoleToolStripMenuItem shown and RoleBaruToolStripMenuItem hidden.
        ModuleID = ModuleItemTypes.GroupExternal
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        RoleToolStripMenuItem.Enabled = IsEnabled
        RoleToolStripMenuItem.Visible = IsEnabled
        ' The sub-entry checks do not depend on the HasModule answer. If HasModule returns False
        ' but CanInsert returns True, RoleBaruToolStripMenuItem is still marked available. Whether
        ' the user can actually reach it then depends on the visibility of the menu that contains
        ' it.
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        RoleBaruToolStripMenuItem.Enabled = IsEnabled
        RoleBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarRoleToolStripMenuItem.Enabled = IsEnabled
        DaftarRoleToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.JurnalTemplate
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        JurnalTemplateToolStripMenuItem.Enabled = IsEnabled
        JurnalTemplateToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        JurnalTemplateBaruToolStripMenuItem.Enabled = IsEnabled
        JurnalTemplateBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataJurnalTemplateToolStripMenuItem.Enabled = IsEnabled
        DataJurnalTemplateToolStripMenuItem.Visible = IsEnabled

        ' SPTTahunan is gated by HasModule alone and drives a single entry. No insert or list
        ' sub-entries are set for this module.
        ModuleID = ModuleItemTypes.SPTTahunan
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        SPTTahunanToolStripMenuItem.Enabled = IsEnabled
        SPTTahunanToolStripMenuItem.Visible = IsEnabled

        ' A blank line splits this block, but the CanInsert and CanView steps below it still ask
        ' about SalaryNumberChanges because nothing reassigns ModuleID in between.
        ModuleID = ModuleItemTypes.SalaryNumberChanges
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PerubahanSNToolStripMenuItem.Enabled = IsEnabled
        PerubahanSNToolStripMenuItem.Visible = IsEnabled

        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PerubahanSNBaruToolStripMenuItem.Enabled = IsEnabled
        PerubahanSNBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPerubahanSNToolStripMenuItem.Enabled = IsEnabled
        DataPerubahanSNToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Printer
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PrinterToolStripMenuItem.Enabled = IsEnabled
        PrinterToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PrinterBaruToolStripMenuItem.Enabled = IsEnabled
        PrinterBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarPrinterToolStripMenuItem.Enabled = IsEnabled
        DaftarPrinterToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.EFaktur
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        EFakturToolStripMenuItem.Enabled = IsEnabled
        EFakturToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        EFakturBaruToolStripMenuItem.Enabled = IsEnabled
        EFakturBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataEFakturToolStripMenuItem.Enabled = IsEnabled
        DataEFakturToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Attribute
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        AttributeToolStripMenuItem.Enabled = IsEnabled
        AttributeToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        AttributeBaruToolStripMenuItem.Enabled = IsEnabled
        AttributeBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarAtrributeToolStripMenuItem.Enabled = IsEnabled
        DaftarAtrributeToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.TechnicianFieldReport
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TechnicianFieldReportToolStripMenuItem.Enabled = IsEnabled
        TechnicianFieldReportToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TechnicianFieldReportBaruToolStripMenuItem.Enabled = IsEnabled
        TechnicianFieldReportBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTechnicianFieldReportToolStripMenuItem.Enabled = IsEnabled
        DataTechnicianFieldReportToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.ProspectiveCustomer
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ProspectiveCustomersToolStripMenuItem.Enabled = IsEnabled
        ProspectiveCustomersToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ProspectiveCustomerBaruToolStripMenuItem.Enabled = IsEnabled
        ProspectiveCustomerBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataProspectiveCustomerToolStripMenuItem.Enabled = IsEnabled
        DataProspectiveCustomerToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.TipeTeknisi
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TipeTeknisiToolStripMenuItem.Enabled = IsEnabled
        TipeTeknisiToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TipeTeknisiBaruToolStripMenuItem.Enabled = IsEnabled
        TipeTeknisiBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTipeTeknisiToolStripMenuItem.Enabled = IsEnabled
        DataTipeTeknisiToolStripMenuItem.Visible = IsEnabled


        ModuleID = ModuleItemTypes.Teknisi
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TeknisiToolStripMenuItem.Enabled = IsEnabled
        TeknisiToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TeknisiBaruToolStripMenuItem.Enabled = IsEnabled
        TeknisiBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTeknisiToolStripMenuItem.Enabled = IsEnabled
        DataTeknisiToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.SalesmanAttendance
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        SalesmanAttendanceToolStripMenuItem.Enabled = IsEnabled
        SalesmanAttendanceToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        SalesmanAttendenceBaruToolStripMenuItem.Enabled = IsEnabled
        SalesmanAttendenceBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataSalesmanAttendenceToolStripMenuItem.Enabled = IsEnabled
        DataSalesmanAttendenceToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.RejectReason
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        RejectReasonToolStripMenuItem.Enabled = IsEnabled
        RejectReasonToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        RejectReasonBaruToolStripMenuItem.Enabled = IsEnabled
        RejectReasonBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataRejectReasonToolStripMenuItem.Enabled = IsEnabled
        DataRejectReasonToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Users
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        UsersToolStripMenuItem.Enabled = IsEnabled
        UsersToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        NewUsersToolStripMenuItem.Enabled = IsEnabled
        NewUsersToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        UserListToolStripMenuItem.Enabled = IsEnabled
        UserListToolStripMenuItem.Visible = IsEnabled

        ' RmaList drives RmaActionToolStripMenuItem and two history sub-entries. A second RmaList
        ' block further down writes the same three items with identical calls, and its writes are
        ' the ones that remain. RmaActionToolStripMenuItem is also consulted later when
        ' ServisToolStripMenuItem is decided.
        ModuleID = ModuleItemTypes.RmaList
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        RmaActionToolStripMenuItem.Enabled = IsEnabled
        RmaActionToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        HistoryServisBaruToolStripMenuItem.Enabled = IsEnabled
        HistoryServisBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataHistoryServisToolStripMenuItem.Enabled = IsEnabled
        DataHistoryServisToolStripMenuItem.Visible = IsEnabled


        ModuleID = ModuleItemTypes.Account
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        AkunToolStripMenuItem.Enabled = IsEnabled
        AkunToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        AkunBaruToolStripMenuItem.Enabled = IsEnabled
        AkunBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataAkunToolStripMenuItem.Enabled = IsEnabled
        DataAkunToolStripMenuItem.Visible = IsEnabled

        ' Asset uses AssetToolStripMenuItem1 as its group entry and sends the CanView answer to
        ' AssetToolStripMenuItem, a different field without the suffix. The second Asset block
        ' further down writes AssetToolStripMenuItem and AssetBaruToolStripMenuItem again, and the
        ' parent pass rewrites AssetToolStripMenuItem.Visible once more. What this block sets for
        ' those two fields is therefore replaced later.
        ModuleID = ModuleItemTypes.Asset
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        AssetToolStripMenuItem1.Enabled = IsEnabled
        AssetToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        AssetBaruToolStripMenuItem.Enabled = IsEnabled
        AssetBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        AssetToolStripMenuItem.Enabled = IsEnabled
        AssetToolStripMenuItem.Visible = IsEnabled


        ModuleID = ModuleItemTypes.CostCenter
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        CostCenterToolStripMenuItem.Enabled = IsEnabled
        CostCenterToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        CostCenterBaruToolStripMenuItem.Enabled = IsEnabled
        CostCenterBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarCostCenterToolStripMenuItem.Enabled = IsEnabled
        DaftarCostCenterToolStripMenuItem.Visible = IsEnabled

        ' Department rights drive AntrianToolStripMenuItem and the DepartmentAntrian sub-entries.
        ' The separate Antrian id in the next block controls only DaftarAntrianToolStripMenuItem,
        ' so changing one module's rights does not move the other's entries.
        ModuleID = ModuleItemTypes.Department
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        AntrianToolStripMenuItem.Enabled = IsEnabled
        AntrianToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        DepartmentAntrianBaruToolStripMenuItem.Enabled = IsEnabled
        DepartmentAntrianBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarDepartmentAntrianToolStripMenuItem.Enabled = IsEnabled
        DaftarDepartmentAntrianToolStripMenuItem.Visible = IsEnabled

        ' Antrian is gated by CanView alone, with no HasModule or CanInsert step.
        ' DaftarAntrianToolStripMenuItem therefore follows the view right by itself, whatever the
        ' module's HasModule answer would be.
        ModuleID = ModuleItemTypes.Antrian
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarAntrianToolStripMenuItem.Enabled = IsEnabled
        DaftarAntrianToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Customer
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PelangganToolStripMenuItem.Enabled = IsEnabled
        PelangganToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PelangganBaruToolStripMenuItem.Enabled = IsEnabled
        PelangganBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPelangganToolStripMenuItem.Enabled = IsEnabled
        DataPelangganToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Supplier
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        SupplierToolStripMenuItem.Enabled = IsEnabled
        SupplierToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        SupplierBaruToolStripMenuItem.Enabled = IsEnabled
        SupplierBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataSupplierToolStripMenuItem.Enabled = IsEnabled
        DataSupplierToolStripMenuItem.Visible = IsEnabled

        ' Salesman is applied here and again in a later block that writes the same three items
        ' with the same calls. The later block's answers are what remain, which only matters if
        ' the two rounds of calls return different results.
        ModuleID = ModuleItemTypes.Salesman
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        SalesmanToolStripMenuItem.Enabled = IsEnabled
        SalesmanToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        SalesmanBaruToolStripMenuItem.Enabled = IsEnabled
        SalesmanBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataSalesmanToolStripMenuItem.Enabled = IsEnabled
        DataSalesmanToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Kolektor
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        KolektorToolStripMenuItem.Enabled = IsEnabled
        KolektorToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        KolektorBaruToolStripMenuItem.Enabled = IsEnabled
        KolektorBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataKolektorToolStripMenuItem.Enabled = IsEnabled
        DataKolektorToolStripMenuItem.Visible = IsEnabled


        ' Item rights drive the Persediaan entries, and ItemNonInventory in the next block drives
        ' the NonPersediaan entries. These are separate ids, so a user can hold one set without
        ' the other.
        ModuleID = ModuleItemTypes.Item
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PersediaanToolStripMenuItem.Enabled = IsEnabled
        PersediaanToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PersediaanBaruToolStripMenuItem.Enabled = IsEnabled
        PersediaanBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPersediaanToolStripMenuItem.Enabled = IsEnabled
        DataPersediaanToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.ItemNonInventory
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        NonPersediaanToolStripMenuItem.Enabled = IsEnabled
        NonPersediaanToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        NonPersediaanBaruToolStripMenuItem.Enabled = IsEnabled
        NonPersediaanBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataNonPersediaanToolStripMenuItem.Enabled = IsEnabled
        DataNonPersediaanToolStripMenuItem.Visible = IsEnabled

        ' The singular Service id drives the Jasa entries. The plural Services id further down
        ' drives ServiceToolStripMenuItem and the Servis sub-entries, so the two names are
        ' distinct rights despite their likeness.
        ModuleID = ModuleItemTypes.Service
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        JasaToolStripMenuItem.Enabled = IsEnabled
        JasaToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        JasaBaruToolStripMenuItem.Enabled = IsEnabled
        JasaBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataJasaToolStripMenuItem.Enabled = IsEnabled
        DataJasaToolStripMenuItem.Visible = IsEnabled


        ModuleID = ModuleItemTypes.feedback
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        FeedbackToolStripMenuItem.Enabled = IsEnabled
        FeedbackToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        FeedbackBaruToolStripMenuItem.Enabled = IsEnabled
        FeedbackBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataFeedbackToolStripMenuItem.Enabled = IsEnabled
        DataFeedbackToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Gudang
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        GudangToolStripMenuItem.Enabled = IsEnabled
        GudangToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        GudangBaruToolStripMenuItem.Enabled = IsEnabled
        GudangBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataGudangToolStripMenuItem.Enabled = IsEnabled
        DataGudangToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Category
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        KategoriToolStripMenuItem.Enabled = IsEnabled
        KategoriToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        KategoriBaruToolStripMenuItem.Enabled = IsEnabled
        KategoriBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataKategoriToolStripMenuItem.Enabled = IsEnabled
        DataKategoriToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.ShippingMethod
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PengirimanToolStripMenuItem.Enabled = IsEnabled
        PengirimanToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PengirimanBaruToolStripMenuItem.Enabled = IsEnabled
        PengirimanBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPengirimanToolStripMenuItem.Enabled = IsEnabled
        DataPengirimanToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.CustomerType
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TipePelangganToolStripMenuItem.Enabled = IsEnabled
        TipePelangganToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TipePelangganBaruToolStripMenuItem.Enabled = IsEnabled
        TipePelangganBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTipePelangganToolStripMenuItem.Enabled = IsEnabled
        DataTipePelangganToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.SupplierType
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TipeSupplierToolStripMenuItem.Enabled = IsEnabled
        TipeSupplierToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TipeSupplierBaruToolStripMenuItem.Enabled = IsEnabled
        TipeSupplierBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTipeSupplierToolStripMenuItem.Enabled = IsEnabled
        DataTipeSupplierToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.PaymentTerm
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        SyaratPembayaranToolStripMenuItem.Enabled = IsEnabled
        SyaratPembayaranToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        SyaratBaruToolStripMenuItem.Enabled = IsEnabled
        SyaratBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataSyaratPembayaranToolStripMenuItem.Enabled = IsEnabled
        DataSyaratPembayaranToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Taxes
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PajakToolStripMenuItem.Enabled = IsEnabled
        PajakToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PajakBaruToolStripMenuItem.Enabled = IsEnabled
        PajakBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPajakToolStripMenuItem.Enabled = IsEnabled
        DataPajakToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Currency
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        MataUangToolStripMenuItem.Enabled = IsEnabled
        MataUangToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        MataUangBaruToolStripMenuItem.Enabled = IsEnabled
        MataUangBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataMataUangToolStripMenuItem.Enabled = IsEnabled
        DataMataUangToolStripMenuItem.Visible = IsEnabled

        ' CashPayment and CashReceipt in the next block are separate ids that drive the
        ' PembayaranLainnya and PenerimaanLainnya entries respectively.
        ModuleID = ModuleItemTypes.CashPayment
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PembayaranLainnyaToolStripMenuItem.Enabled = IsEnabled
        PembayaranLainnyaToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PembayaranBaruToolStripMenuItem.Enabled = IsEnabled
        PembayaranBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPembayaranLainnyaToolStripMenuItem.Enabled = IsEnabled
        DataPembayaranLainnyaToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.CashReceipt
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PenerimaanLainnyaToolStripMenuItem.Enabled = IsEnabled
        PenerimaanLainnyaToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PenerimaanBaruToolStripMenuItem.Enabled = IsEnabled
        PenerimaanBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPenerimaanLainnyaToolStripMenuItem.Enabled = IsEnabled
        DataPenerimaanLainnyaToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Journal
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        JurnalUmumToolStripMenuItem.Enabled = IsEnabled
        JurnalUmumToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        JurnalBaruToolStripMenuItem.Enabled = IsEnabled
        JurnalBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataJurnalToolStripMenuItem.Enabled = IsEnabled
        DataJurnalToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Adjustment 'Penyesuaian
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PenyesuaianToolStripMenuItem.Enabled = IsEnabled
        PenyesuaianToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PenyesuaianBaruToolStripMenuItem.Enabled = IsEnabled
        PenyesuaianBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPenyesuaianToolStripMenuItem.Enabled = IsEnabled
        DataPenyesuaianToolStripMenuItem.Visible = IsEnabled

        ' Sales and purchase down payments use two fields that differ only by a suffix. This block
        ' drives DPToolStripMenuItem1, and the PURDownPayment block drives DPToolStripMenuItem.
        ' Swapping the names would tie each menu to the other module's rights.
        ModuleID = ModuleItemTypes.SalesDownPayment
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        DPToolStripMenuItem1.Enabled = IsEnabled
        DPToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        SalesDPBaruToolStripMenuItem.Enabled = IsEnabled
        SalesDPBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        SalesDataDPToolStripMenuItem.Enabled = IsEnabled
        SalesDataDPToolStripMenuItem.Visible = IsEnabled

        ' SalesOrder writes the suffixed POBaruToolStripMenuItem1 and DataPOToolStripMenuItem1.
        ' The unsuffixed POBaruToolStripMenuItem and DataPOToolStripMenuItem belong to the
        ' PurchaseOrder block, so keep the suffix when editing either.
        ModuleID = ModuleItemTypes.SalesOrder
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PemesananPenjualanToolStripMenuItem.Enabled = IsEnabled
        PemesananPenjualanToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        POBaruToolStripMenuItem1.Enabled = IsEnabled
        POBaruToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPOToolStripMenuItem1.Enabled = IsEnabled
        DataPOToolStripMenuItem1.Visible = IsEnabled

        ModuleID = ModuleItemTypes.DeliveryOrder
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PengirimanBarangToolStripMenuItem.Enabled = IsEnabled
        PengirimanBarangToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        DOBaruToolStripMenuItem.Enabled = IsEnabled
        DOBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataDOToolStripMenuItem.Enabled = IsEnabled
        DataDOToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.SalesInvoice
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        FakturJualToolStripMenuItem.Enabled = IsEnabled
        FakturJualToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        FakturPenjualanBaruToolStripMenuItem.Enabled = IsEnabled
        FakturPenjualanBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataFakturJualToolStripMenuItem.Enabled = IsEnabled
        DataFakturJualToolStripMenuItem.Visible = IsEnabled

        ' SalesReturn drives the suffixed ReturBaruToolStripMenuItem1 and
        ' DataReturToolStripMenuItem1. The PurchaseReturn block drives the unsuffixed pair.
        ModuleID = ModuleItemTypes.SalesReturn
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ReturJualToolStripMenuItem.Enabled = IsEnabled
        ReturJualToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ReturBaruToolStripMenuItem1.Enabled = IsEnabled
        ReturBaruToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataReturToolStripMenuItem1.Enabled = IsEnabled
        DataReturToolStripMenuItem1.Visible = IsEnabled

        ModuleID = ModuleItemTypes.SalesReceipt
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PelunasanToolStripMenuItem.Enabled = IsEnabled
        PelunasanToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PelunasanBaruToolStripMenuItem.Enabled = IsEnabled
        PelunasanBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPelunasanToolStripMenuItem.Enabled = IsEnabled
        DataPelunasanToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.PURDownPayment
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        DPToolStripMenuItem.Enabled = IsEnabled
        DPToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PurchaseDPBaruToolStripMenuItem.Enabled = IsEnabled
        PurchaseDPBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        PurchaseDataDPToolStripMenuItem.Enabled = IsEnabled
        PurchaseDataDPToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.PurchaseOrder
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        POToolStripMenuItem.Enabled = IsEnabled
        POToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        POBaruToolStripMenuItem.Enabled = IsEnabled
        POBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPOToolStripMenuItem.Enabled = IsEnabled
        DataPOToolStripMenuItem.Visible = IsEnabled

        ' PurchaseOrderReceive uses PenerimaanBarangToolStripMenuItem as its group entry and
        ' PenerimaanBarangToolStripMenuItem1 for the CanInsert answer. The two fields share a base
        ' name but carry different rights.
        ModuleID = ModuleItemTypes.PurchaseOrderReceive
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PenerimaanBarangToolStripMenuItem.Enabled = IsEnabled
        PenerimaanBarangToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PenerimaanBarangToolStripMenuItem1.Enabled = IsEnabled
        PenerimaanBarangToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPenerimaanToolStripMenuItem.Enabled = IsEnabled
        DataPenerimaanToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.PurchaseInvoice
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        FakturBeliToolStripMenuItem.Enabled = IsEnabled
        FakturBeliToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        FakturBeliBaruToolStripMenuItem.Enabled = IsEnabled
        FakturBeliBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataFakturBeliToolStripMenuItem.Enabled = IsEnabled
        DataFakturBeliToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.PurchaseReturn
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ReturBeliToolStripMenuItem.Enabled = IsEnabled
        ReturBeliToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ReturBaruToolStripMenuItem.Enabled = IsEnabled
        ReturBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataReturToolStripMenuItem.Enabled = IsEnabled
        DataReturToolStripMenuItem.Visible = IsEnabled

        ' PaymentDownPayment rights drive the supplier payment entries:
        ' PembayaranToolStripMenuItem as the group, with the PembayaranSupplier sub-entries for
        ' insert and list.
        ModuleID = ModuleItemTypes.PaymentDownPayment
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PembayaranToolStripMenuItem.Enabled = IsEnabled
        PembayaranToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PembayaranSupplierBaruToolStripMenuItem.Enabled = IsEnabled
        PembayaranSupplierBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPembayaranSupplierToolStripMenuItem.Enabled = IsEnabled
        DataPembayaranSupplierToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.RecurringJournal
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        RecurringToolStripMenuItem.Enabled = IsEnabled
        RecurringToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        RecurringBaruToolStripMenuItem.Enabled = IsEnabled
        RecurringBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataRecurringToolStripMenuItem.Enabled = IsEnabled
        DataRecurringToolStripMenuItem.Visible = IsEnabled

        ' Second Asset block. It writes the HasModule answer into AssetToolStripMenuItem, which
        ' the first Asset block set from CanView, and writes CanInsert into
        ' AssetBaruToolStripMenuItem again. Enabled keeps the answer written here, while Visible
        ' is recomputed in the parent pass. Example: HasModule True and CanView False hides the
        ' item at the first block, shows it here, and leaves the last word to the parent pass.
        ModuleID = ModuleItemTypes.Asset
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        AssetToolStripMenuItem.Enabled = IsEnabled
        AssetToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        AssetBaruToolStripMenuItem.Enabled = IsEnabled
        AssetBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarAssetToolStripMenuItem.Enabled = IsEnabled
        DaftarAssetToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.AssetTypes
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        JenisAssetToolStripMenuItem.Enabled = IsEnabled
        JenisAssetToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        JenisAssetBaruToolStripMenuItem.Enabled = IsEnabled
        JenisAssetBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataJenisAssetToolStripMenuItem.Enabled = IsEnabled
        DataJenisAssetToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.News
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        NewsToolStripMenuItem.Enabled = IsEnabled
        NewsToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TambahNewsToolStripMenuItem.Enabled = IsEnabled
        TambahNewsToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataNewsToolStripMenuItem.Enabled = IsEnabled
        DataNewsToolStripMenuItem.Visible = IsEnabled


        ' Repeats the earlier Salesman block on the same three items with the same calls. These
        ' later writes are the ones kept.
        ModuleID = ModuleItemTypes.Salesman
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        SalesmanToolStripMenuItem.Enabled = IsEnabled
        SalesmanToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        SalesmanBaruToolStripMenuItem.Enabled = IsEnabled
        SalesmanBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataSalesmanToolStripMenuItem.Enabled = IsEnabled
        DataSalesmanToolStripMenuItem.Visible = IsEnabled

        ' ProductGroup sends its CanInsert answer to KelompokProductToolStripMenuItem and its
        ' CanView answer to DataKelompokProductToolStripMenuItem, with
        ' ProductGroupToolStripMenuItem as the group entry.
        ModuleID = ModuleItemTypes.ProductGroup
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ProductGroupToolStripMenuItem.Enabled = IsEnabled
        ProductGroupToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        KelompokProductToolStripMenuItem.Enabled = IsEnabled
        KelompokProductToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataKelompokProductToolStripMenuItem.Enabled = IsEnabled
        DataKelompokProductToolStripMenuItem.Visible = IsEnabled


        ModuleID = ModuleItemTypes.SalesQuotation
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        SalesQuotationToolStripMenuItem.Enabled = IsEnabled
        SalesQuotationToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        QuotationBaruToolStripMenuItem.Enabled = IsEnabled
        QuotationBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataQuotationToolStripMenuItem.Enabled = IsEnabled
        DataQuotationToolStripMenuItem.Visible = IsEnabled

        ' TransferIn drives the suffixed BarangMasukToolStripMenuItem1 entries. The separate
        ' BarangMasuk id further down drives the TerimaBarang entries, so the two receipt-style
        ' menus follow different rights.
        ModuleID = ModuleItemTypes.TransferIn
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        BarangMasukToolStripMenuItem1.Enabled = IsEnabled
        BarangMasukToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TransferInBaruToolStripMenuItem1.Enabled = IsEnabled
        TransferInBaruToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTransferInToolStripMenuItem1.Enabled = IsEnabled
        DataTransferInToolStripMenuItem1.Visible = IsEnabled

        ' TransferOut drives BarangKeluarToolStripMenuItem, while the BarangKeluar id further down
        ' drives the Shipping entries. As with the inbound pair, these are independent rights.
        ModuleID = ModuleItemTypes.TransferOut
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        BarangKeluarToolStripMenuItem.Enabled = IsEnabled
        BarangKeluarToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TransferOutBaruToolStripMenuItem.Enabled = IsEnabled
        TransferOutBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTransferOutToolStripMenuItem1.Enabled = IsEnabled
        DataTransferOutToolStripMenuItem1.Visible = IsEnabled

        ' ItemTransfer drives the Mutasi entries, whose list and insert items carry a suffix.
        ' MutasiBarangToolStripMenuItem is a different field that the parent pass shows or hides.
        ModuleID = ModuleItemTypes.ItemTransfer
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        MutasiToolStripMenuItem.Enabled = IsEnabled
        MutasiToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        MutasiBaruToolStripMenuItem1.Enabled = IsEnabled
        MutasiBaruToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataMutasiToolStripMenuItem1.Enabled = IsEnabled
        DataMutasiToolStripMenuItem1.Visible = IsEnabled

        ModuleID = ModuleItemTypes.PurchaseRequest
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PermintaanPembelianToolStripMenuItem.Enabled = IsEnabled
        PermintaanPembelianToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PermintaanBaruToolStripMenuItem.Enabled = IsEnabled
        PermintaanBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPermintaanToolStripMenuItem.Enabled = IsEnabled
        DataPermintaanToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Promo
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PromoToolStripMenuItem.Enabled = IsEnabled
        PromoToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        PromoBaruToolStripMenuItem.Enabled = IsEnabled
        PromoBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPromoToolStripMenuItem.Enabled = IsEnabled
        DataPromoToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Room
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        RoomToolStripMenuItem.Enabled = IsEnabled
        RoomToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TambahRoomToolStripMenuItem.Enabled = IsEnabled
        TambahRoomToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataRoomToolStripMenuItem.Enabled = IsEnabled
        DataRoomToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Therapyst
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TherapystsToolStripMenuItem.Enabled = IsEnabled
        TherapystsToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TambahTherapystToolStripMenuItem.Enabled = IsEnabled
        TambahTherapystToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTherapystToolStripMenuItem.Enabled = IsEnabled
        DataTherapystToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Loker
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        LokerToolStripMenuItem.Enabled = IsEnabled
        LokerToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        LokerBaruToolStripMenuItem.Enabled = IsEnabled
        LokerBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataLokerToolStripMenuItem.Enabled = IsEnabled
        DataLokerToolStripMenuItem.Visible = IsEnabled

        ' Area is applied here and again later with the same items and calls. Only the later
        ' pass's answers survive to the end.
        ModuleID = ModuleItemTypes.Area
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        AreaToolStripMenuItem.Enabled = IsEnabled
        AreaToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TambahAreaToolStripMenuItem.Enabled = IsEnabled
        TambahAreaToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataAreaToolStripMenuItem.Enabled = IsEnabled
        DataAreaToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Table
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TableToolStripMenuItem.Enabled = IsEnabled
        TableToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TambahTableToolStripMenuItem.Enabled = IsEnabled
        TambahTableToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTableToolStripMenuItem.Enabled = IsEnabled
        DataTableToolStripMenuItem.Visible = IsEnabled

        ' For the serial-number and status entries, one item receives both answers in turn.
        ' HasModule is written first and CanView then overwrites it, so only the CanView result
        ' stays. Example: HasModule True and CanView False leaves DaftarSNToolStripMenuItem hidden
        ' and disabled.
        ModuleID = ModuleItemTypes.ItemSerialNumbers
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        DaftarSNToolStripMenuItem.Enabled = IsEnabled
        DaftarSNToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarSNToolStripMenuItem.Enabled = IsEnabled
        DaftarSNToolStripMenuItem.Visible = IsEnabled

        ' Same two-step overwrite as the serial-number block: DataStatusLokerToolStripMenuItem
        ' ends with the CanView answer. The room, therapist and table status blocks that follow
        ' behave the same way.
        ModuleID = ModuleItemTypes.LockerStatus
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        DataStatusLokerToolStripMenuItem.Enabled = IsEnabled
        DataStatusLokerToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataStatusLokerToolStripMenuItem.Enabled = IsEnabled
        DataStatusLokerToolStripMenuItem.Visible = IsEnabled


        ModuleID = ModuleItemTypes.RoomStatus
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        DataStatusRoomToolStripMenuItem.Enabled = IsEnabled
        DataStatusRoomToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataStatusRoomToolStripMenuItem.Enabled = IsEnabled
        DataStatusRoomToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.TherapystStatus
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        DataStatusTherapystToolStripMenuItem.Enabled = IsEnabled
        DataStatusTherapystToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataStatusTherapystToolStripMenuItem.Enabled = IsEnabled
        DataStatusTherapystToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.TableStatus
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        DataStatusTableToolStripMenuItem.Enabled = IsEnabled
        DataStatusTableToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataStatusTableToolStripMenuItem.Enabled = IsEnabled
        DataStatusTableToolStripMenuItem.Visible = IsEnabled

        ' Other-module rights are single switches outside the insert/view scheme. Each one is
        ' checked with HasOtherModule alone and drives one entry.
        Dim OtherModuleID As OtherModuleItemTypes

        ' OtherModuleItemTypes is a separate enumeration from ModuleItemTypes, so these ids go
        ' through HasOtherModule and cannot be passed to HasModule. ModuleID keeps its last value,
        ' TableStatus, untouched through this section until the JadwalUndian block reassigns it.
        OtherModuleID = OtherModuleItemTypes.Rekonsiliasi
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        RekonsiliasiToolStripMenuItem.Enabled = IsEnabled
        RekonsiliasiToolStripMenuItem.Visible = IsEnabled

        OtherModuleID = OtherModuleItemTypes.BukuBank
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        BukuBankToolStripMenuItem.Enabled = IsEnabled
        BukuBankToolStripMenuItem.Visible = IsEnabled

        OtherModuleID = OtherModuleItemTypes.Dashboard
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        DashboardToolStripMenuItem.Enabled = IsEnabled
        DashboardToolStripMenuItem.Visible = IsEnabled

        OtherModuleID = OtherModuleItemTypes.CheckInOut
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        CheckInToolStripMenuItem.Enabled = IsEnabled
        CheckInToolStripMenuItem.Visible = IsEnabled

        ' TutupPeriode sets both flags here, but TutupPeriodeToolStripMenuItem.Visible is
        ' overwritten near the end with the TutupBuku answer, while Enabled keeps this one.
        ' Example: TutupPeriode True and TutupBuku False leaves the item enabled but hidden.
        OtherModuleID = OtherModuleItemTypes.TutupPeriode
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        TutupPeriodeToolStripMenuItem.Enabled = IsEnabled
        TutupPeriodeToolStripMenuItem.Visible = IsEnabled


        ' The POS export and import switches are independent of each other. POSToolStripMenuItem
        ' is later shown only if some entry under it is still available.
        OtherModuleID = OtherModuleItemTypes.EksportPos
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        EksportPOSToolStripMenuItem.Enabled = IsEnabled
        EksportPOSToolStripMenuItem.Visible = IsEnabled

        OtherModuleID = OtherModuleItemTypes.ImportPOS
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        ImportPOSToolStripMenuItem.Enabled = IsEnabled
        ImportPOSToolStripMenuItem.Visible = IsEnabled

        ' The three SMS-sending switches each control one entry and are separate from the SMS
        ' module blocks. A user can therefore hold any of them without HasModule rights for SMS,
        ' or the reverse.
        OtherModuleID = OtherModuleItemTypes.BolehKirimSMSulangTahun
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        KirimSMSUlangTahunToolStripMenuItem.Enabled = IsEnabled
        KirimSMSUlangTahunToolStripMenuItem.Visible = IsEnabled

        OtherModuleID = OtherModuleItemTypes.BolehKirimSMSSalesDueDateTelahJatuhTempo
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        KirimSMSDueDateToolStripMenuItem.Enabled = IsEnabled
        KirimSMSDueDateToolStripMenuItem.Visible = IsEnabled


        OtherModuleID = OtherModuleItemTypes.BolehKirimSMSMemberAkanExpired
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        KirimSMSMemberYangAkanExpiredToolStripMenuItem.Enabled = IsEnabled
        KirimSMSMemberYangAkanExpiredToolStripMenuItem.Visible = IsEnabled

        OtherModuleID = OtherModuleItemTypes.Reminder
        IsEnabled = SQL.HasOtherModule(OtherModuleID, ObjectTypes.User)
        ReminderToolStripMenuItem.Enabled = IsEnabled
        ReminderToolStripMenuItem.Visible = IsEnabled


        ' Back to the insert/view scheme. This assignment replaces the TableStatus value ModuleID
        ' still held before any call uses it.
        ModuleID = ModuleItemTypes.JadwalUndian
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        JadwalUndianToolStripMenuItem.Enabled = IsEnabled
        JadwalUndianToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        JadwalUndianBaruToolStripMenuItem.Enabled = IsEnabled
        JadwalUndianBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarJadwalUndianToolStripMenuItem1.Enabled = IsEnabled
        DaftarJadwalUndianToolStripMenuItem1.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Hadiah
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        HadiahToolStripMenuItem.Enabled = IsEnabled
        HadiahToolStripMenuItem.Visible = IsEnabled

        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        HadiahBaruToolStripMenuItem.Enabled = IsEnabled
        HadiahBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataHadiahToolStripMenuItem.Enabled = IsEnabled
        DataHadiahToolStripMenuItem.Visible = IsEnabled

        ' BarangKeluar drives the Shipping entries and BarangMasuk in the next block drives the
        ' TerimaBarang entries. These are separate from the TransferOut and TransferIn ids above.
        ModuleID = ModuleItemTypes.BarangKeluar
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ShippingToolStripMenuItem.Enabled = IsEnabled
        ShippingToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ShippingBaruToolStripMenuItem.Enabled = IsEnabled
        ShippingBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataShippingToolStripMenuItem.Enabled = IsEnabled
        DataShippingToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.BarangMasuk
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TerimaBarangToolStripMenuItem.Enabled = IsEnabled
        TerimaBarangToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TerimaBarangBaruToolStripMenuItem.Enabled = IsEnabled
        TerimaBarangBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataBarangMasukToolStripMenuItem.Enabled = IsEnabled
        DataBarangMasukToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Region
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        RegionToolStripMenuItem.Enabled = IsEnabled
        RegionToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        RegionBaruToolStripMenuItem.Enabled = IsEnabled
        RegionBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataRegionToolStripMenuItem.Enabled = IsEnabled
        DataRegionToolStripMenuItem.Visible = IsEnabled


        ' Merk rights drive the Brand entries.
        ModuleID = ModuleItemTypes.Merk
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        BrandToolStripMenuItem.Enabled = IsEnabled
        BrandToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        BrandBaruToolStripMenuItem.Enabled = IsEnabled
        BrandBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataBrandToolStripMenuItem.Enabled = IsEnabled
        DataBrandToolStripMenuItem.Visible = IsEnabled

        ' PaymentMethode uses ToolStripMenuItem1 as its group entry, a field whose name gives no
        ' hint of its role. Locate it through this block when relocating payment-method rights.
        ModuleID = ModuleItemTypes.PaymentMethode
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ToolStripMenuItem1.Enabled = IsEnabled
        ToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TambahMethodeToolStripMenuItem.Enabled = IsEnabled
        TambahMethodeToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataMethodeToolStripMenuItem.Enabled = IsEnabled
        DataMethodeToolStripMenuItem.Visible = IsEnabled

        ' POSSales has a group entry, ToolStripMenuItem2, and a list entry from CanView. No
        ' CanInsert step runs, so no new-entry item is gated for this module.
        ModuleID = ModuleItemTypes.POSSales
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ToolStripMenuItem2.Enabled = IsEnabled
        ToolStripMenuItem2.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPOSPenjualanToolStripMenuItem.Enabled = IsEnabled
        DataPOSPenjualanToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Team
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TeamToolStripMenuItem.Enabled = IsEnabled
        TeamToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TeamBaruToolStripMenuItem.Enabled = IsEnabled
        TeamBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTeamToolStripMenuItem.Enabled = IsEnabled
        DataTeamToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Contact
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        KontakToolStripMenuItem.Enabled = IsEnabled
        KontakToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        KontakBaruToolStripMenuItem.Enabled = IsEnabled
        KontakBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarKontakToolStripMenuItem.Enabled = IsEnabled
        DaftarKontakToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.ContactGroup
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        GroupToolStripMenuItem.Enabled = IsEnabled
        GroupToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        GroupBaruToolStripMenuItem.Enabled = IsEnabled
        GroupBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarGroupToolStripMenuItem.Enabled = IsEnabled
        DaftarGroupToolStripMenuItem.Visible = IsEnabled

        ' Second Area block, identical to the first. Its answers replace those written earlier.
        ModuleID = ModuleItemTypes.Area
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        AreaToolStripMenuItem.Enabled = IsEnabled
        AreaToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TambahAreaToolStripMenuItem.Enabled = IsEnabled
        TambahAreaToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataAreaToolStripMenuItem.Enabled = IsEnabled
        DataAreaToolStripMenuItem.Visible = IsEnabled

        ' SMS uses HasModule alone, and that one answer drives two entries, with no insert or view
        ' steps. A later SMS block reuses the same check for DaftarSMSToolStripMenuItem.
        ModuleID = ModuleItemTypes.SMS
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        KirimSMSToolStripMenuItem.Enabled = IsEnabled
        KirimSMSToolStripMenuItem.Visible = IsEnabled
        KirimSMSNotepadToolStripMenuItem.Enabled = IsEnabled
        KirimSMSNotepadToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Template
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TemplateToolStripMenuItem.Enabled = IsEnabled
        TemplateToolStripMenuItem.Visible = IsEnabled

        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TemplateBaruToolStripMenuItem.Enabled = IsEnabled
        TemplateBaruToolStripMenuItem.Visible = IsEnabled

        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarTemplateToolStripMenuItem.Enabled = IsEnabled
        DaftarTemplateToolStripMenuItem.Visible = IsEnabled

        ' Voucher drives the PenjualanVoucher entries. KategoriVoucher further down drives
        ' VoucherToolStripMenuItem2 and its suffixed sub-entries, and the unsuffixed
        ' VoucherToolStripMenuItem is only handled in the parent pass.
        ModuleID = ModuleItemTypes.Voucher
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PenjualanVoucherToolStripMenuItem.Enabled = IsEnabled
        PenjualanVoucherToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        VoucherSalesToolStripMenuItem.Enabled = IsEnabled
        VoucherSalesToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataPenjualanVoucherToolStripMenuItem.Enabled = IsEnabled
        DataPenjualanVoucherToolStripMenuItem.Visible = IsEnabled

        ' The Production id drives the Produksi entries here and the Production entries in a later
        ' block. Both sets come from the same three calls, so they show or hide together.
        ModuleID = ModuleItemTypes.Production
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ProduksiToolStripMenuItem.Enabled = IsEnabled
        ProduksiToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ProduksiBaruToolStripMenuItem.Enabled = IsEnabled
        ProduksiBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataProduksiToolStripMenuItem.Enabled = IsEnabled
        DataProduksiToolStripMenuItem.Visible = IsEnabled

        ' Point rights drive PointToolStripMenuItem and the HistoryPoint sub-entries.
        ' HistoryPointToolStripMenuItem itself is decided in the parent pass.
        ModuleID = ModuleItemTypes.Point
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        PointToolStripMenuItem.Enabled = IsEnabled
        PointToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        HistoryPointBaruToolStripMenuItem.Enabled = IsEnabled
        HistoryPointBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataHistoryPointToolStripMenuItem.Enabled = IsEnabled
        DataHistoryPointToolStripMenuItem.Visible = IsEnabled

        ' JenisTransaksi sends its CanInsert and CanView answers to the TipePemakain sub-entries,
        ' with JenisTransaksiToolStripMenuItem as the group.
        ModuleID = ModuleItemTypes.JenisTransaksi
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        JenisTransaksiToolStripMenuItem.Enabled = IsEnabled
        JenisTransaksiToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TipePemakainBaruToolStripMenuItem.Enabled = IsEnabled
        TipePemakainBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTipePemakainToolStripMenuItem.Enabled = IsEnabled
        DataTipePemakainToolStripMenuItem.Visible = IsEnabled


        ModuleID = ModuleItemTypes.Services
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ServiceToolStripMenuItem.Enabled = IsEnabled
        ServiceToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ServisBaruToolStripMenuItem.Enabled = IsEnabled
        ServisBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataServisToolStripMenuItem.Enabled = IsEnabled
        DataServisToolStripMenuItem.Visible = IsEnabled

        ' Second RmaList block, identical to the earlier one. These are the final writes for
        ' RmaActionToolStripMenuItem and its two sub-entries before the ServisToolStripMenuItem
        ' check reads that group entry.
        ModuleID = ModuleItemTypes.RmaList
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        RmaActionToolStripMenuItem.Enabled = IsEnabled
        RmaActionToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        HistoryServisBaruToolStripMenuItem.Enabled = IsEnabled
        HistoryServisBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataHistoryServisToolStripMenuItem.Enabled = IsEnabled
        DataHistoryServisToolStripMenuItem.Visible = IsEnabled

        ' In this block the CanInsert answer goes to ConvertionCostBaruToolStripMenuItem and the
        ' CanView answer to TambahConvertionCostToolStripMenuItem. Keep this pairing when editing
        ' either entry.
        ModuleID = ModuleItemTypes.ConvertionCost
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ConvertionCostToolStripMenuItem.Enabled = IsEnabled
        ConvertionCostToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ConvertionCostBaruToolStripMenuItem.Enabled = IsEnabled
        ConvertionCostBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        TambahConvertionCostToolStripMenuItem.Enabled = IsEnabled
        TambahConvertionCostToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.BillOfMaterial
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        BillOfMaterialToolStripMenuItem.Enabled = IsEnabled
        BillOfMaterialToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        BillOfMaterialBaruToolStripMenuItem.Enabled = IsEnabled
        BillOfMaterialBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataBillOfMaterialToolStripMenuItem.Enabled = IsEnabled
        DataBillOfMaterialToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.WorkOrder
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        WorkOrderToolStripMenuItem.Enabled = IsEnabled
        WorkOrderToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        WorkOrderBaruToolStripMenuItem.Enabled = IsEnabled
        WorkOrderBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataWorkOrderToolStripMenuItem.Enabled = IsEnabled
        DataWorkOrderToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.MaterialRelease
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        MaterialReleaseToolStripMenuItem.Enabled = IsEnabled
        MaterialReleaseToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        MaterialReleaseBaruToolStripMenuItem.Enabled = IsEnabled
        MaterialReleaseBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataMaterialReleaseToolStripMenuItem.Enabled = IsEnabled
        DataMaterialReleaseToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.MaterialResult
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        MaterialResultToolStripMenuItem.Enabled = IsEnabled
        MaterialResultToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        MaterialResultBaruToolStripMenuItem.Enabled = IsEnabled
        MaterialResultBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataMaterialResultToolStripMenuItem.Enabled = IsEnabled
        DataMaterialResultToolStripMenuItem.Visible = IsEnabled

        ' Reuses the Production id for a second set of entries. Because the calls match those of
        ' the Produksi block, granting or removing Production rights affects both sets at once.
        ModuleID = ModuleItemTypes.Production
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ProductionToolStripMenuItem.Enabled = IsEnabled
        ProductionToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ProductionDepartmentBaruToolStripMenuItem.Enabled = IsEnabled
        ProductionDepartmentBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataProductionDepartmentToolStripMenuItem.Enabled = IsEnabled
        DataProductionDepartmentToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Negara
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        NegaraToolStripMenuItem.Enabled = IsEnabled
        NegaraToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        NegaraBaruToolStripMenuItem.Enabled = IsEnabled
        NegaraBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataNegaraToolStripMenuItem.Enabled = IsEnabled
        DataNegaraToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Provinsi
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ProvinsiToolStripMenuItem.Enabled = IsEnabled
        ProvinsiToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ProvinsiBaruToolStripMenuItem.Enabled = IsEnabled
        ProvinsiBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataProvinsiToolStripMenuItem.Enabled = IsEnabled
        DataProvinsiToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Kota
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        KotaToolStripMenuItem.Enabled = IsEnabled
        KotaToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        KotaBaruToolStripMenuItem.Enabled = IsEnabled
        KotaBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataKotaToolStripMenuItem.Enabled = IsEnabled
        DataKotaToolStripMenuItem.Visible = IsEnabled

        ' Cabang uses the suffixed CabangToolStripMenuItem1 as its group entry.
        ModuleID = ModuleItemTypes.Cabang
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        CabangToolStripMenuItem1.Enabled = IsEnabled
        CabangToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        CabangBaruToolStripMenuItem.Enabled = IsEnabled
        CabangBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataCabangToolStripMenuItem.Enabled = IsEnabled
        DataCabangToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.InformasiPesanan
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        InfoPesananToolStripMenuItem.Enabled = IsEnabled
        InfoPesananToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TambahInfoPesananToolStripMenuItem.Enabled = IsEnabled
        TambahInfoPesananToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataInfoPesananToolStripMenuItem.Enabled = IsEnabled
        DataInfoPesananToolStripMenuItem.Visible = IsEnabled

        ' Pesanan drives the suffixed Reservasi entries, while the Reservasi id in the next block
        ' drives the unsuffixed ones. The suffix is what separates the two rights.
        ModuleID = ModuleItemTypes.Pesanan
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ReservasiToolStripMenuItem1.Enabled = IsEnabled
        ReservasiToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TambahReservasiToolStripMenuItem1.Enabled = IsEnabled
        TambahReservasiToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataReservasiToolStripMenuItem1.Enabled = IsEnabled
        DataReservasiToolStripMenuItem1.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Reservasi
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        ReservasiToolStripMenuItem.Enabled = IsEnabled
        ReservasiToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TambahReservasiToolStripMenuItem.Enabled = IsEnabled
        TambahReservasiToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataReservasiToolStripMenuItem.Enabled = IsEnabled
        DataReservasiToolStripMenuItem.Visible = IsEnabled


        ' Anggaran rights drive BudgetingToolStripMenuItem and the Anggaran sub-entries.
        ModuleID = ModuleItemTypes.Anggaran
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        BudgetingToolStripMenuItem.Enabled = IsEnabled
        BudgetingToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        AnggaranBaruToolStripMenuItem.Enabled = IsEnabled
        AnggaranBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataAnggaranToolStripMenuItem.Enabled = IsEnabled
        DataAnggaranToolStripMenuItem.Visible = IsEnabled


        ModuleID = ModuleItemTypes.KategoriTicket
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        KategoriTiketToolStripMenuItem.Enabled = IsEnabled
        KategoriTiketToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        KategoriTiketBaruToolStripMenuItem1.Enabled = IsEnabled
        KategoriTiketBaruToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataKategoritiketToolStripMenuItem1.Enabled = IsEnabled
        DataKategoritiketToolStripMenuItem1.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Ticket
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TicketToolStripMenuItem.Enabled = IsEnabled
        TicketToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TiketBaruToolStripMenuItem.Enabled = IsEnabled
        TiketBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTiketToolStripMenuItem.Enabled = IsEnabled
        DataTiketToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.Ticket_Department
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TiketDepartmentToolStripMenuItem.Enabled = IsEnabled
        TiketDepartmentToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TiketDepartmentBaruToolStripMenuItem.Enabled = IsEnabled
        TiketDepartmentBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTiketDepartmentToolStripMenuItem.Enabled = IsEnabled
        DataTiketDepartmentToolStripMenuItem.Visible = IsEnabled

        ' KategoriVoucher and TipeVoucher in the next block both write suffixed fields. The
        ' unsuffixed VoucherToolStripMenuItem belongs to the parent pass.
        ModuleID = ModuleItemTypes.KategoriVoucher
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        VoucherToolStripMenuItem2.Enabled = IsEnabled
        VoucherToolStripMenuItem2.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        VoucherBaruToolStripMenuItem1.Enabled = IsEnabled
        VoucherBaruToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataVoucherToolStripMenuItem1.Enabled = IsEnabled
        DataVoucherToolStripMenuItem1.Visible = IsEnabled

        ModuleID = ModuleItemTypes.TipeVoucher
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TipeVoucherToolStripMenuItem1.Enabled = IsEnabled
        TipeVoucherToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TipeVoucherBaruToolStripMenuItem1.Enabled = IsEnabled
        TipeVoucherBaruToolStripMenuItem1.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataTipeVoucherToolStripMenuItem1.Enabled = IsEnabled
        DataTipeVoucherToolStripMenuItem1.Visible = IsEnabled

        ' ServisToolStripMenuItem is decided here from the RmaAction and Service group entries
        ' rather than through HasAvailableDropDownItems. It is only shown or hidden, never
        ' disabled.
        If RmaActionToolStripMenuItem.Visible OrElse ServiceToolStripMenuItem.Visible OrElse False Then
            ServisToolStripMenuItem.Visible = True
        Else
            ServisToolStripMenuItem.Visible = False
        End If
        ' WorkOrderService has no HasModule step, and no group entry is set for it here. Only the
        ' two sub-entries are gated, by CanInsert and CanView.
        ModuleID = ModuleItemTypes.WorkOrderService
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ServisWorkOrderBaruToolStripMenuItem.Enabled = IsEnabled
        ServisWorkOrderBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DataServisWOrkOrderToolStripMenuItem.Enabled = IsEnabled
        DataServisWOrkOrderToolStripMenuItem.Visible = IsEnabled

        ' Second use of the SMS HasModule check, this time for DaftarSMSToolStripMenuItem. It
        ' gives the same answer as the earlier SMS block unless the rights change between the
        ' calls.
        ModuleID = ModuleItemTypes.SMS
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        DaftarSMSToolStripMenuItem.Enabled = IsEnabled
        DaftarSMSToolStripMenuItem.Visible = IsEnabled

        ModuleID = ModuleItemTypes.JobType
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        TipeJobToolStripMenuItem.Enabled = IsEnabled
        TipeJobToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        TipeJobBaruToolStripMenuItem.Enabled = IsEnabled
        TipeJobBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        DaftarTipeJobToolStripMenuItem.Enabled = IsEnabled
        DaftarTipeJobToolStripMenuItem.Visible = IsEnabled

        ' AdvanceReportToolStripMenuItem is the group entry from HasModule, and the suffixed
        ' AdvanceReportToolStripMenuItem1 is the list entry from CanView.
        ModuleID = ModuleItemTypes.AdvanceReport
        IsEnabled = SQL.HasModule(ModuleID, ObjectTypes.User)
        AdvanceReportToolStripMenuItem.Enabled = IsEnabled
        AdvanceReportToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanInsert(ModuleID, ObjectTypes.User)
        ReportBaruToolStripMenuItem.Enabled = IsEnabled
        ReportBaruToolStripMenuItem.Visible = IsEnabled
        IsEnabled = SQL.CanView(ModuleID, ObjectTypes.User)
        AdvanceReportToolStripMenuItem1.Enabled = IsEnabled
        AdvanceReportToolStripMenuItem1.Visible = IsEnabled

        ' From here the other-module switches are applied one property at a time.
        ' CekMembershipPelangganToolStripMenuItem gets only Visible, so its Enabled stays at
        ' whatever it was before this method ran.
        CekMembershipPelangganToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.CekMembershipPelanggan, ObjectTypes.User)
        ' Only Enabled is set here. Visible is copied from it a few lines below, so both flags end
        ' up equal.
        SettingServisWorkOrderStatusToolStripMenuItem.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.SetServisWorkOrderStatus, ObjectTypes.User)


        ' SyncDataMaster controls only the visibility of its entry. SyncToolStripMenuItem is later
        ' shown only if this or another child stays available.
        SyncDataMasterToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.SyncDataMaster, ObjectTypes.User)
        ' Replaces the Visible value written by the TutupPeriode switch earlier, leaving that
        ' switch in control of Enabled only.
        TutupPeriodeToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.TutupBuku, ObjectTypes.User)
        ' The Konsolidasi switch is read twice, here for KonsolidasiToolStripMenuItem and again
        ' for KonsolidasiStokToolStripMenuItem, so both entries follow the same right.
        KonsolidasiToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.Konsolidasi, ObjectTypes.User)
        MyDataToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.MyData, ObjectTypes.User)
        SNInformationToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.SNInfo, ObjectTypes.User)
        ' Runs after the other visibility switches and mirrors the Enabled value set from
        ' SetServisWorkOrderStatus.
        SettingServisWorkOrderStatusToolStripMenuItem.Visible = SettingServisWorkOrderStatusToolStripMenuItem.Enabled

        ' Same pattern as SettingServisWorkOrderStatus: Enabled comes from the check, and the next
        ' line copies it into Visible.
        KonsolidasiStokToolStripMenuItem.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.Konsolidasi, ObjectTypes.User)
        KonsolidasiStokToolStripMenuItem.Visible = KonsolidasiStokToolStripMenuItem.Enabled
        ' Only Visible is set for the servis work-order process entry and for the two
        ' price-schedule entries below.
        ServiseWorkOrderProsesToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.MenuServisWorkOrderProses, ObjectTypes.User)

        JadwalSalesPriceToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.MenuSalesPriceSchedule, ObjectTypes.User)
        JadwalPurchasePriceToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.MenuPurchasePriceSchedule, ObjectTypes.User)

        'Membuat parent menu menjadi invisible apabila tidak ada submenu yang bisa dibuka
        HistoryPointToolStripMenuItem.Visible = HasAvailableDropDownItems(HistoryPointToolStripMenuItem)
        ' Each call reads the Available flag of the children as set so far. When one of these
        ' grouping menus sits inside another, the inner one must be computed on an earlier line,
        ' or the outer one sees its earlier state. Hiding a parent here also sets its own
        ' Available to False, so it stops counting for any parent processed after it.
        ManufactureToolStripMenuItem.Visible = HasAvailableDropDownItems(ManufactureToolStripMenuItem)
        LainLainToolStripMenuItem.Visible = HasAvailableDropDownItems(LainLainToolStripMenuItem)
        BarangDanJasaToolStripMenuItem.Visible = HasAvailableDropDownItems(BarangDanJasaToolStripMenuItem)
        LainnyaToolStripMenuItem.Visible = HasAvailableDropDownItems(LainnyaToolStripMenuItem)
        PenjualanToolStripMenuItem.Visible = HasAvailableDropDownItems(PenjualanToolStripMenuItem)
        PembelianToolStripMenuItem.Visible = HasAvailableDropDownItems(PembelianToolStripMenuItem)
        MutasiBarangToolStripMenuItem.Visible = HasAvailableDropDownItems(MutasiBarangToolStripMenuItem)
        RestoranToolStripMenuItem.Visible = HasAvailableDropDownItems(RestoranToolStripMenuItem)
        UndianToolStripMenuItem.Visible = HasAvailableDropDownItems(UndianToolStripMenuItem)
        VoucherToolStripMenuItem.Visible = HasAvailableDropDownItems(VoucherToolStripMenuItem)
        ServisWorkOrderToolStripMenuItem.Visible = HasAvailableDropDownItems(ServisWorkOrderToolStripMenuItem)
        MasterToolStripMenuItem.Visible = HasAvailableDropDownItems(MasterToolStripMenuItem)
        TransaksiToolStripMenuItem.Visible = HasAvailableDropDownItems(TransaksiToolStripMenuItem)
        POSToolStripMenuItem.Visible = HasAvailableDropDownItems(POSToolStripMenuItem)
        CRMToolStripMenuItem.Visible = HasAvailableDropDownItems(CRMToolStripMenuItem)
        SyncToolStripMenuItem.Visible = HasAvailableDropDownItems(SyncToolStripMenuItem)
        ' Asset is the one parent in this list that a module block also wrote. Reading Available
        ' first keeps it hidden when the Asset HasModule check denied it, so this line can only
        ' hide it further, never restore it. Example: HasModule False gives False here whatever
        ' its children say.
        AssetToolStripMenuItem.Visible = AssetToolStripMenuItem.Available AndAlso HasAvailableDropDownItems(AssetToolStripMenuItem)
        LainnyaToolStripMenuItem1.Visible = HasAvailableDropDownItems(LainnyaToolStripMenuItem1)
        ' SMSToolStripMenuItem is evaluated last. By then the SMS module blocks and the
        ' SMS-sending switches have set every entry the shown code puts under this name.
        SMSToolStripMenuItem.Visible = HasAvailableDropDownItems(SMSToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' Reports whether a menu still has anything to open. It returns True when at least one direct
    ''' child is available and is not a separator, and False otherwise, including for an empty
    ''' drop-down or one holding only separators. Only direct children are examined, without
    ''' recursion, so a nested submenu counts as openable whenever its own Available flag is True,
    ''' whatever its contents.
    ''' </summary>
    Private Function HasAvailableDropDownItems(ByVal item As ToolStripMenuItem) As Boolean
        ' Walks the children in menu order and stops at the first usable one. Example: for
        ' [separator, hidden X, shown Y], it returns True on reaching Y, the third item.
        For Each child As ToolStripItem In item.DropDownItems
            ' Available is tested instead of Visible because the Visible getter of a ToolStripItem
            ' reports whether the item is actually on screen, which is False for children of a
            ' drop-down that is not open. Available reports the flag the permission checks stored.
            ' Separators are skipped so a menu left with only dividers is treated as empty.
            If child.Available AndAlso Not TypeOf child Is ToolStripSeparator Then
                Return True
            End If
        Next
        ' Reached when no usable child was found, including when DropDownItems is empty. The
        ' caller then sets the parent's Visible to False.
        Return False
    End Function
End Class
