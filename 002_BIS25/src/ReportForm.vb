Imports System.Data.SqlClient
Imports DevExpress.XtraReports.UI

''' <summary>
''' Shows one report in DocumentViewer1 and prints or exports it. The caller puts the report (its
''' layout loaded) in DocumentViewer1.DocumentSource. An invoice comes with its data already bound
''' and is counted in its document's TotalPrint when printed; a filtered report gets its data from
''' SetDataSource after the caller has set the filter properties.
''' </summary>
Partial Public Class ReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Enum InvoiceTypes
        None
        Adjustment
        BillofMaterial
        CustomerDownPayment
        CustomerPayment
        DeliveryOrder
        FakturPajak
        InstallmentCustomerPaymentInvoice
        ItemTransferIn
        ItemTransferout
        JournalVoucher
        MaterialRelease
        MaterialResult
        MaterialSlip
        OtherDeposit
        OtherPayment
        PO
        Production
        Purchase
        PurchaseRequisition
        PurchaseReturn
        PurchaseReturnSN
        ReceivedItem
        ReceivedItem2
        SalesDeliveryOrder
        SalesInvoice
        SalesOrderInvoice
        SalesQuotationInvoice
        SalesReturnInvoice
        SalesVoucher
        ServiceWorkOrder
        ServiceWorkOrderItemOut
        Shipping2
        SupplierDownPayment
        SupplierPayment
        WorkOrder
        WorkOrderFormula
    End Enum

    Public Enum EnumPeriodType
        FullDate
        MonthAndYear
    End Enum

    Public Property IsInvoice As Boolean
    Public Property InvoiceType As InvoiceTypes = InvoiceTypes.None
    Public Property InvoiceNo As String
    Public Property ReportNo As String
    Public Property ReportPath As String
    Public Property IsAdvance As Boolean

    ' The filter of a report, read by SetDataSource.
    Public Property ReportType As ReportTypes
    Public Property FromDate As Date?
    Public Property ToDate As Date?
    Public Property PeriodType As EnumPeriodType = EnumPeriodType.FullDate
    Public Property NumberofDays As Integer
    Public Property levelNo As Integer
    Public Property IsClosed As Boolean?
    Public Property IsReconciled As Boolean
    Public Property whereparameter As String = ""
    Public Property Persen As Integer
    Public Property fromStatus As Object
    Public Property toStatus As Object
    Public Property SelectObject As IList(Of Object) = New List(Of Object)
    Public Property SelectedObject2 As IList(Of Object) = New List(Of Object)
    Public Property SelectedObject3 As IList(Of Object) = New List(Of Object)
    Public Property SelectedAccount As IList(Of Object) = New List(Of Object)
    Public Property SubReport1 As XtraReport
    Public Property SubReport2 As XtraReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Private ReadOnly Property Report As XtraReport
        Get
            Return TryCast(DocumentViewer1.DocumentSource, XtraReport)
        End Get
    End Property

    ''' <summary>
    ''' Binds the report, and its sub-reports, to the rows the data layer builds for its report type
    ''' from the filter the form has set: the dates, the picks (SelectedAccount from FilterReportForm
    ''' and LevelFilterReportForm; SelectObject, SelectedObject2 and SelectedObject3 from the
    ''' MultiFilter forms, in the order each offers its lists), the product ID (whereparameter), the
    ''' day count, the condition and percentage. A builder that needs both dates gets no rows while
    ''' the date filter is off.
    ''' </summary>
    Public Sub SetDataSource()
        If Report Is Nothing Then Return
        Dim rows As Object = Nothing
        Select Case ReportType
            Case ReportTypes.PenjualanReport
                rows = SQL.CreatePenjualanReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.SalesDetail, ReportTypes.SalesDetail2, ReportTypes.SalesDetail3, ReportTypes.SalesDetail3Uang, ReportTypes.SalesDetailByInvoice, ReportTypes.POSSalesByInvoice_Details
                rows = SQL.CreateLaporanPenjualanDetailMultiFilter(FromDate, ToDate, New List(Of Warehouse), New List(Of Salesman), SelectObject.OfType(Of Customer).ToList, SelectedObject2.OfType(Of Product).ToList, whereparameter)
            Case ReportTypes.ReturPenjualanReport
                rows = SQL.CreateReturPenjualanReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.SalesReturnDetail, ReportTypes.SalesReturnDetail2, ReportTypes.SalesReturnDetailForm2
                rows = SQL.CreateReturPenjualanDetailMultiFilterReport(FromDate, ToDate, SelectObject.OfType(Of Customer).ToList, SelectedObject2.OfType(Of Product).ToList, whereparameter)
            Case ReportTypes.DPCustomerReport, ReportTypes.DPPelangganDetailReport, ReportTypes.DPPelangganReport
                rows = SQL.CreateDPPelangganReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.DPPemasokReport
                rows = SQL.CreateDPPemasokReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.PembelianReport
                rows = SQL.CreatePembelianReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.PembelianDetailReport
                rows = SQL.CreateDetailPembelianReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.BukuBankReport
                rows = SQL.CreateBelumRekonsiliasiReport(FromDate, ToDate, Nothing, SelectedAccount.OfType(Of Account).ToList)
            Case ReportTypes.AdjustmentDetail
                rows = SQL.CreateDetailPenyesuaianReportMultiFilter(FromDate, ToDate, SelectObject.OfType(Of Product).ToList, SelectedObject2.OfType(Of Account).ToList, IsClosed, whereparameter)
            Case ReportTypes.ReturPembelianReport
                rows = SQL.CreateReturPembelianReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.PurchaseReturnDetail, ReportTypes.PurchaseReturnDetail2, ReportTypes.PurchaseReturnDetailForm2
                rows = SQL.CreateReturPembelianDetailMultiFilterReport(FromDate, ToDate, SelectObject.OfType(Of Supplier).ToList, SelectedObject2.OfType(Of Product).ToList, whereparameter)
            Case ReportTypes.PembayaranPemasokReport
                rows = SQL.CreatePembayaranPemasokReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.DetailPembayaranPemasokReport
                rows = SQL.CreateDetailPembayaranPemasokReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.PembayaranPelangganReport
                rows = SQL.CreatePembayaranPelangganReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.DetailPembayaranPelangganReport
                rows = SQL.CreateDetailPembayaranPelangganReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.PembayaranLainReport
                rows = SQL.CreatePembayaranLainLainReport(FromDate, ToDate, SelectedAccount.OfType(Of Account).ToList)
            Case ReportTypes.DetailPembayaranLainReport
                rows = SQL.CreateDetailPembayaranLainReport(FromDate, ToDate, SelectedAccount.OfType(Of Account).ToList)
            Case ReportTypes.DOReport
                rows = SQL.CreateDOReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.RIReport
                rows = SQL.CreateRIReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.AktivaTetapReport
                rows = SQL.CreateAktivaTetapReport(FromDate, ToDate, SelectedAccount.OfType(Of FixedAssetType).ToList)
            Case ReportTypes.LabaRugiReport, ReportTypes.LabaRugiReport2
                If FromDate.HasValue Then rows = SQL.CreateLabaRugi(FromDate.Value, ToDate.Value, True, False)
            Case ReportTypes.GrafikPenjualanReport, ReportTypes.GrafikPenjualanBulananReport, ReportTypes.GrafikPenjualanTahunanReport
                rows = SQL.CreateGrafikPenjualanReport(FromDate, ToDate)
            Case ReportTypes.POSSales, ReportTypes.POSSalesByDateReport, ReportTypes.POSSalesReport
                rows = SQL.CreatePOSSalesReport(FromDate, ToDate, EnumPOSSalesStatus.NoVoid)
            Case ReportTypes.BarangBelumDiambilReport
                rows = SQL.CreateBarangBelumDiambilReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.LaporanPenjualanByWilayah
                rows = SQL.CreateSalesByRegionReport(FromDate, ToDate, SelectedAccount.OfType(Of ZENTAVIO.Region).ToList)
            Case ReportTypes.VoucherTerjualReport
                rows = SQL.CreateVoucherTerjualReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.LabaRugiWarehouseReport
                rows = SQL.CreateLabaRugiGudangReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.LabaRugiCustomerReport
                rows = SQL.CreateLabaRugiCustomerReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.LabaRugiFakturReport
                rows = SQL.CreateLabaRugiFakturReport(FromDate, ToDate, SelectedAccount.OfType(Of Sales).ToList)
            Case ReportTypes.LabaRugiProductReport
                rows = SQL.CreateLabaRugiProductReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LabaRugiAreaReport
                rows = SQL.CreateLabaRugiWilayahReport(FromDate, ToDate, SelectedAccount.OfType(Of ZENTAVIO.Region).ToList)
            Case ReportTypes.LabaRugiSalesmanReport
                rows = SQL.CreateLabaRugiSalesmanReport(FromDate, ToDate, SelectedAccount.OfType(Of Salesman).ToList)
            Case ReportTypes.LabaRugiBrandReport
                rows = SQL.CreateLabaRugiBrandReport(FromDate, ToDate, SelectedAccount.OfType(Of Brand).ToList)
            Case ReportTypes.LabaRugiCategoryReport
                rows = SQL.CreateLabaRugiCategoryReport(FromDate, ToDate, SelectedAccount.OfType(Of Category).ToList)
            Case ReportTypes.LabaRugiSNProdukReport
                rows = SQL.CreateLabaRugiSNProductReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.PenjualanBySalesTeamReport
                rows = SQL.CreatePenjualanBySalesTeamReport(FromDate, ToDate, SelectedAccount.OfType(Of SalesTeam).ToList)
            Case ReportTypes.SalesDetailSN
                rows = SQL.CreateDetailPenjualanSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.PurchaseDetailSN
                rows = SQL.CreatePembelianDetailSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.SalesReturnDetailSN
                rows = SQL.CreateReturPenjualanDetailSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.PurchaseReturnDetailSN
                rows = SQL.CreateReturPembelianDetailSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.AdjustmentDetailSN
                rows = SQL.CreateDetailPenyesuaianSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.ReceiveDetailSN
                rows = SQL.CreateDetailRISNReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.LabaRugiFakturLunasAVG
                rows = SQL.CreateLabaRugiFakturLunasAVGReport(FromDate, ToDate, True)
            Case ReportTypes.LabaRugiFakturLunasFIFO
                rows = SQL.CreateLabaRugiFakturLunasFIFOReport(FromDate, ToDate, True)
            Case ReportTypes.LaporanHutangByTipe
                rows = SQL.CreateHutangByTipeReport(SelectedAccount.OfType(Of SupplierType).ToList)
            Case ReportTypes.MemberBaruReport
                rows = SQL.CreateMemberBaruReport(FromDate, ToDate)
            Case ReportTypes.PaketMemberBerjalanReport
                rows = SQL.CreatePaketMemberReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.WorkOrderDetailReport
                rows = SQL.CreateWorkOrderDetailReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrder).ToList)
            Case ReportTypes.MaterialReleaseDetailReport
                rows = SQL.CreateMaterialReleaseDetailReport(FromDate, ToDate, SelectedAccount.OfType(Of MaterialRelease).ToList)
            Case ReportTypes.ProductResultDetailReport
                rows = SQL.CreateProductResultDetailReport(FromDate, ToDate, SelectedAccount.OfType(Of MaterialResult).ToList)
            Case ReportTypes.BillofMaterialDetailReport, ReportTypes.BillofMaterialDetailWithModalReport
                rows = SQL.CreateBillofMaterialDetailReport(SelectedAccount.OfType(Of BillOfMaterial).ToList)
            Case ReportTypes.WorkOrderReport
                rows = SQL.CreateWorkOrderReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrder).ToList)
            Case ReportTypes.WorkOrderbyStatusReport
                rows = SQL.CreateWorkOrderbyStatusReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrderStatus).ToList)
            Case ReportTypes.WorkOrderbyDepartmentReport
                rows = SQL.CreateWorkOrderbyDepartmentReport(FromDate, ToDate, SelectedAccount.OfType(Of ProductionDepartment).ToList)
            Case ReportTypes.WorkOrderDetailbyProductReport
                rows = SQL.CreateWorkOrderDetailbyProductReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.WorkOrderDetailbyWarehouseReport
                rows = SQL.CreateWorkOrderDetailbyWarehouseReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.BillofMaterialReport
                rows = SQL.CreateBillofMaterialReport(SelectedAccount.OfType(Of BillOfMaterial).ToList)
            Case ReportTypes.BillofMaterialbyProductReport
                rows = SQL.CreateBillofMaterialbyProductReport(SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.MaterialReleaseReport
                rows = SQL.CreateMaterialReleaseReport(FromDate, ToDate, SelectedAccount.OfType(Of MaterialRelease).ToList)
            Case ReportTypes.MaterialReleasebyWorkOrderReport
                rows = SQL.CreateMaterialReleasebyWorkOrderReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrder).ToList)
            Case ReportTypes.MaterialReleaseDetailbyProductReport
                rows = SQL.CreateMaterialReleaseDetailbyProductReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.ProductResultbyWorkOrderReport
                rows = SQL.CreateProductResultbyWorkOrderReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrder).ToList)
            Case ReportTypes.ProductResultDetailbyProductReport
                rows = SQL.CreateProductResultDetailbyProductReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.MaterialReleaseDetailSNReport
                rows = SQL.CreateMaterialReleaseDetailSNReport(FromDate, ToDate, SelectedAccount.OfType(Of MaterialRelease).ToList)
            Case ReportTypes.ProductResultDetailSNReport
                rows = SQL.CreateProductResultDetailSNReport(FromDate, ToDate, SelectedAccount.OfType(Of MaterialResult).ToList)
            Case ReportTypes.WIPbyWorkOrderReport
                rows = SQL.CreateWIPbyWorkOrderReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrder).ToList)
            Case ReportTypes.WIPbyWorkOrderDetailReport
                rows = SQL.CreateWIPbyWorkOrderDetailReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrderDetail).ToList)
            Case ReportTypes.WIPInventorybyWorkOrderReport
                rows = SQL.CreateWIPInventorybyWorkOrderReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrder).ToList)
            Case ReportTypes.WIPInventoryReport
                rows = SQL.CreateWIPInventoryReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrder).ToList)
            Case ReportTypes.MaterialResourceScheduleReport
                rows = SQL.CreateMaterialResourceScheduleReport(FromDate, ToDate)
            Case ReportTypes.ProductionRequestScheduleReport
                rows = SQL.CreateProductionRequestScheduleReport(FromDate, ToDate)
            Case ReportTypes.StandardAndActualCostReport, ReportTypes.LaporanStandardAndActuallCostWithModalReport
                rows = SQL.CreateStandardAndActualCostReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrderDetail).ToList)
            Case ReportTypes.ReleaseAndResultbyWorkOrderReport
                rows = SQL.CreateReleaseAndResultbyWorkOrderReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrder).ToList)
            Case ReportTypes.ProductAndMaterialStatusReport
                rows = SQL.CreateProductAndMaterialStatusReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.ProductionDepartmentListReport
                rows = SQL.CreateProductionDepartmentListReport(SelectedAccount.OfType(Of ProductionDepartment).ToList)
            Case ReportTypes.VariantProductionbyWOReport
                rows = SQL.CreateVariantProductionbyWO(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrder).ToList)
            Case ReportTypes.VarianceofProductionReport
                rows = SQL.CreateVarianceProductionReport(FromDate, ToDate)
            Case ReportTypes.TripReportbyShipment
                rows = SQL.CreateTripbyShipmentReport(FromDate, ToDate, SelectedAccount.OfType(Of Shipment).ToList)
            Case ReportTypes.TripbyShipping1Report
                rows = SQL.CreateTripbyShipping1Report(FromDate, ToDate, SelectedAccount.OfType(Of Shipping).ToList)
            Case ReportTypes.TripbyShippingSN1Report
                rows = SQL.CreateTripbyShippingSN1Report(FromDate, ToDate, SelectedAccount.OfType(Of Shipping).ToList)
            Case ReportTypes.TripbyShipment2Report
                rows = SQL.CreateTripbyShipment2Report(FromDate, ToDate, SelectedAccount.OfType(Of Shipment).ToList)
            Case ReportTypes.TripbyShipping2Report
                rows = SQL.CreateTripbyShipping2Report(FromDate, ToDate, SelectedAccount.OfType(Of Shippings2).ToList)
            Case ReportTypes.TripbyShippingSN2Report
                rows = SQL.CreateTripbyShippingSN2Report(FromDate, ToDate, SelectedAccount.OfType(Of Shippings2).ToList)
            Case ReportTypes.AnalisaUmurPiutangReport
                rows = SQL.CreateAnalisaUmurPiutangReport(SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.BarangTelahDiterimaGudangReport
                rows = SQL.CreateItemTransferInDetailReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.PriceListReport
                rows = SQL.CreatePriceList(SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.PenjualanReportbyMataUang
                rows = SQL.CreatePenjualanbyCurrencyReport(FromDate, ToDate, SelectedAccount.OfType(Of Currency).ToList)
            Case ReportTypes.LabaRugiPelanggan2Report
                rows = SQL.CreateLabaRugiCustomer2Report(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.VoucherDiambilReport
                rows = SQL.CreateVoucherDiambil(FromDate, ToDate)
            Case ReportTypes.VoucherSisaReport
                rows = SQL.CreateVoucherSisaReport(FromDate, ToDate)
            Case ReportTypes.FeedBackReport
                rows = SQL.CreateFeedbackReport(FromDate, ToDate)
            Case ReportTypes.POSSalesVoid
                rows = SQL.CreatePOSSalesReport(FromDate, ToDate, EnumPOSSalesStatus.Void)
            Case ReportTypes.POSSalesByProductReport
                rows = SQL.CreatePOSSalesDetailReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList, EnumPOSSalesStatus.NoVoid)
            Case ReportTypes.LotteryWinnerReport
                rows = SQL.CreateLotteryWinnerReport(FromDate, ToDate)
            Case ReportTypes.LaporanGiroYangBelumCair
                rows = SQL.CreateLaporanGiroYangBelumCair(FromDate, ToDate, SelectedAccount.OfType(Of Account).ToList)
            Case ReportTypes.LotteryReport
                rows = SQL.CreateLottery(SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.POSSalesArea
                rows = SQL.CreatePOSSalesReportByArea(FromDate, ToDate, SelectedAccount.OfType(Of Area).ToList)
            Case ReportTypes.POSSalesDetailVoid
                rows = SQL.CreatePOSSalesDetailReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList, EnumPOSSalesStatus.Void)
            Case ReportTypes.LaporanProductGroup, ReportTypes.LaporanProductGroupWithModal
                rows = SQL.CreateProductGroup(SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LaporanStockSN
                rows = SQL.CreateLaporanStockSN(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LaporanPenjualanDetailGroupByProduct
                rows = SQL.CreatePenjualanDetailGroupByProductReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.LaporanPembelianGroupBySupplier
                rows = SQL.CreateLaporanPembelianGroupBySupplier(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.LaporanPosisiStok
                rows = SQL.CreateLaporanPosisiStock(FromDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LaporanKunjunganSalesman
                ' The visits of the customers the picked salesmen serve.
                Dim customers = (From served In SQL.SelectTable(Of Customer)() Join picked In SelectedAccount.OfType(Of Salesman) On served.SalesmanNo Equals picked.SalesmanNo Select served).ToList
                rows = SQL.CreateKunjunganReport(FromDate, ToDate, customers)
            Case ReportTypes.LaporanRekapPenjualanPerHari
                rows = SQL.CreateLaporanRekapPenjualanHarian(FromDate, ToDate)
            Case ReportTypes.TicketHistoryReport
                rows = SQL.CreateTicketHistoryReport(SelectedAccount.OfType(Of Ticket).ToList)
            Case ReportTypes.LaporanHistorySO
                rows = SQL.CreateLaporanHistorySO(SelectedAccount.OfType(Of SalesOrder).ToList)
            Case ReportTypes.LaporanBarangIndent
                rows = SQL.CreateLaporanBarangIndent(SelectedAccount.OfType(Of Product).ToList, NumberofDays, False, False)
            Case ReportTypes.LaporanBarangIndentYangAkanSampai
                rows = SQL.CreateLaporanBarangIndent(SelectedAccount.OfType(Of Product).ToList, NumberofDays, True, False)
            Case ReportTypes.LaporanBarangIndentYangLewatHari
                rows = SQL.CreateLaporanBarangIndent(SelectedAccount.OfType(Of Product).ToList, NumberofDays, True, True)
            Case ReportTypes.LaporanTiketYangLewatHari
                rows = SQL.CreateLaporanTicketLewatHariKerja(NumberofDays, True)
            Case ReportTypes.LaporanTechnicianFieldReport, ReportTypes.LaporanTechnicianFieldReport2
                rows = SQL.CreateLaporanTechnicianFieldReport(FromDate, ToDate, SelectedAccount.OfType(Of Technician).ToList)
            Case ReportTypes.LaporanStokKombinasiByGudang, ReportTypes.LaporanStokKombinasiByGudangPivot
                rows = SQL.CreateLaporanStokKombinasiByGudang(SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.LaporanStokKombinasiByMerek, ReportTypes.LaporanStokKombinasiByMerekPivot
                rows = SQL.CreateLaporanStokProductKombinasiByBrand(SelectedAccount.OfType(Of Brand).ToList)
            Case ReportTypes.LaporanPOSDetailByMerek
                rows = SQL.CreateLaporanPOSDetailKombinasiByBrand(FromDate, ToDate, SelectedAccount.OfType(Of Brand).ToList, EnumPOSSalesStatus.NoVoid)
            Case ReportTypes.LaporanPOSDetailByGudang
                rows = SQL.CreateLaporanPOSDetailKombinasiByWareHouse(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList, EnumPOSSalesStatus.NoVoid)
            Case ReportTypes.LaporanPOSDetailBySalesman
                rows = SQL.CreateLaporanPOSDetailKombinasiBySalesman(FromDate, ToDate, SelectedAccount.OfType(Of Salesman).ToList, EnumPOSSalesStatus.NoVoid)
            Case ReportTypes.LaporanPenjualanDetailKombinasiByProduct
                rows = SQL.CreateLaporanPenjualanDetailKombinasiByProductReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LaporanPenjualanDetailKombinasiByCustomer
                rows = SQL.CreateLaporanPenjualanDetailKombinasiByCustomerReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.LaporanPenjualanDetailKombinasiBySalesman
                rows = SQL.CreateLaporanPenjualanDetailKombinasiBySalesmanReport(FromDate, ToDate, SelectedAccount.OfType(Of Salesman).ToList)
            Case ReportTypes.LaporanPenjualanDetailKombinasiByWareHouse
                rows = SQL.CreateLaporanPenjualanDetailKombinasiByWareHouseReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.LaporanPembelianDetailKombinasiByProduct
                rows = SQL.CreateLaporanPembelianDetailKombinasiByProduct(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LaporanPembelianDetailKombinasiBySupplier
                rows = SQL.CreateLaporanPembelianDetailKombinasiBySupplierReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.LaporanPembelianDetailKombinasiByWareHouse
                rows = SQL.CreateLaporanPembelianDetailKombinasiByWareHouseReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.GiroBelumRekonsiliasiDanBelumJatuhTempo
                rows = SQL.CreateGiroBelumRekonsisliasiDanBelumJatuhTempoReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList, IsReconciled)
            Case ReportTypes.LaporanRekapStock
                If FromDate.HasValue Then rows = SQL.CreateLaporanRekapStock(FromDate.Value, ToDate.Value, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.TicketHistoryWithDetail
                rows = SQL.CreateLaporanTicketHistoryWithDetailByTicket(FromDate, ToDate, SelectObject.OfType(Of Ticket).ToList)
                If SubReport1 IsNot Nothing Then SubReport1.DataSource = SQL.CreateLaporanServiceWorkOrderConfirmation(FromDate, ToDate, SelectObject.OfType(Of Ticket).ToList)
                If SubReport2 IsNot Nothing Then SubReport2.DataSource = SQL.CreateLaporanTechnicianFieldReportByTicket(FromDate, ToDate, SelectObject.OfType(Of Ticket).ToList)
            Case ReportTypes.LaporanStockKombinasiPivot, ReportTypes.LaporanStockKombinasi
                rows = SQL.CreateLaporanStokProductKombinasi(SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LaporanStokKombinasiByAttributePivot, ReportTypes.LaporanStokKombinasiByAttribute
                rows = SQL.CreateLaporanStokKombinasiByAttribute(SelectedAccount.OfType(Of ProductCombinationValue).ToList)
            Case ReportTypes.LaporanRekapPenjualanByProduk
                rows = SQL.CreateLaporanRekapPenjualanByProduk(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LaporanPerbandinganBiaya
                If FromDate.HasValue Then rows = SQL.CreateLaporanPerBandinganBiaya(FromDate.Value, ToDate.Value)
            Case ReportTypes.LaporanPerbandinganBiayaDanPenjualan
                If FromDate.HasValue Then rows = SQL.CreateLaporanPerBandinganBiayaDanPenjualan(FromDate.Value, ToDate.Value)
            Case ReportTypes.AkunHistoriReport
                rows = SQL.CreateGLHistoryReport(FromDate, ToDate, SelectedAccount.OfType(Of Account).ToList)
            Case ReportTypes.AnalisaUmurPiutangbySalesReport
                rows = SQL.CreateAnalisaUmurPiutangDetailReport(SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.BarangBelumSampaiDigudangReport
                rows = SQL.CreateBarangBelumSampaiKeGudangReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.BirthDayReport
                rows = SQL.CreateBirthdayPelangganReport(FromDate, ToDate)
            Case ReportTypes.CollectorCommissionReport
                rows = SQL.CreateCollectorCommissionReport(FromDate, ToDate, SelectedAccount.OfType(Of Collector).ToList)
            Case ReportTypes.ConvertionCostListReport
                rows = SQL.CreateConversionCostListReport(SelectedAccount.OfType(Of ConvertionCost).ToList)
            Case ReportTypes.DaftarPajakKeluaranReport
                rows = SQL.CreatePajakKeluaranReport(FromDate, ToDate)
            Case ReportTypes.DaftarPajakMasukanReport
                rows = SQL.CreatePajakMasukanReport(FromDate, ToDate)
            Case ReportTypes.DetailDOReport
                rows = SQL.CreateDetailDOReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.DetailJurnalUmumReport
                rows = SQL.CreateJurnalUmumReport(FromDate, ToDate)
            Case ReportTypes.DetailPembelianReport_BelumSelesai
                rows = SQL.CreateReturPembelianDetailBelumSelesaiReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.DetailPendapatanLainReport
                rows = SQL.CreateDetailPenerimaanLainReport(FromDate, ToDate, SelectedAccount.OfType(Of Account).ToList)
            Case ReportTypes.DetailRIReport
                rows = SQL.CreateDetailRIReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.DODetailSN
                rows = SQL.CreateDetailDOSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.RekonsiliasiBankReport
                rows = SQL.CreateBelumRekonsiliasiReport(FromDate, ToDate, True, SelectedAccount.OfType(Of Account).ToList)
            Case ReportTypes.EditRekonsiliasiBankReport
                rows = SQL.CreateBelumRekonsiliasiReport(FromDate, ToDate, False, SelectedAccount.OfType(Of Account).ToList)
            Case ReportTypes.FeeMethodePaymentReport
                rows = SQL.CreateFeePaymentMethode(FromDate, ToDate)
            Case ReportTypes.GrafikPointHistoryReport
                rows = SQL.CreateLaporanHistoryPoint(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.HistoriSerialNumberReport
                rows = SQL.CreateSNHistoryReport(FromDate, ToDate, SelectedAccount.OfType(Of ProductSerialNumber).ToList)
            Case ReportTypes.HistoryStokFIFOAVG
                If SQL.COGSMethode = EnumCOGSMethod.AVG Then
                    rows = SQL.CreateKartuStokAverageReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
                Else
                    rows = SQL.CreateKartuStokFIFOReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
                End If
            Case ReportTypes.HPPbyWODetReport
                rows = SQL.CreateHargaPokokbyWODetailReport(FromDate, ToDate, SelectedAccount.OfType(Of WorkOrder).ToList)
            Case ReportTypes.HPPManufactureReport
                rows = SQL.CreateCOGMReport(FromDate, ToDate, WIPincludewocost)
                If SubReport1 IsNot Nothing Then SubReport1.DataSource = SQL.CreateCOGMSubReport(FromDate, ToDate, WIPincludewocost)
                If SubReport2 IsNot Nothing Then SubReport2.DataSource = SQL.CreateCOGMExpenseSubReport(FromDate, ToDate)
            Case ReportTypes.HutangReport
                rows = SQL.CreateHutangReport(SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.KomisiCollectorReport
                rows = SQL.CreateKomisiKolektorReport(SelectedAccount.OfType(Of Collector).ToList)
            Case ReportTypes.KomisiSalesmanReport
                rows = SQL.CreateKomisiSalesmanReport(SelectedAccount.OfType(Of Salesman).ToList)
            Case ReportTypes.LabaRugiBranchReport
                rows = SQL.CreateLabaRugiBranchReport(FromDate, ToDate, SelectedAccount.OfType(Of Branch).ToList)
            Case ReportTypes.LabaRugiByCustomerTypeReport, ReportTypes.LabaRugiCustomerTypeReport
                rows = SQL.CreateLabaRugiCustomerTypeReport(FromDate, ToDate, SelectedAccount.OfType(Of CustomerType).ToList)
            Case ReportTypes.LabaRugiBySalesTeamReport, ReportTypes.LabaRugiSalesTeamReport
                rows = SQL.CreateLabaRugiSalesTeamReport(FromDate, ToDate, SelectedAccount.OfType(Of SalesTeam).ToList)
            Case ReportTypes.LabaRugiFakturLunasAVGTanpaRetur
                rows = SQL.CreateLabaRugiFakturLunasAVGReport(FromDate, ToDate, False)
            Case ReportTypes.LabaRugiFakturLunasFIFOTanpaRetur
                rows = SQL.CreateLabaRugiFakturLunasFIFOReport(FromDate, ToDate, False)
            Case ReportTypes.LaporanBelumSerialNumberBelumSampaiTC
                rows = SQL.CreateItemTransferOutDetailSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LaporanBelumSerialNumberTerimaTC
                rows = SQL.CreateItemTransferInDetailSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LaporanGiroYangBelumCairPerPelanggan
                rows = SQL.CreateLaporanGiroYangBelumCairbyPelanggan(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.LaporanKonfirmasiPO
                rows = SQL.CreateSalesOrderByPercentage(FromDate, ToDate, whereparameter, Persen, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.LaporanMutasiGudang
                rows = SQL.CreateMutasiDetailReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList, New List(Of Warehouse))
            Case ReportTypes.LaporanMutasiGudang2
                rows = SQL.CreateMutasiDetailReport(FromDate, ToDate, New List(Of Warehouse), SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.LaporanMutasiGudangSN
                rows = SQL.CreateMutasiDetailSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList, New List(Of Warehouse))
            Case ReportTypes.LaporanMutasiGudangSN2
                rows = SQL.CreateMutasiDetailSNReport(FromDate, ToDate, New List(Of Warehouse), SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.LaporanPiutangPelanggan
                rows = SQL.CreatePiutangCustomerByRegionReport(FromDate, ToDate, SelectedAccount.OfType(Of ZENTAVIO.Region).ToList)
            Case ReportTypes.LaporanProductKonversi
                rows = SQL.CreateProductConvertionReport(SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.LaporanServiceWorkOrderSelesai
                rows = SQL.CreateLaporanSWO(NumberofDays, False, FromDate, ToDate)
            Case ReportTypes.LaporanServiceWorkOrderYangLewatHari
                rows = SQL.CreateLaporanSWO(NumberofDays, True, FromDate, ToDate)
            Case ReportTypes.LotteryNotUsedReport
                rows = SQL.CreateLotteryNotUsed(SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.LotteryUsedReport
                rows = SQL.CreateLotteryUsed(SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.MaterialResultDetailByMaterialRelease, ReportTypes.MaterialResultDetailByMaterialResult, ReportTypes.MaterialResultDetailByMaterialResult2
                rows = SQL.CreateProductResultDetailReportMultiFilter(FromDate, ToDate, SelectObject.OfType(Of MaterialResult).ToList, SelectedObject2.OfType(Of Product).ToList, SelectedObject3.OfType(Of WorkOrder).ToList, whereparameter)
            Case ReportTypes.MaterialResultReport
                rows = SQL.CreateProductResultReport(FromDate, ToDate, SelectedAccount.OfType(Of MaterialResult).ToList)
            Case ReportTypes.NeracaSaldoReport
                If FromDate.HasValue Then rows = SQL.CreateNeracaSaldo2(FromDate.Value, ToDate.Value, True, False)
            Case ReportTypes.NilaiSaldoAkunReport
                rows = SQL.CreateNilaiSaldoAkunReport(FromDate, ToDate, SelectedAccount.OfType(Of Account).ToList)
            Case ReportTypes.PendapatanFeeMethodePaymentReport
                rows = SQL.CreatePendapatanFeePaymentMethode(FromDate, ToDate)
            Case ReportTypes.PendapatanLainReport
                rows = SQL.CreatePenerimaanLainReport(FromDate, ToDate, SelectedAccount.OfType(Of Account).ToList)
            Case ReportTypes.PenyesuaianBarangReport
                rows = SQL.CreatePenyesuaianReport(FromDate, ToDate)
            Case ReportTypes.PiutangReport
                rows = SQL.CreateSalesOwingReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.POByRec
                rows = SQL.CreatePurchaseOrderMultiFilterReport(FromDate, ToDate, SelectObject.OfType(Of Supplier).ToList, Nothing)
            Case ReportTypes.PODetailByInvoice, ReportTypes.PODetailByRec, ReportTypes.PODetailByRecSO
                rows = SQL.CreatePurchaseOrderDetailMultiFilterReport(FromDate, ToDate, SelectObject.OfType(Of Supplier).ToList, New List(Of PurchaseOrder), SelectedObject2.OfType(Of Product).ToList, Nothing, whereparameter)
            Case ReportTypes.PODetailReportForm2, ReportTypes.POSSalesDetail, ReportTypes.POSSalesDetail2, ReportTypes.POSSalesDetail3
                rows = SQL.CreateProductionDetailReportMultiFilter(FromDate, ToDate, SelectObject.OfType(Of Production).ToList, SelectedObject2.OfType(Of Product).ToList, whereparameter)
            Case ReportTypes.POSRoomOverCheckOut
                rows = SQL.CreateSPAOverCheckout(FromDate, ToDate)
            Case ReportTypes.POSSalesDetailTherapyst
                rows = SQL.CreatePOSSalesDetailTherapystReport(FromDate, ToDate, SelectedAccount.OfType(Of Therapyst).ToList, EnumPOSSalesStatus.NoVoid)
            Case ReportTypes.POSSalesRecap
                rows = SQL.CreatePOSSalesMultiFilterReport(FromDate, ToDate, SelectObject.OfType(Of Salesman).ToList, SelectedObject2.OfType(Of Area).ToList, SelectedObject3.OfType(Of PaymentMethod).ToList, EnumPOSSalesStatus.NoVoid)
            Case ReportTypes.POSSalesRoomMinCharge
                rows = SQL.CreateRoomNotMinCharge(FromDate, ToDate, SelectedAccount.OfType(Of Room).ToList)
            Case ReportTypes.ProductionCostReport
                rows = SQL.CreateHargaPokokbyProductionReport(FromDate, ToDate, SelectedAccount.OfType(Of Production).ToList)
            Case ReportTypes.ProdukByCategoryReport
                rows = SQL.CreateProductReportByCategory(SelectedAccount.OfType(Of Category).ToList, True)
            Case ReportTypes.ProdukReport
                rows = SQL.CreateProductReport(SelectedAccount.OfType(Of Product).ToList, True)
            Case ReportTypes.PurchaseDetailByInvoice, ReportTypes.PurchaseDetailByInvoice2, ReportTypes.PurchaseDetailByInvoice_Details
                rows = SQL.CreateLaporanPembelianDetailMultiFilter(FromDate, ToDate, New List(Of Warehouse), SelectObject.OfType(Of Supplier).ToList, SelectedObject2.OfType(Of Product).ToList, whereparameter)
            Case ReportTypes.PurchaseOrderBelumDiprosesReport
                rows = SQL.CreatePurchaseOrderReport(FromDate, ToDate, SelectedAccount.OfType(Of PurchaseOrder).ToList, 0)
            Case ReportTypes.PurchaseOrderDiprosesReport
                rows = SQL.CreatePurchaseOrderReport(FromDate, ToDate, SelectedAccount.OfType(Of PurchaseOrder).ToList, 1)
            Case ReportTypes.PurchaseRecap
                rows = SQL.CreatePembelianReportMultiFilter(FromDate, ToDate, SelectObject.OfType(Of Supplier).ToList, New List(Of Shipment))
            Case ReportTypes.PurchaseRequisitionBelumDiprosesReport
                rows = SQL.CreatePurchaseRequisitionReport(FromDate, ToDate, SelectedAccount.OfType(Of PurchaseRequisition).ToList, 0)
            Case ReportTypes.PurchaseRequisitionDiprosesReport
                rows = SQL.CreatePurchaseRequisitionReport(FromDate, ToDate, SelectedAccount.OfType(Of PurchaseRequisition).ToList, 1)
            Case ReportTypes.QueueCurrentReport
                rows = SQL.CreateQueueCurrentReport(FromDate, ToDate, SelectedAccount.OfType(Of User).ToList)
            Case ReportTypes.QueueReport
                rows = SQL.CreateQueueReport(FromDate, ToDate)
            Case ReportTypes.RekapPajakReport
                rows = SQL.CreateRekapPajakReport(FromDate, ToDate)
            Case ReportTypes.ReturPembelianDetailReport2
                rows = SQL.CreateReturPembelianDetailReport(FromDate, ToDate, SelectedAccount.OfType(Of Supplier).ToList)
            Case ReportTypes.ReturPenjualanDetailReport2
                rows = SQL.CreateReturPenjualanDetailReport(FromDate, ToDate, SelectedAccount.OfType(Of Customer).ToList)
            Case ReportTypes.RIByRec
                rows = SQL.CreateRIReportMultiFilter(FromDate, ToDate, SelectObject.OfType(Of Supplier).ToList, New List(Of Shipment))
            Case ReportTypes.SaldoPerGudangReport, ReportTypes.StokDiGudangReport
                rows = SQL.CreateBarangPerGudangReport(SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.SalesmanCommissionReport
                rows = SQL.CreateSalesmanCommissionReport(FromDate, ToDate, SelectedAccount.OfType(Of Salesman).ToList)
            Case ReportTypes.SalesOrderBelumDiprosesReport
                rows = SQL.CreateSalesOrderReport(FromDate, ToDate, SelectedAccount.OfType(Of SalesOrder).ToList, 0)
            Case ReportTypes.SalesOrderDiprosesReport
                rows = SQL.CreateSalesOrderReport(FromDate, ToDate, SelectedAccount.OfType(Of SalesOrder).ToList, 1)
            Case ReportTypes.SalesQuotationBelumDiprosesReport
                rows = SQL.CreateSalesQuotationReport(FromDate, ToDate, SelectedAccount.OfType(Of SalesQuotation).ToList, 0)
            Case ReportTypes.SalesQuotationDiprosesReport
                rows = SQL.CreateSalesQuotationReport(FromDate, ToDate, SelectedAccount.OfType(Of SalesQuotation).ToList, 1)
            Case ReportTypes.SalesRecap
                rows = SQL.CreatePenjualanMultiFilterReport(FromDate, ToDate, New List(Of ZENTAVIO.Region), New List(Of Salesman), SelectObject.OfType(Of Customer).ToList, New List(Of Currency))
            Case ReportTypes.SerialNumberPerGudangReport
                rows = SQL.CreateSNPergudangReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.SerialNumberReport
                rows = SQL.CreateDaftarProductSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.SOByRec
                rows = SQL.CreateSalesOrderMultiFilterReport(FromDate, ToDate, SelectObject.OfType(Of Customer).ToList, New List(Of Salesman), "", Nothing)
            Case ReportTypes.SODetail2, ReportTypes.SODetail2byRec, ReportTypes.SODetailByInvoice
                rows = SQL.CreateSalesOrderDetailMultiFilterReport(FromDate, ToDate, New List(Of SalesOrder), SelectedObject2.OfType(Of Product).ToList, New List(Of Salesman), SelectObject.OfType(Of Customer).ToList, Nothing, whereparameter)
            Case ReportTypes.StockProduct
                rows = SQL.CreateBarangPerItemReport(SelectObject.OfType(Of Product).ToList)
            Case ReportTypes.StokBarangPerGudangByBrandReport
                rows = SQL.CreateWarehouseItemByBrandReport(SelectedAccount.OfType(Of Brand).ToList)
            Case ReportTypes.StokByBrandReport
                rows = SQL.CreateStockByBrandReport(SelectedAccount.OfType(Of Brand).ToList)
            Case ReportTypes.StokDiGudangByCategoryReport
                rows = SQL.CreateBarangPerGudangByCategoryReport(SelectedAccount.OfType(Of Category).ToList)
            Case ReportTypes.VoucherBelumTerpakaiReport
                rows = SQL.CreateVoucherBelumTerpakaiReport(FromDate, ToDate)
            Case ReportTypes.VoucherTerpakaiReport
                rows = SQL.CreateVoucherTerpakaiReport(FromDate, ToDate)
            Case ReportTypes.WarehouseTransferFromReport
                rows = SQL.CreateWarehouseTransferFromReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.WarehouseTransferSNReport
                rows = SQL.CreateWarehouseTransferSNReport(FromDate, ToDate, SelectedAccount.OfType(Of Product).ToList)
            Case ReportTypes.WarehouseTransferToReport
                rows = SQL.CreateWarehouseTransferToReport(FromDate, ToDate, SelectedAccount.OfType(Of Warehouse).ToList)
            Case ReportTypes.ModalTerhadapHargaJual
                rows = SQL.CreateLaporanModalTerhadapHargaJual(levelNo, SelectedAccount.OfType(Of Product).ToList)
        End Select
        If rows IsNot Nothing Then Report.DataSource = rows
        DocumentViewer1.Refresh()
    End Sub

    ''' <summary>
    ''' Prints the document. A printed invoice adds one to its document's TotalPrint, which the
    ''' forms read to refuse a reprint to users without that right.
    ''' </summary>
    Public Sub PrintReport()
        DocumentViewer1.Print()
        If IsInvoice Then CountPrint()
    End Sub

    Private Sub CountPrint()
        Dim table As String = Nothing, key As String = Nothing
        Select Case InvoiceType
            Case InvoiceTypes.Adjustment : table = DbTable.Adjustment : key = DbColumns.AdjustmentNo
            Case InvoiceTypes.BillofMaterial : table = DbTable.BillOfMaterial : key = DbColumns.BillOfMaterialNo
            Case InvoiceTypes.CustomerDownPayment : table = DbTable.CustomerDownPayment : key = DbColumns.CustomerDownPaymentNo
            Case InvoiceTypes.CustomerPayment, InvoiceTypes.InstallmentCustomerPaymentInvoice : table = DbTable.CustomerPayment : key = DbColumns.CustomerPaymentNo
            Case InvoiceTypes.DeliveryOrder, InvoiceTypes.SalesDeliveryOrder : table = DbTable.DeliveryOrder : key = DbColumns.DeliveryOrderNo
            Case InvoiceTypes.ItemTransferIn : table = DbTable.ItemTransferIn : key = DbColumns.ItemTransferInNo
            Case InvoiceTypes.ItemTransferout : table = DbTable.ItemTransferOut : key = DbColumns.ItemTransferOutNo
            Case InvoiceTypes.MaterialRelease : table = DbTable.MaterialRelease : key = DbColumns.MaterialReleaseNo
            Case InvoiceTypes.MaterialResult : table = DbTable.MaterialResult : key = DbColumns.MaterialResultNo
            Case InvoiceTypes.Production : table = DbTable.Production : key = DbColumns.ProductionNo
            Case InvoiceTypes.Purchase : table = DbTable.Purchase : key = DbColumns.PurchaseNo
            Case InvoiceTypes.PO : table = DbTable.PurchaseOrder : key = DbColumns.PurchaseOrderNo
            Case InvoiceTypes.PurchaseRequisition : table = DbTable.PurchaseRequisition : key = DbColumns.PurchaseRequisitionNo
            Case InvoiceTypes.PurchaseReturn, InvoiceTypes.PurchaseReturnSN : table = DbTable.PurchaseReturn : key = DbColumns.PurchaseReturnNo
            Case InvoiceTypes.SalesInvoice : table = DbTable.Sales : key = DbColumns.SalesNo
            Case InvoiceTypes.SalesOrderInvoice : table = DbTable.SalesOrder : key = DbColumns.SalesOrderNo
            Case InvoiceTypes.SalesQuotationInvoice : table = DbTable.SalesQuotation : key = DbColumns.SalesQuotationNo
            Case InvoiceTypes.SalesReturnInvoice : table = DbTable.SalesReturn : key = DbColumns.SalesReturnNo
            Case InvoiceTypes.SalesVoucher : table = DbTable.SalesVoucher : key = DbColumns.SalesVoucherNo
            Case InvoiceTypes.ServiceWorkOrder, InvoiceTypes.ServiceWorkOrderItemOut : table = DbTable.ServiceWorkOrder : key = DbColumns.ServiceWorkOrderNo
            Case InvoiceTypes.SupplierDownPayment : table = DbTable.SupplierDownPayment : key = DbColumns.SupplierDownPaymentNo
            Case InvoiceTypes.SupplierPayment : table = DbTable.SupplierPayment : key = DbColumns.SupplierPaymentNo
            Case InvoiceTypes.WorkOrder, InvoiceTypes.WorkOrderFormula : table = DbTable.WorkOrder : key = DbColumns.WorkOrderNo
        End Select
        If table Is Nothing OrElse String.IsNullOrEmpty(InvoiceNo) Then Return
        Dim sqltext As String = "UPDATE " & table & " SET " & DbColumns.TotalPrint & "=ISNULL(" & DbColumns.TotalPrint & ",0)+1 WHERE " & key & "=@No"
        SQL.ExecuteNonQuery(CommandType.Text, sqltext, New System.Data.Common.DbParameter() {New SqlParameter("@No", InvoiceNo)})
    End Sub

    ''' <summary>
    ''' Writes the report's rows to the file the user picks, as comma-separated values or as the text
    ''' the viewer shows.
    ''' </summary>
    Public Sub ExportReport()
        If Report Is Nothing Then Return
        Using dialog As New SaveFileDialog With {.Filter = "CSV (*.csv)|*.csv|Text (*.txt)|*.txt", .FileName = Text}
            If dialog.ShowDialog() <> DialogResult.OK Then Return
            If dialog.FilterIndex = 1 Then
                Report.ExportToCsv(dialog.FileName)
            Else
                Report.ExportToText(dialog.FileName)
            End If
        End Using
    End Sub
End Class
