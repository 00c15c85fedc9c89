Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Partial Public Class FilterReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Returns the layout path for the current report. It returns "" when a required filter input
    ''' is blank or a supporting layout is missing; in those cases the user has already been warned,
    ''' so the caller should stop without a second message. The report is selected from
    ''' _Report.ReportNo, so _Report must be set before this is called. For a report type that no
    ''' Case matches, the result is whatever the custom-layout step left: "" when no custom name was
    ''' given, otherwise the custom path, even though that file was not found. Standard paths are
    ''' returned without checking that the file exists.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ReportTypes) As String
        Dim ReportFilename As String = ""
        ' AndAlso keeps Trim from being called when _FileName is Nothing. A name made only of
        ' spaces is treated like no name, which leaves ReportFilename empty; the existence check
        ' below then fails and the standard layout is chosen.
        If (Not _FileName Is Nothing) AndAlso (_FileName.Trim <> "") Then
            ReportFilename = CustomReportFileName(_FileName)
        End If
        ' The whole Select below runs only when no custom layout file was found. When a custom
        ' layout exists, its path is returned as is, and none of the input checks or
        ' supporting-layout checks further down take place. A required-input rule added inside a
        ' Case is therefore skipped whenever a custom layout is present.
        If Not My.Computer.FileSystem.FileExists(ReportFilename) Then
            ' Select Case runs only the first Case that matches, so a report type listed in two
            ' Cases always uses the earlier one. Keep each type in a single Case when adding new
            ' ones.
            Select Case _Report.ReportNo
                Case ReportTypes.LaporanPerbandinganBiayaDanPenjualan
                    ReportFilename = ReportFileName("LaporanPerbandinganBiayaDanPenjualan.repx")
                Case ReportTypes.LaporanPerbandinganBiaya
                    ReportFilename = ReportFileName("LaporanPerbandinganBiaya.repx")
                Case ReportTypes.LaporanSelisihPerubahanStatus
                    ReportFilename = ReportFileName("LaporanSelisihPerubahanStatus.repx")
                Case ReportTypes.LaporanRekapPenjualanByProduk
                    ReportFilename = ReportFileName("LaporanRekapPenjualanByProduk.repx")
                Case ReportTypes.LaporanPiutangPelanggan
                    ReportFilename = ReportFileName("LaporanPiutangPelanggan.repx")
                Case ReportTypes.LaporanSelisihPerubahanStatusSelesai
                    ReportFilename = ReportFileName("LaporanSelisihPerubahanStatusSelesai.repx")
                Case ReportTypes.LaporanServiceWorkOrderSelesai
                    ReportFilename = ReportFileName("LaporanServiceWorkOrderSelesai.repx")
                Case ReportTypes.LaporanPenjualanByWilayah
                    ReportFilename = ReportFileName("LaporanPenjualanByWilayah.repx")
                Case ReportTypes.NilaiSaldoAkunReport
                    ReportFilename = ReportFileName("NilaiSaldoAkunReport.repx")
                Case ReportTypes.BarangBelumSampaiDigudangReport
                    ReportFilename = ReportFileName("BarangBelumSampaiDigudangReport.repx")
                Case ReportTypes.BarangBelumDiambilReport
                    ReportFilename = ReportFileName("BarangBelumDiambilReport.repx")

                Case ReportTypes.POSSales
                    ReportFilename = ReportFileName("POSSales.repx")
                Case ReportTypes.POSSalesDetailVoid
                    ReportFilename = ReportFileName("POSSalesDetailVoid.repx")
                Case ReportTypes.POSSalesArea
                    ReportFilename = ReportFileName("POSSalesArea.repx")
                Case ReportTypes.POSSalesRoomMinCharge
                    ReportFilename = ReportFileName("POSSalesRoomMinCharge.repx")
                Case ReportTypes.POSSalesDetailTherapyst
                    ReportFilename = ReportFileName("POSSalesDetailTherapyst.repx")

                Case ReportTypes.LotteryWinnerReport
                    ReportFilename = ReportFileName("LotteryWinnerReport.repx")
                Case ReportTypes.LotteryNotUsedReport
                    ReportFilename = ReportFileName("LotteryNotUsedReport.repx")
                Case ReportTypes.LotteryUsedReport
                    ReportFilename = ReportFileName("LotteryUsedReport.repx")
                Case ReportTypes.LotteryReport
                    ReportFilename = ReportFileName("LotteryReport.repx")

                Case ReportTypes.POSSalesVoid
                    ReportFilename = ReportFileName("POSSalesVoid.repx")
                Case ReportTypes.POSSalesReport
                    ReportFilename = ReportFileName("POSSalesReport.repx")


                Case ReportTypes.KomisiSalesmanReport
                    ReportFilename = ReportFileName("KomisiSalesmanReport.repx")

                Case ReportTypes.FeeMethodePaymentReport
                    ReportFilename = ReportFileName("FeeMethodePaymentReport.repx")
                Case ReportTypes.PendapatanFeeMethodePaymentReport
                    ReportFilename = ReportFileName("PendapatanFeeMethodePaymentReport.repx")

                Case ReportTypes.KomisiCollectorReport
                    ReportFilename = ReportFileName("KomisiCollectorReport.repx")
                Case ReportTypes.QueueReport
                    ReportFilename = ReportFileName("QueueReport.repx")

                Case ReportTypes.LabaRugiReport
                    ReportFilename = ReportFileName("LabaRugiReport.repx")
                Case ReportTypes.AktivaTetapReport
                    ReportFilename = ReportFileName("AktivaTetapReport.repx")

                Case ReportTypes.VoucherDiambilReport
                    ReportFilename = ReportFileName("VoucherDiambilReport.repx")
                Case ReportTypes.DetailPenyesuaianReport
                    ReportFilename = ReportFileName("DetailPenyesuaianReport.repx")
                Case ReportTypes.PenyesuaianBarangReport
                    ReportFilename = ReportFileName("PenyesuaianBarangReport.repx")

                Case ReportTypes.AkunHistoriReport
                    ReportFilename = ReportFileName("AkunHistoriReport.repx")
                Case ReportTypes.StokDiGudangReport
                    ' Stock per warehouse and balance per warehouse share one layout file, so a
                    ' change to BarangPerGudangReport.repx shows in both reports.
                    ReportFilename = ReportFileName("BarangPerGudangReport.repx")
                Case ReportTypes.SaldoPerGudangReport
                    ReportFilename = ReportFileName("BarangPerGudangReport.repx")
                Case ReportTypes.PiutangReport
                    ReportFilename = ReportFileName("PiutangReport.repx")
                Case ReportTypes.HutangReport
                    ReportFilename = ReportFileName("HutangReport.repx")
                Case ReportTypes.VoucherSisaReport
                    ReportFilename = ReportFileName("VoucherSisaReport.repx")
                Case ReportTypes.SerialNumberReport
                    ' File names do not always follow the enum member name, here and in several
                    ' Cases below. When a layout file is renamed, change the string, not the enum
                    ' member.
                    ReportFilename = ReportFileName("ProdukSerialNumberReport.repx")
                ' Several report types share one layout here and in many Cases below. A layout
                ' file listed for more than one type has to suit every type that uses it.
                ' TandaTerimaGudangReport, further down, also uses PenjualanReport.repx, so a
                ' change to that file affects four reports.
                Case ReportTypes.DPPelangganReport, ReportTypes.POSSalesByDateReport, ReportTypes.PenjualanReport
                    ReportFilename = ReportFileName("PenjualanReport.repx")
                Case ReportTypes.DPPelangganDetailReport, ReportTypes.POSSalesByProductReport, ReportTypes.PenjualanDetailReport
                    ReportFilename = ReportFileName("PenjualanDetailReport.repx")
                Case ReportTypes.TandaTerimaGudangReport
                    ReportFilename = ReportFileName("PenjualanReport.repx")
                Case ReportTypes.DPCustomerReport
                    ReportFilename = ReportFileName("DPCustomerReport.repx")
                Case ReportTypes.DPPemasokReport
                    ReportFilename = ReportFileName("DPPemasokReport.repx")
                Case ReportTypes.PembayaranCustomerSupplierReport, ReportTypes.PembelianReport, ReportTypes.TandaTerimaPembelianReport
                    ReportFilename = ReportFileName("PembelianReport.repx")
                Case ReportTypes.PembayaranCustomerSupplierDetailReport, ReportTypes.PembelianDetailReport
                    ReportFilename = ReportFileName("DetailPembelianReport.repx")
                Case ReportTypes.ReturPembelianReport
                    ReportFilename = ReportFileName("ReturPembelianReport.repx")
                Case ReportTypes.ReturPenjualanReport
                    ReportFilename = ReportFileName("ReturPenjualanReport.repx")
                Case ReportTypes.ReturPembelianDetailReport, ReportTypes.ReturPembelianDetailReport2
                    ReportFilename = ReportFileName("DetailReturPembelianReport.repx")
                Case ReportTypes.ReturPenjualanDetailReport, ReportTypes.ReturPenjualanDetailReport2
                    ReportFilename = ReportFileName("DetailReturPenjualanReport.repx")
                Case ReportTypes.PembayaranLainReport
                    ReportFilename = ReportFileName("PembayaranLainReport.repx")
                Case ReportTypes.PembayaranPelangganReport
                    ReportFilename = ReportFileName("PembayaranPelangganReport.repx")
                Case ReportTypes.PembayaranPemasokReport
                    ReportFilename = ReportFileName("PembayaranPemasokReport.repx")
                Case ReportTypes.ProdukReport
                    ReportFilename = ReportFileName("ProdukReport.repx")
                Case ReportTypes.ProdukByCategoryReport
                    ReportFilename = ReportFileName("ProdukByCategoryReport.repx")
                Case ReportTypes.DetailPembayaranLainReport
                    ReportFilename = ReportFileName("DetailPembayaranLainReport.repx")
                Case ReportTypes.DetailPembayaranPelangganReport
                    ReportFilename = ReportFileName("DetailPembayaranPelangganReport.repx")
                Case ReportTypes.DetailPembayaranPemasokReport
                    ReportFilename = ReportFileName("DetailPembayaranPemasokReport.repx")
                Case ReportTypes.PendapatanLainReport
                    ReportFilename = ReportFileName("PendapatanLainReport.repx")
                Case ReportTypes.DetailPendapatanLainReport
                    ReportFilename = ReportFileName("DetailPendapatanLainReport.repx")
                Case ReportTypes.DOReport
                    ReportFilename = ReportFileName("DOReport.repx")
                Case ReportTypes.DetailDOReport
                    ReportFilename = ReportFileName("DetailDOReport.repx")
                Case ReportTypes.RIReport
                    ReportFilename = ReportFileName("RIReport.repx")
                Case ReportTypes.DetailRIReport
                    ReportFilename = ReportFileName("DetailRIReport.repx")
                Case ReportTypes.SerialNumberPerGudangReport
                    ReportFilename = ReportFileName("SerialNumberPerGudangReport.repx")
                Case ReportTypes.HistoriSerialNumberReport
                    ReportFilename = ReportFileName("HistoriSerialNumberReport.repx")
                Case ReportTypes.HistoryStokFIFOAVG
                    ' Only AVG selects the average-cost layout. Every other COGSMethode value
                    ' falls through to the FIFO layout.
                    If SQL.COGSMethode = EnumCOGSMethod.AVG Then
                        ReportFilename = ReportFileName("HistoryStokAVG.repx")
                    Else
                        ReportFilename = ReportFileName("HistoryStokFIFO.repx")
                    End If
                Case ReportTypes.DetailJurnalUmumReport
                    ReportFilename = ReportFileName("DetailJurnalUmumReport.repx")
                Case ReportTypes.NeracaSaldoReport
                    ReportFilename = ReportFileName("NeracaSaldoReport.repx")
                Case ReportTypes.BukuBankReport
                    ReportFilename = ReportFileName("BukuBankReport.repx")
                Case ReportTypes.RekonsiliasiBankReport, ReportTypes.EditRekonsiliasiBankReport
                    ReportFilename = ReportFileName("RekonsiliasiBankReport.repx")
                Case ReportTypes.BarangPalingLakuReport, ReportTypes.BarangPalingLakuByWarehouseReport
                    ReportFilename = ReportFileName("BarangPalingLakuReport.repx")
                Case ReportTypes.VoucherTerpakaiReport
                    ReportFilename = ReportFileName("VoucherTerpakaiReport.repx")
                Case ReportTypes.VoucherBelumTerpakaiReport
                    ReportFilename = ReportFileName("VoucherBelumTerpakaiReport.repx")
                Case ReportTypes.VoucherTerjualReport
                    ReportFilename = ReportFileName("VoucherTerjualReport.repx")
                Case ReportTypes.GrafikPenjualanReport
                    ReportFilename = ReportFileName("GrafikPenjualanReport.repx")
                Case ReportTypes.GrafikPointHistoryReport
                    ReportFilename = ReportFileName("LaporanHistoryPointReport.repx")
                Case ReportTypes.GrafikPenjualanBulananReport
                    ReportFilename = ReportFileName("GrafikPenjualanBulananReport.repx")
                Case ReportTypes.GrafikPenjualanTahunanReport
                    ReportFilename = ReportFileName("GrafikPenjualanTahunanReport.repx")
                Case ReportTypes.LabaRugiFakturReport, ReportTypes.LabaRugiByFakturReport
                    ReportFilename = ReportFileName("LabaRugiFakturReport.repx")
                Case ReportTypes.LabaRugiWarehouseReport, ReportTypes.LabaRugiByWarehouseReport
                    ReportFilename = ReportFileName("LabaRugiGudangReport.repx")
                ' LabaRugiReport2 reuses the LabaRugiReport.repx layout chosen for LabaRugiReport
                ' above, so both change together.
                Case ReportTypes.LabaRugiReport2
                    ReportFilename = ReportFileName("LabaRugiReport.repx")
                Case ReportTypes.LabaRugiBranchReport
                    ReportFilename = ReportFileName("LabaRugiBranchReport.repx")
                Case ReportTypes.LabaRugiCustomerReport, ReportTypes.LabaRugiByCustomerReport
                    ReportFilename = ReportFileName("LabaRugiCustomerReport.repx")
                Case ReportTypes.LabaRugiProductReport, ReportTypes.LabaRugiByProductReport
                    ReportFilename = ReportFileName("LabaRugiProdukReport.repx")
                Case ReportTypes.LabaRugiSalesmanReport, ReportTypes.LabaRugiBySalesmanReport
                    ReportFilename = ReportFileName("LabaRugiSalesmanReport.repx")
                Case ReportTypes.LabaRugiAreaReport, ReportTypes.LabaRugiByAreaReport
                    ReportFilename = ReportFileName("LabaRugiWilayahReport.repx")
                Case ReportTypes.LabaRugiBrandReport, ReportTypes.LabaRugiByBrandReport
                    ReportFilename = ReportFileName("LabaRugiBrandReport.repx")
                Case ReportTypes.LabaRugiCategoryReport, ReportTypes.LabaRugiByCategoryReport
                    ReportFilename = ReportFileName("LabaRugiCategoryReport.repx")
                Case ReportTypes.LabaRugiCustomerTypeReport, ReportTypes.LabaRugiByCustomerTypeReport
                    ReportFilename = ReportFileName("LabaRugiCustomerTypeReport.repx")
                Case ReportTypes.LabaRugiSalesTeamReport, ReportTypes.LabaRugiBySalesTeamReport
                    ReportFilename = ReportFileName("LabaRugiSalesTeamReport.repx")
                Case ReportTypes.LabaRugiSNProdukReport
                    ReportFilename = ReportFileName("LabaRugiSNProdukReport.repx")
                Case (ReportTypes.PenjualanBySalesTeamReport)
                    ReportFilename = ReportFileName("PenjualanBySalesTeamReport.repx")

                Case (ReportTypes.BarangPalingLakuByCategoryReport)
                    ReportFilename = ReportFileName("BarangPalingLakuByCategoryReport.repx")

                Case (ReportTypes.DetailPembelianReport_BelumSelesai)
                    ReportFilename = ReportFileName("DetailReturBeliBelumSelesaiReport.repx")

                Case (ReportTypes.StokDiGudangByCategoryReport)
                    ReportFilename = ReportFileName("BarangPerGudangByCategoryReport.repx")

                Case ReportTypes.SalesDetailSN
                    ReportFilename = ReportFileName("SalesDetailSN.repx")
                Case ReportTypes.PurchaseDetailSN
                    ReportFilename = ReportFileName("PurchaseDetailSN.repx")
                Case ReportTypes.SalesReturnDetailSN
                    ReportFilename = ReportFileName("SalesReturnDetailSN.repx")
                Case ReportTypes.PurchaseReturnDetailSN
                    ReportFilename = ReportFileName("PurchaseReturnDetailSN.repx")
                Case ReportTypes.DODetailSN
                    ReportFilename = ReportFileName("DODetailSN.repx")
                Case ReportTypes.AdjustmentDetailSN
                    ReportFilename = ReportFileName("AdjustmentDetailSN.repx")
                Case ReportTypes.ReceiveDetailSN
                    ReportFilename = ReportFileName("ReceiveDetailSN.repx")
                Case (ReportTypes.LabaRugiFakturLunasAVG)
                    ReportFilename = ReportFileName("LabaRugiFakturLunasAVG.repx")

                Case (ReportTypes.LabaRugiFakturLunasFIFO)
                    ReportFilename = ReportFileName("LabaRugiFakturLunasFIFO.repx")
                Case ReportTypes.LabaRugiFakturLunasAVGTanpaRetur
                    ReportFilename = ReportFileName("LabaRugiFakturLunasAVGTanpaRetur.repx")
                Case ReportTypes.LabaRugiFakturLunasFIFOTanpaRetur
                    ReportFilename = ReportFileName("LabaRugiFakturLunasFIFOTanpaRetur.repx")
                Case ReportTypes.WarehouseTransferFromReport
                    ReportFilename = ReportFileName("WarehouseTransferFromReport.repx")
                Case ReportTypes.WarehouseTransferToReport
                    ReportFilename = ReportFileName("WarehouseTransferToReport.repx")
                Case (ReportTypes.LaporanBelumSerialNumberBelumSampaiTC)
                    ReportFilename = ReportFileName("ItemTransferSNBelumSampaiKeGudangReport.repx")

                Case (ReportTypes.LaporanBelumSerialNumberTerimaTC)
                    ReportFilename = ReportFileName("ItemTransferSNTelahDiterimaGudangReport.repx")
                Case ReportTypes.BarangTelahDiterimaGudangReport
                    ReportFilename = ReportFileName("BarangTelahDiterimaGudangReport.repx")
                Case ReportTypes.WarehouseTransferSNReport
                    ReportFilename = ReportFileName("WarehouseTransferSNReport.repx")

                Case ReportTypes.StokByBrandReport
                    ReportFilename = ReportFileName("StockByBrandReport.repx")
                Case ReportTypes.StokBarangPerGudangByBrandReport
                    ReportFilename = ReportFileName("WarehouseItemByBrandReport.repx")
                Case ReportTypes.LaporanHutangByTipe
                    ReportFilename = ReportFileName("LaporanHutangByTipe.repx")
                Case ReportTypes.LaporanPiutangByTipe
                    ReportFilename = ReportFileName("LaporanPiutangByTipe.repx")
                Case ReportTypes.BirthDayReport
                    ReportFilename = ReportFileName("BirthDayReport.repx")
                Case ReportTypes.MemberBaruReport
                    ReportFilename = ReportFileName("MemberBaruReport.repx")
                Case ReportTypes.AnggotaMemberReport
                    ReportFilename = ReportFileName("AnggotaMemberReport.repx")
                Case ReportTypes.PaketMemberBerjalanReport
                    ReportFilename = ReportFileName("PaketMemberBerjalanReport.repx")
                Case (ReportTypes.WorkOrderDetailReport)
                    ReportFilename = ReportFileName("WorkOrderDetailReport.repx")
                Case ReportTypes.WorkOrderReport
                    ReportFilename = ReportFileName("WorkOrderReport.repx")
                Case (ReportTypes.WorkOrderDetailbyProductReport)
                    ReportFilename = ReportFileName("WorkOrderDetailbyProductReport.repx")
                Case (ReportTypes.WorkOrderDetailbyWarehouseReport)
                    ReportFilename = ReportFileName("WorkOrderDetailbyWarehouseReport.repx")
                Case (ReportTypes.WorkOrderbyStatusReport)
                    ReportFilename = ReportFileName("WorkOrderbyStatusReport.repx")
                Case (ReportTypes.WorkOrderbyDepartmentReport)
                    ReportFilename = ReportFileName("WorkOrderbyDepartmentReport.repx")
                Case ReportTypes.MaterialReleaseDetailReport
                    ReportFilename = ReportFileName("MaterialReleaseDetailReport.repx")
                Case ReportTypes.MaterialReleaseDetailSNReport
                    ReportFilename = ReportFileName("MaterialReleaseDetailSNReport.repx")
                Case (ReportTypes.MaterialReleaseReport)
                    ReportFilename = ReportFileName("MaterialReleaseReport.repx")
                Case (ReportTypes.MaterialReleasebyWorkOrderReport)
                    ReportFilename = ReportFileName("MaterialReleasebyWorkOrderReport.repx")
                Case (ReportTypes.MaterialReleaseDetailbyProductReport)
                    ReportFilename = ReportFileName("MaterialReleaseDetailbyProductReport.repx")

                Case ReportTypes.POSSalesProduct
                    ReportFilename = ReportFileName("POSSalesProduct.repx")

                Case ReportTypes.BillofMaterialReport
                    ReportFilename = ReportFileName("BillofMaterialReport.repx")
                Case ReportTypes.BillofMaterialbyProductReport
                    ReportFilename = ReportFileName("BillofMaterialbyProductReport.repx")
                Case ReportTypes.BillofMaterialDetailReport
                    ReportFilename = ReportFileName("BillofMaterialDetailReport.repx")

                Case ReportTypes.BillofMaterialDetailWithModalReport
                    ReportFilename = ReportFileName("BillofMaterialDetailWithModalReport.repx")

                Case ReportTypes.MaterialResultReport
                    ReportFilename = ReportFileName("MaterialResultReport.repx")
                Case (ReportTypes.ProductResultDetailSNReport)
                    ReportFilename = ReportFileName("ProductResultDetailSNReport.repx")
                Case (ReportTypes.ProductResultbyWorkOrderReport)
                    ReportFilename = ReportFileName("ProductResultbyWorkOrderReport.repx")
                Case (ReportTypes.ProductResultDetailbyProductReport)
                    ReportFilename = ReportFileName("ProductResultDetailbyProductReport.repx")

                Case ReportTypes.ProductResultDetailReport
                    ReportFilename = ReportFileName("ProductResultDetailReport.repx")
                Case ReportTypes.WIPbyWorkOrderReport
                    ReportFilename = ReportFileName("WIPbyWorkOrderReport.repx")
                Case ReportTypes.WIPbyWorkOrderDetailReport
                    ReportFilename = ReportFileName("WIPbyWorkOrderDetailReport.repx")
                Case (ReportTypes.WIPInventorybyWorkOrderReport)
                    ReportFilename = ReportFileName("WIPInventorybyWorkOrderReport.repx")
                Case (ReportTypes.WIPInventoryReport)
                    ReportFilename = ReportFileName("WIPInventoryReport.repx")
                Case ReportTypes.HPPManufactureReport
                    ' These paths are built by plain concatenation with MySettings.ReportFolder
                    ' rather than through ReportFileName, so they are looked for only in that
                    ' folder.
                    ReportFilename = MySettings.ReportFolder & "\COGMSubReport.repx"
                    ' The cost of goods manufactured report needs two supporting layouts. Each is
                    ' checked in turn, and the first missing file ends the call with "" after the
                    ' message. The main layout is chosen only when both exist. ReportFilename
                    ' holds the supporting paths only for these checks; the assignment after them
                    ' replaces the value and is what gets returned.
                    If Not My.Computer.FileSystem.FileExists(ReportFilename) Then
                        MsgBox("Laporan pendukung tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
                        Return ""
                    End If

                    ' This checks the second supporting layout. The message is the same as for the
                    ' first, so the user is not told which of the two files is missing.
                    ReportFilename = MySettings.ReportFolder & "\COGMExpenseSubReport.repx"
                    If Not My.Computer.FileSystem.FileExists(ReportFilename) Then
                        MsgBox("Laporan pendukung tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
                        Return ""
                    End If
                    ' The flag is read when the name is built, so it must be set before this
                    ' method is called. True picks the layout named withoutcost; False picks the
                    ' other one.
                    If WIPincludewocost = True Then
                        ReportFilename = ReportFileName("CostofGoodsManufacturewithoutcost.repx")
                    Else
                        ReportFilename = ReportFileName("CostofGoodsManufacture.repx")
                    End If
                Case ReportTypes.MaterialResourceScheduleReport
                    ReportFilename = ReportFileName("MaterialResourceScheduleReport.repx")
                Case ReportTypes.ProductionRequestScheduleReport
                    ReportFilename = ReportFileName("ProductionRequestScheduleReport.repx")
                Case ReportTypes.StandardAndActualCostReport
                    ReportFilename = ReportFileName("StandardAndActualCostReport.repx")
                Case ReportTypes.LaporanStandardAndActuallCostWithModalReport
                    ReportFilename = ReportFileName("StandardAndActualCostWithModalReport.repx")
                Case ReportTypes.ReleaseAndResultbyWorkOrderReport
                    ReportFilename = ReportFileName("ReleaseAndResultbyWorkOrderReport.repx")
                Case ReportTypes.ProductAndMaterialStatusReport
                    ReportFilename = ReportFileName("ProductAndMaterialStatusReport.repx")
                Case ReportTypes.ProductionDepartmentListReport
                    ReportFilename = ReportFileName("ProductionDepartmentListReport.repx")
                Case ReportTypes.ConvertionCostListReport
                    ReportFilename = ReportFileName("ConvertionCostListReport.repx")
                Case ReportTypes.VariantProductionbyWOReport
                    ReportFilename = ReportFileName("VariantProductionbyWOReport.repx")
                Case ReportTypes.VarianceofProductionReport
                    ReportFilename = ReportFileName("VarianceofProductionReport.repx")
                Case ReportTypes.HPPbyWODetReport
                    ReportFilename = ReportFileName("HargaPokokbyWODetReport.repx")
                Case ReportTypes.PenyusutanbyWODetailReport
                    ReportFilename = ReportFileName("PenyusutanbyWODetail.repx")
                Case ReportTypes.ProductionCostReport
                    ReportFilename = ReportFileName("HargaPokokbyProduction.repx")
                Case ReportTypes.ResultCostReport
                    ReportFilename = ReportFileName("HargaPokokbyProductionResult.repx")
                Case ReportTypes.TripReportbyShipment
                    ReportFilename = ReportFileName("TripReportbyShipment.repx")
                Case ReportTypes.TripbyShipping1Report
                    ReportFilename = ReportFileName("TripbyShipping1Report.repx")
                Case ReportTypes.TripbyShippingSN1Report
                    ReportFilename = ReportFileName("TripbyShippingSN1Report.repx")
                Case ReportTypes.TripbyShipment2Report
                    ReportFilename = ReportFileName("TripbyShipment2Report.repx")
                Case ReportTypes.TripbyShipping2Report
                    ReportFilename = ReportFileName("TripbyShipping2Report.repx")
                Case ReportTypes.TripbyShippingSN2Report
                    ReportFilename = ReportFileName("TripbyShippingSN2Report.repx")

                Case ReportTypes.AnalisaUmurPiutangReport
                    ReportFilename = ReportFileName("AnalisaUmurPiutangReport.repx")
                Case ReportTypes.AnalisaUmurPiutangbySalesReport
                    ReportFilename = ReportFileName("AnalisaUmurPiutangbySalesReport.repx")
                Case ReportTypes.PurchaseRequisitionBelumDiprosesReport
                    ReportFilename = ReportFileName("PurchaseRequisitionBelumDiprosesReport.repx")
                Case ReportTypes.SalesQuotationBelumDiprosesReport
                    ReportFilename = ReportFileName("SalesQuotationBelumDiprosesReport.repx")
                Case ReportTypes.PurchaseRequisitionDiprosesReport
                    ReportFilename = ReportFileName("PurchaseRequisitionDiprosesReport.repx")
                Case ReportTypes.SalesQuotationDiprosesReport
                    ReportFilename = ReportFileName("SalesQuotationDiprosesReport.repx")
                Case ReportTypes.PurchaseOrderBelumDiprosesReport
                    ReportFilename = ReportFileName("PurchaseOrderBelumDiprosesReport.repx")
                Case ReportTypes.PurchaseOrderDiprosesReport
                    ReportFilename = ReportFileName("PurchaseOrderDiprosesReport.repx")
                Case ReportTypes.SalesOrderBelumDiprosesReport
                    ReportFilename = ReportFileName("SalesOrderBelumDiprosesReport.repx")
                Case ReportTypes.SalesOrderDiprosesReport
                    ReportFilename = ReportFileName("SalesOrderDiprosesReport.repx")
                Case ReportTypes.DaftarPajakKeluaranReport
                    ReportFilename = ReportFileName("DaftarPajakKeluaranReport.repx")
                Case ReportTypes.DaftarPajakMasukanReport
                    ReportFilename = ReportFileName("DaftarPajakMasukanReport.repx")
                Case ReportTypes.RekapPajakReport
                    ReportFilename = ReportFileName("RekapPajakReport.repx")
                Case ReportTypes.PriceListReport
                    ReportFilename = ReportFileName("PriceListReport.repx")
                Case ReportTypes.PenjualanReportbyMataUang
                    ReportFilename = ReportFileName("PenjualanReportbyMataUang.repx")
                Case ReportTypes.LabaRugiPelanggan2Report
                    ReportFilename = ReportFileName("LabaRugiPelanggan2Report.repx")
                Case ReportTypes.SalesmanCommissionReport
                    ReportFilename = ReportFileName("SalesmanCommissionReport.repx")
                Case ReportTypes.CollectorCommissionReport
                    ReportFilename = ReportFileName("CollectorCommissionReport.repx")
                Case ReportTypes.GuestVisitReport
                    ReportFilename = ReportFileName("GuestVisitReport.repx")
                Case ReportTypes.FeedBackReport
                    ReportFilename = ReportFileName("FeedBackReport.repx")
                Case ReportTypes.LaporanKunjunganSalesman
                    ReportFilename = ReportFileName("LaporanKunjunganSalesman.repx")
                Case ReportTypes.LaporanGiroYangBelumCair
                    ReportFilename = ReportFileName("LaporanGiroYangBelumCairReport.repx")
                Case ReportTypes.LaporanGiroYangBelumCairPerPelanggan
                    ReportFilename = ReportFileName("LaporanGiroYangBelumCairByPelangganReport.repx")
                Case ReportTypes.POSRoomOverCheckOut
                    ReportFilename = ReportFileName("POSRoomOverCheckout.repx")

                Case ReportTypes.LaporanProductGroup
                    ReportFilename = ReportFileName("LaporanProductGroup.repx")

                Case ReportTypes.LaporanProductGroupWithModal
                    ReportFilename = ReportFileName("LaporanProductGroupWithModal.repx")

                Case ReportTypes.LaporanKonfirmasiPO
                    ' This report needs both the condition and the percentage. If either one is
                    ' blank or only spaces, the same warning is shown and "" is returned, so the
                    ' caller gets no layout. Only presence is checked here; the percentage text is
                    ' not parsed.
                    If ConditionComboBox.Text.Trim = "" Then
                        MessageBox.ChoosePercentageCondition()
                        Return ""
                    End If
                    If PersenMultiTypeTextBox.Text.Trim = "" Then
                        MessageBox.ChoosePercentageCondition()
                        Return ""
                    End If
                    ReportFilename = ReportFileName("SalesOrderReport2ByPercentage.repx")

                Case ReportTypes.LaporanStockSN
                    ReportFilename = ReportFileName("LaporanStockSN.repx")

                Case ReportTypes.LaporanSalesmanAttendence
                    ReportFilename = ReportFileName("LaporanSalesmanAttendence.repx")

                Case ReportTypes.LaporanProductKonversi
                    ReportFilename = ReportFileName("LaporanProductKonversi.repx")

                Case ReportTypes.LaporanPenjualanDetailGroupByProduct
                    ReportFilename = ReportFileName("LaporanPenjualanDetailGroupByProduct.repx")

                Case ReportTypes.LaporanPembelianGroupBySupplier
                    ReportFilename = ReportFileName("LaporanPembelianGroupBySupplier.repx")

                Case ReportTypes.LaporanPosisiStok
                    ReportFilename = ReportFileName("LaporanPosisiStok.repx")

                Case ReportTypes.LaporanRekapPenjualanPerHari
                    ReportFilename = ReportFileName("LaporanRekapPenjualanPerHari.repx")

                Case ReportTypes.TicketHistoryReport
                    ReportFilename = ReportFileName("TicketHistoryReport.repx")

                Case ReportTypes.LaporanHistorySO
                    ReportFilename = ReportFileName("LaporanHistorySO.repx")

                Case ReportTypes.LaporanBarangIndent
                    ReportFilename = ReportFileName("LaporanBarangIndent.repx")

                Case ReportTypes.LaporanBarangIndentYangAkanSampai
                    ' A day count is required for this indent report. Blank or whitespace-only
                    ' text returns "" after the warning. The text is not checked to be a number
                    ' here.
                    If DayMultiTypeTextBox.Text.Trim = "" Then
                        MessageBox.ShowNumberDaysWarning()
                        Return ""
                    End If
                    ReportFilename = ReportFileName("LaporanBarangIndentYangAkanSampai.repx")
                Case ReportTypes.LaporanBarangIndentYangLewatHari
                    ' This uses the same day-count rule as the report above; keep the two checks
                    ' in step.
                    If DayMultiTypeTextBox.Text.Trim = "" Then
                        MessageBox.ShowNumberDaysWarning()
                        Return ""
                    End If
                    ReportFilename = ReportFileName("LaporanBarangIndentYangLewatHari.repx")

                Case ReportTypes.LaporanTiketYangLewatHari
                    ReportFilename = ReportFileName("LaporanTiketYangLewatHari.repx")

                Case ReportTypes.LaporanServiceWorkOrderYangLewatHari
                    ReportFilename = ReportFileName("LaporanServiceWorkOrderYangLewatHari.repx")

                ' Both technician field report types use this single layout file.
                Case ReportTypes.LaporanTechnicianFieldReport, ReportTypes.LaporanTechnicianFieldReport2
                    ReportFilename = ReportFileName("LaporanTechnicianFieldReport.repx")

                Case ReportTypes.LaporanPenjualanDetailByKolomLain
                    ReportFilename = ReportFileName("LaporanPenjualanDetailByKolomLain.repx")

                Case ReportTypes.LaporanStockByKolomLain
                    ReportFilename = ReportFileName("LaporanStockByKolomLain.repx")


                Case ReportTypes.LaporanStokKombinasiByAttribute
                    ReportFilename = ReportFileName("LaporanStokKombinasiByAttribute.repx")

                Case ReportTypes.LaporanStokKombinasiByGudang
                    ReportFilename = ReportFileName("LaporanStokKombinasiByGudang.repx")

                Case ReportTypes.LaporanStockKombinasi
                    ReportFilename = ReportFileName("LaporanStockKombinasi.repx")


                Case ReportTypes.LaporanStockKombinasiPivot
                    ReportFilename = ReportFileName("LaporanStockKombinasiPivot.repx")


                Case ReportTypes.LaporanStokKombinasiByAttributePivot
                    ReportFilename = ReportFileName("LaporanStokKombinasiByAttributePivot.repx")


                Case ReportTypes.LaporanStokKombinasiByGudangPivot
                    ReportFilename = ReportFileName("LaporanStokKombinasiByGudangPivot.repx")

                Case ReportTypes.LaporanStokKombinasiByMerekPivot
                    ReportFilename = ReportFileName("LaporanStokKombinasiByMerekPivot.repx")

                Case ReportTypes.LaporanStokKombinasiByMerek
                    ReportFilename = ReportFileName("LaporanStokKombinasiByMerek.repx")


                Case ReportTypes.LaporanPOSDetailByGudang
                    ReportFilename = ReportFileName("LaporanPOSDetailByGudang.repx")

                Case ReportTypes.LaporanPOSDetailByMerek
                    ReportFilename = ReportFileName("LaporanPOSDetailByMerek.repx")

                Case ReportTypes.LaporanPOSDetailBySalesman
                    ReportFilename = ReportFileName("LaporanPOSDetailBySalesman.repx")

                Case ReportTypes.LaporanPenjualanDetailKombinasiByCustomer
                    ReportFilename = ReportFileName("LaporanPenjualanDetailKombinasiByCustomer.repx")


                Case ReportTypes.LaporanPenjualanDetailKombinasiByProduct
                    ReportFilename = ReportFileName("LaporanPenjualanDetailKombinasiByProduct.repx")

                Case ReportTypes.LaporanPenjualanDetailKombinasiBySalesman
                    ReportFilename = ReportFileName("LaporanPenjualanDetailKombinasiBySalesman.repx")


                Case ReportTypes.LaporanPenjualanDetailKombinasiByWareHouse
                    ReportFilename = ReportFileName("LaporanPenjualanDetailKombinasiByWareHouse.repx")


                Case ReportTypes.LaporanPembelianDetailKombinasiByProduct
                    ReportFilename = ReportFileName("LaporanPembelianDetailKombinasiByProduct.repx")


                Case ReportTypes.LaporanPembelianDetailKombinasiBySupplier
                    ReportFilename = ReportFileName("LaporanPembelianDetailKombinasiBySupplier.repx")


                Case ReportTypes.LaporanPembelianDetailKombinasiByWareHouse
                    ReportFilename = ReportFileName("LaporanPembelianDetailKombinasiByWareHouse.repx")

                Case ReportTypes.GiroBelumRekonsiliasiDanBelumJatuhTempo
                    ReportFilename = ReportFileName("GiroBelumRekonsiliasiDanBelumJatuhTempo.repx")

                Case ReportTypes.QueueCurrentReport
                    ReportFilename = ReportFileName("QueueCurrentReport.repx")

                Case ReportTypes.LaporanRekapStock
                    ReportFilename = ReportFileName("LaporanRekapStock.repx")

                Case ReportTypes.TicketHistoryWithDetail
                    ReportFilename = ReportFileName("TicketHistoryWithDetail.repx")

                ' The two warehouse-movement types share one layout, as do the SN pair below.
                Case ReportTypes.LaporanMutasiGudang, ReportTypes.LaporanMutasiGudang2
                    ReportFilename = ReportFileName("LaporanMutasiGudang.repx")

                Case ReportTypes.LaporanMutasiGudangSN, ReportTypes.LaporanMutasiGudangSN2
                    ReportFilename = ReportFileName("LaporanMutasiGudangSN.repx")
            End Select
        End If
        ' Every early Return "" leaves the function before this point. Reaching here yields either
        ' a layout path or, for an unmatched type with no custom name, "".
        Return ReportFilename
    End Function

    ''' <summary>
    ''' Returns the layout for a numbered sub-report. Only ReportType 316 has sub-reports here:
    ''' SubReportNo 1 or 2 gives a path, and any other number or report type gives "". Unlike
    ''' GetReportFilename, there is no custom-layout override and no existence check.
    ''' </summary>
    Private Function GetSubReportFilename(ByVal ReportNo As ReportTypes, Optional ByVal SubReportNo As Integer = 1) As String
        Dim ReportFilename As String = ""
        ' This switch reads _Report.ReportType, while GetReportFilename reads _Report.ReportNo.
        ' The two values are matched separately, so adding a report to one method does not cover
        ' the other.
        Select Case _Report.ReportType
            Case 316
                If SubReportNo = 1 Then
                    ReportFilename = ReportFileName("LaporanServiceWorkOrderConfirmation.repx")
                ElseIf SubReportNo = 2 Then
                    ReportFilename = ReportFileName("LaporanTechnicianFieldReportSubReportVer.repx")
                End If
        End Select
        Return ReportFilename
    End Function
End Class
