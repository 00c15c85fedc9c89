' Resolves which DevExpress report layout (.repx) file the filter form loads for the report it
' currently holds in _Report. GetReportFilename first tries a custom name from _FileName through
' CustomReportFileName and keeps it only if that file exists on disk. Otherwise a large Select
' Case maps the report's ReportNo to a fixed layout name, passed through the form's ReportFileName
' member. A few cases first check form controls, settings or support files and, on failure, show a
' message and return an empty string instead of a path. GetSubReportFilename does the same for
' sub-report layouts, keyed by _Report.ReportType and a sub-report index.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Partial Public Class FilterReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Returns the layout path for the report in _Report. A custom layout wins only when its
    ''' resolved file exists. Otherwise the case for _Report.ReportNo supplies a built-in file name.
    ''' Most cases assign a fixed name and nothing else. A few validate user input or support files
    ''' first and return early with an empty string after showing a message.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ReportTypes) As String
        ' Starts empty so that, with no custom name, the existence test below fails and the
        ' built-in table decides. For a report type that no case lists, this empty value is what
        ' comes back.
        Dim ReportFilename As String = ""
        ' AndAlso stops Trim from running on Nothing, and a name of only spaces counts as no
        ' custom name. Example: _FileName = "   " skips CustomReportFileName and leaves the path
        ' empty.
        If (Not _FileName Is Nothing) AndAlso (_FileName.Trim <> "") Then
            ReportFilename = CustomReportFileName(_FileName)
        End If
        ' The custom path is kept only if the file exists; a missing or mistyped custom file falls
        ' back to the built-in layout for the same report. If the custom name is set but missing
        ' and no case below matches, the unchecked custom path is returned as it stands.
        If Not My.Computer.FileSystem.FileExists(ReportFilename) Then
            ' Each file name below goes through Me.ReportFileName. Visual Basic names are
            ' case-insensitive, so the Me. qualifier is what reaches the form member rather than
            ' the local ReportFilename string.
            Select Case _Report.ReportNo
                Case ReportTypes.LaporanPerbandinganBiayaDanPenjualan
                    ' Most cases follow one pattern: the layout file is the enum member's name
                    ' plus ".repx". The exceptions are marked where they occur, so search by file
                    ' name, not by enum member, when tracking a layout on disk.
                    ReportFilename = Me.ReportFileName("LaporanPerbandinganBiayaDanPenjualan.repx")
                Case ReportTypes.LaporanPerbandinganBiaya
                    ReportFilename = Me.ReportFileName("LaporanPerbandinganBiaya.repx")
                Case ReportTypes.LaporanSelisihPerubahanStatus
                    ReportFilename = Me.ReportFileName("LaporanSelisihPerubahanStatus.repx")
                Case ReportTypes.LaporanRekapPenjualanByProduk
                    ReportFilename = Me.ReportFileName("LaporanRekapPenjualanByProduk.repx")
                Case ReportTypes.LaporanPiutangPelanggan
                    ReportFilename = Me.ReportFileName("LaporanPiutangPelanggan.repx")
                Case ReportTypes.LaporanSelisihPerubahanStatusSelesai
                    ReportFilename = Me.ReportFileName("LaporanSelisihPerubahanStatusSelesai.repx")
                Case ReportTypes.LaporanServiceWorkOrderSelesai
                    ReportFilename = Me.ReportFileName("LaporanServiceWorkOrderSelesai.repx")
                Case ReportTypes.LaporanPenjualanByWilayah
                    ReportFilename = Me.ReportFileName("LaporanPenjualanByWilayah.repx")
                Case ReportTypes.NilaiSaldoAkunReport
                    ReportFilename = Me.ReportFileName("NilaiSaldoAkunReport.repx")
                Case ReportTypes.BarangBelumSampaiDigudangReport
                    ReportFilename = Me.ReportFileName("BarangBelumSampaiDigudangReport.repx")
                Case ReportTypes.BarangBelumDiambilReport
                    ReportFilename = Me.ReportFileName("BarangBelumDiambilReport.repx")

                ' Each POS sales type below has its own layout file; none of them shares a file
                ' with another case.
                Case ReportTypes.POSSales
                    ReportFilename = Me.ReportFileName("POSSales.repx")
                Case ReportTypes.POSSalesDetailVoid
                    ReportFilename = Me.ReportFileName("POSSalesDetailVoid.repx")
                Case ReportTypes.POSSalesArea
                    ReportFilename = Me.ReportFileName("POSSalesArea.repx")
                Case ReportTypes.POSSalesRoomMinCharge
                    ReportFilename = Me.ReportFileName("POSSalesRoomMinCharge.repx")
                Case ReportTypes.POSSalesDetailTherapyst
                    ReportFilename = Me.ReportFileName("POSSalesDetailTherapyst.repx")

                ' Each lottery report type maps one-to-one to a layout with the same name.
                Case ReportTypes.LotteryWinnerReport
                    ReportFilename = Me.ReportFileName("LotteryWinnerReport.repx")
                Case ReportTypes.LotteryNotUsedReport
                    ReportFilename = Me.ReportFileName("LotteryNotUsedReport.repx")
                Case ReportTypes.LotteryUsedReport
                    ReportFilename = Me.ReportFileName("LotteryUsedReport.repx")
                Case ReportTypes.LotteryReport
                    ReportFilename = Me.ReportFileName("LotteryReport.repx")

                ' POSSalesVoid is a separate case and file from POSSalesDetailVoid above, so
                ' changing one layout leaves the other untouched.
                Case ReportTypes.POSSalesVoid
                    ReportFilename = Me.ReportFileName("POSSalesVoid.repx")
                Case ReportTypes.POSSalesReport
                    ReportFilename = Me.ReportFileName("POSSalesReport.repx")


                ' KomisiSalesmanReport is a different member and file from
                ' SalesmanCommissionReport further down; each loads its own layout.
                Case ReportTypes.KomisiSalesmanReport
                    ReportFilename = Me.ReportFileName("KomisiSalesmanReport.repx")

                Case ReportTypes.FeeMethodePaymentReport
                    ReportFilename = Me.ReportFileName("FeeMethodePaymentReport.repx")
                Case ReportTypes.PendapatanFeeMethodePaymentReport
                    ReportFilename = Me.ReportFileName("PendapatanFeeMethodePaymentReport.repx")

                Case ReportTypes.KomisiCollectorReport
                    ReportFilename = Me.ReportFileName("KomisiCollectorReport.repx")
                Case ReportTypes.QueueReport
                    ReportFilename = Me.ReportFileName("QueueReport.repx")

                ' LabaRugiReport.repx is also loaded by LabaRugiReport2 further down, so edits to
                ' this file affect both report types.
                Case ReportTypes.LabaRugiReport
                    ReportFilename = Me.ReportFileName("LabaRugiReport.repx")
                Case ReportTypes.AktivaTetapReport
                    ReportFilename = Me.ReportFileName("AktivaTetapReport.repx")

                Case ReportTypes.VoucherDiambilReport
                    ReportFilename = Me.ReportFileName("VoucherDiambilReport.repx")
                Case ReportTypes.DetailPenyesuaianReport
                    ReportFilename = Me.ReportFileName("DetailPenyesuaianReport.repx")
                Case ReportTypes.PenyesuaianBarangReport
                    ReportFilename = Me.ReportFileName("PenyesuaianBarangReport.repx")

                ' Sets of cases that share one file follow from here on. Editing a shared layout
                ' changes every report type mapped to it.
                Case ReportTypes.AkunHistoriReport
                    ReportFilename = Me.ReportFileName("AkunHistoriReport.repx")
                Case ReportTypes.StokDiGudangReport
                    ' StokDiGudangReport and SaldoPerGudangReport both load
                    ' BarangPerGudangReport.repx, whose name does not follow either enum member.
                    ReportFilename = Me.ReportFileName("BarangPerGudangReport.repx")
                Case ReportTypes.SaldoPerGudangReport
                    ReportFilename = Me.ReportFileName("BarangPerGudangReport.repx")
                Case ReportTypes.PiutangReport
                    ReportFilename = Me.ReportFileName("PiutangReport.repx")
                Case ReportTypes.HutangReport
                    ReportFilename = Me.ReportFileName("HutangReport.repx")
                Case ReportTypes.VoucherSisaReport
                    ReportFilename = Me.ReportFileName("VoucherSisaReport.repx")
                Case ReportTypes.SerialNumberReport
                    ' SerialNumberReport loads ProdukSerialNumberReport.repx; the file name
                    ' carries a prefix the enum member lacks.
                    ReportFilename = Me.ReportFileName("ProdukSerialNumberReport.repx")
                ' One layout serves three types here. TandaTerimaGudangReport, a few cases below,
                ' also reuses PenjualanReport.repx, so four report types depend on this file.
                Case ReportTypes.DPPelangganReport, ReportTypes.POSSalesByDateReport, ReportTypes.PenjualanReport
                    ReportFilename = Me.ReportFileName("PenjualanReport.repx")
                ' Three types share PenjualanDetailReport.repx, mirroring the grouping of the case
                ' above with its detail layout.
                Case ReportTypes.DPPelangganDetailReport, ReportTypes.POSSalesByProductReport, ReportTypes.PenjualanDetailReport
                    ReportFilename = Me.ReportFileName("PenjualanDetailReport.repx")
                Case ReportTypes.TandaTerimaGudangReport
                    ReportFilename = Me.ReportFileName("PenjualanReport.repx")
                Case ReportTypes.DPCustomerReport
                    ReportFilename = Me.ReportFileName("DPCustomerReport.repx")
                Case ReportTypes.DPPemasokReport
                    ReportFilename = Me.ReportFileName("DPPemasokReport.repx")
                ' Three types share PembelianReport.repx. The next case pairs two types with
                ' DetailPembelianReport.repx, whose word order differs from the
                ' PembelianDetailReport member.
                Case ReportTypes.PembayaranCustomerSupplierReport, ReportTypes.PembelianReport, ReportTypes.TandaTerimaPembelianReport
                    ReportFilename = Me.ReportFileName("PembelianReport.repx")
                Case ReportTypes.PembayaranCustomerSupplierDetailReport, ReportTypes.PembelianDetailReport
                    ReportFilename = Me.ReportFileName("DetailPembelianReport.repx")
                Case ReportTypes.ReturPembelianReport
                    ReportFilename = Me.ReportFileName("ReturPembelianReport.repx")
                Case ReportTypes.ReturPenjualanReport
                    ReportFilename = Me.ReportFileName("ReturPenjualanReport.repx")
                ' The plain and the "2" members load the same detail layout. The next case does
                ' the same for the Penjualan returns.
                Case ReportTypes.ReturPembelianDetailReport, ReportTypes.ReturPembelianDetailReport2
                    ReportFilename = Me.ReportFileName("DetailReturPembelianReport.repx")
                Case ReportTypes.ReturPenjualanDetailReport, ReportTypes.ReturPenjualanDetailReport2
                    ReportFilename = Me.ReportFileName("DetailReturPenjualanReport.repx")
                Case ReportTypes.PembayaranLainReport
                    ReportFilename = Me.ReportFileName("PembayaranLainReport.repx")
                Case ReportTypes.PembayaranPelangganReport
                    ReportFilename = Me.ReportFileName("PembayaranPelangganReport.repx")
                Case ReportTypes.PembayaranPemasokReport
                    ReportFilename = Me.ReportFileName("PembayaranPemasokReport.repx")
                Case ReportTypes.ProdukReport
                    ReportFilename = Me.ReportFileName("ProdukReport.repx")
                Case ReportTypes.ProdukByCategoryReport
                    ReportFilename = Me.ReportFileName("ProdukByCategoryReport.repx")
                Case ReportTypes.DetailPembayaranLainReport
                    ReportFilename = Me.ReportFileName("DetailPembayaranLainReport.repx")
                Case ReportTypes.DetailPembayaranPelangganReport
                    ReportFilename = Me.ReportFileName("DetailPembayaranPelangganReport.repx")
                Case ReportTypes.DetailPembayaranPemasokReport
                    ReportFilename = Me.ReportFileName("DetailPembayaranPemasokReport.repx")
                ' From here the pattern is one member to one file of the same name, through the DO
                ' and RI pairs.
                Case ReportTypes.PendapatanLainReport
                    ReportFilename = Me.ReportFileName("PendapatanLainReport.repx")
                Case ReportTypes.DetailPendapatanLainReport
                    ReportFilename = Me.ReportFileName("DetailPendapatanLainReport.repx")
                Case ReportTypes.DOReport
                    ReportFilename = Me.ReportFileName("DOReport.repx")
                Case ReportTypes.DetailDOReport
                    ReportFilename = Me.ReportFileName("DetailDOReport.repx")
                Case ReportTypes.RIReport
                    ReportFilename = Me.ReportFileName("RIReport.repx")
                Case ReportTypes.DetailRIReport
                    ReportFilename = Me.ReportFileName("DetailRIReport.repx")
                Case ReportTypes.SerialNumberPerGudangReport
                    ReportFilename = Me.ReportFileName("SerialNumberPerGudangReport.repx")
                Case ReportTypes.HistoriSerialNumberReport
                    ReportFilename = Me.ReportFileName("HistoriSerialNumberReport.repx")
                ' The layout follows the SQL.COGSMethode setting at call time. EnumCOGSMethod.AVG
                ' selects HistoryStokAVG.repx, and any other value selects HistoryStokFIFO.repx.
                ' Changing the setting between two runs changes which file loads for the same
                ' report type.
                Case ReportTypes.HistoryStokFIFOAVG
                    If SQL.COGSMethode = EnumCOGSMethod.AVG Then
                        ReportFilename = Me.ReportFileName("HistoryStokAVG.repx")
                    Else
                        ReportFilename = Me.ReportFileName("HistoryStokFIFO.repx")
                    End If
                Case ReportTypes.DetailJurnalUmumReport
                    ReportFilename = Me.ReportFileName("DetailJurnalUmumReport.repx")
                Case ReportTypes.NeracaSaldoReport
                    ReportFilename = Me.ReportFileName("NeracaSaldoReport.repx")
                Case ReportTypes.BukuBankReport
                    ReportFilename = Me.ReportFileName("BukuBankReport.repx")
                ' Both reconciliation members share one layout, as do the two BarangPalingLaku
                ' members in the next case.
                Case ReportTypes.RekonsiliasiBankReport, ReportTypes.EditRekonsiliasiBankReport
                    ReportFilename = Me.ReportFileName("RekonsiliasiBankReport.repx")
                Case ReportTypes.BarangPalingLakuReport, ReportTypes.BarangPalingLakuByWarehouseReport
                    ReportFilename = Me.ReportFileName("BarangPalingLakuReport.repx")
                Case ReportTypes.VoucherTerpakaiReport
                    ReportFilename = Me.ReportFileName("VoucherTerpakaiReport.repx")
                Case ReportTypes.VoucherBelumTerpakaiReport
                    ReportFilename = Me.ReportFileName("VoucherBelumTerpakaiReport.repx")
                Case ReportTypes.VoucherTerjualReport
                    ReportFilename = Me.ReportFileName("VoucherTerjualReport.repx")
                ' The Grafik chart layouts map one-to-one. GrafikPointHistoryReport is the
                ' exception: it loads LaporanHistoryPointReport.repx.
                Case ReportTypes.GrafikPenjualanReport
                    ReportFilename = Me.ReportFileName("GrafikPenjualanReport.repx")
                Case ReportTypes.GrafikPointHistoryReport
                    ReportFilename = Me.ReportFileName("LaporanHistoryPointReport.repx")
                Case ReportTypes.GrafikPenjualanBulananReport
                    ReportFilename = Me.ReportFileName("GrafikPenjualanBulananReport.repx")
                Case ReportTypes.GrafikPenjualanTahunanReport
                    ReportFilename = Me.ReportFileName("GrafikPenjualanTahunanReport.repx")
                ' Most LabaRugi cases from here pair an X member with a ByX member on one layout.
                ' The file names use Gudang, Produk and Wilayah where the members use Warehouse,
                ' Product and Area.
                Case ReportTypes.LabaRugiFakturReport, ReportTypes.LabaRugiByFakturReport
                    ReportFilename = Me.ReportFileName("LabaRugiFakturReport.repx")
                Case ReportTypes.LabaRugiWarehouseReport, ReportTypes.LabaRugiByWarehouseReport
                    ReportFilename = Me.ReportFileName("LabaRugiGudangReport.repx")
                ' LabaRugiReport2 reuses LabaRugiReport.repx, the file already loaded for
                ' LabaRugiReport.
                Case ReportTypes.LabaRugiReport2
                    ReportFilename = Me.ReportFileName("LabaRugiReport.repx")
                Case ReportTypes.LabaRugiBranchReport
                    ReportFilename = Me.ReportFileName("LabaRugiBranchReport.repx")
                Case ReportTypes.LabaRugiCustomerReport, ReportTypes.LabaRugiByCustomerReport
                    ReportFilename = Me.ReportFileName("LabaRugiCustomerReport.repx")
                Case ReportTypes.LabaRugiProductReport, ReportTypes.LabaRugiByProductReport
                    ReportFilename = Me.ReportFileName("LabaRugiProdukReport.repx")
                Case ReportTypes.LabaRugiSalesmanReport, ReportTypes.LabaRugiBySalesmanReport
                    ReportFilename = Me.ReportFileName("LabaRugiSalesmanReport.repx")
                Case ReportTypes.LabaRugiAreaReport, ReportTypes.LabaRugiByAreaReport
                    ReportFilename = Me.ReportFileName("LabaRugiWilayahReport.repx")
                Case ReportTypes.LabaRugiBrandReport, ReportTypes.LabaRugiByBrandReport
                    ReportFilename = Me.ReportFileName("LabaRugiBrandReport.repx")
                Case ReportTypes.LabaRugiCategoryReport, ReportTypes.LabaRugiByCategoryReport
                    ReportFilename = Me.ReportFileName("LabaRugiCategoryReport.repx")
                Case ReportTypes.LabaRugiCustomerTypeReport, ReportTypes.LabaRugiByCustomerTypeReport
                    ReportFilename = Me.ReportFileName("LabaRugiCustomerTypeReport.repx")
                Case ReportTypes.LabaRugiSalesTeamReport, ReportTypes.LabaRugiBySalesTeamReport
                    ReportFilename = Me.ReportFileName("LabaRugiSalesTeamReport.repx")
                Case ReportTypes.LabaRugiSNProdukReport
                    ReportFilename = Me.ReportFileName("LabaRugiSNProdukReport.repx")
                ' Parentheses around a case value only group the expression; Case (X) matches
                ' exactly as Case X does.
                Case (ReportTypes.PenjualanBySalesTeamReport)
                    ReportFilename = Me.ReportFileName("PenjualanBySalesTeamReport.repx")

                Case (ReportTypes.BarangPalingLakuByCategoryReport)
                    ReportFilename = Me.ReportFileName("BarangPalingLakuByCategoryReport.repx")

                ' This member loads DetailReturBeliBelumSelesaiReport.repx, whose name differs
                ' from the enum member.
                Case (ReportTypes.DetailPembelianReport_BelumSelesai)
                    ReportFilename = Me.ReportFileName("DetailReturBeliBelumSelesaiReport.repx")

                ' This is the by-category counterpart of BarangPerGudangReport.repx, the file
                ' shared by StokDiGudangReport and SaldoPerGudangReport.
                Case (ReportTypes.StokDiGudangByCategoryReport)
                    ReportFilename = Me.ReportFileName("BarangPerGudangByCategoryReport.repx")

                ' The serial-number detail types each have their own file named after the member.
                Case ReportTypes.SalesDetailSN
                    ReportFilename = Me.ReportFileName("SalesDetailSN.repx")
                Case ReportTypes.PurchaseDetailSN
                    ReportFilename = Me.ReportFileName("PurchaseDetailSN.repx")
                Case ReportTypes.SalesReturnDetailSN
                    ReportFilename = Me.ReportFileName("SalesReturnDetailSN.repx")
                Case ReportTypes.PurchaseReturnDetailSN
                    ReportFilename = Me.ReportFileName("PurchaseReturnDetailSN.repx")
                Case ReportTypes.DODetailSN
                    ReportFilename = Me.ReportFileName("DODetailSN.repx")
                Case ReportTypes.AdjustmentDetailSN
                    ReportFilename = Me.ReportFileName("AdjustmentDetailSN.repx")
                Case ReportTypes.ReceiveDetailSN
                    ReportFilename = Me.ReportFileName("ReceiveDetailSN.repx")
                ' The AVG and FIFO variants here are separate enum members chosen before this
                ' call. Unlike HistoryStokFIFOAVG, these cases do not consult SQL.COGSMethode.
                Case (ReportTypes.LabaRugiFakturLunasAVG)
                    ReportFilename = Me.ReportFileName("LabaRugiFakturLunasAVG.repx")

                Case (ReportTypes.LabaRugiFakturLunasFIFO)
                    ReportFilename = Me.ReportFileName("LabaRugiFakturLunasFIFO.repx")
                Case ReportTypes.LabaRugiFakturLunasAVGTanpaRetur
                    ReportFilename = Me.ReportFileName("LabaRugiFakturLunasAVGTanpaRetur.repx")
                Case ReportTypes.LabaRugiFakturLunasFIFOTanpaRetur
                    ReportFilename = Me.ReportFileName("LabaRugiFakturLunasFIFOTanpaRetur.repx")
                ' The two warehouse transfer directions use separate layouts.
                Case ReportTypes.WarehouseTransferFromReport
                    ReportFilename = Me.ReportFileName("WarehouseTransferFromReport.repx")
                Case ReportTypes.WarehouseTransferToReport
                    ReportFilename = Me.ReportFileName("WarehouseTransferToReport.repx")
                ' These two members load ItemTransferSN... files, whose names do not follow the
                ' enum members.
                Case (ReportTypes.LaporanBelumSerialNumberBelumSampaiTC)
                    ReportFilename = Me.ReportFileName("ItemTransferSNBelumSampaiKeGudangReport.repx")

                Case (ReportTypes.LaporanBelumSerialNumberTerimaTC)
                    ReportFilename = Me.ReportFileName("ItemTransferSNTelahDiterimaGudangReport.repx")
                Case ReportTypes.BarangTelahDiterimaGudangReport
                    ReportFilename = Me.ReportFileName("BarangTelahDiterimaGudangReport.repx")
                Case ReportTypes.WarehouseTransferSNReport
                    ReportFilename = Me.ReportFileName("WarehouseTransferSNReport.repx")

                ' Both brand stock members load English-named files, StockByBrandReport.repx and
                ' WarehouseItemByBrandReport.repx, not the Stok names of the members.
                Case ReportTypes.StokByBrandReport
                    ReportFilename = Me.ReportFileName("StockByBrandReport.repx")
                Case ReportTypes.StokBarangPerGudangByBrandReport
                    ReportFilename = Me.ReportFileName("WarehouseItemByBrandReport.repx")
                Case ReportTypes.LaporanHutangByTipe
                    ReportFilename = Me.ReportFileName("LaporanHutangByTipe.repx")
                Case ReportTypes.LaporanPiutangByTipe
                    ReportFilename = Me.ReportFileName("LaporanPiutangByTipe.repx")
                Case ReportTypes.BirthDayReport
                    ReportFilename = Me.ReportFileName("BirthDayReport.repx")
                Case ReportTypes.MemberBaruReport
                    ReportFilename = Me.ReportFileName("MemberBaruReport.repx")
                Case ReportTypes.AnggotaMemberReport
                    ReportFilename = Me.ReportFileName("AnggotaMemberReport.repx")
                Case ReportTypes.PaketMemberBerjalanReport
                    ReportFilename = Me.ReportFileName("PaketMemberBerjalanReport.repx")
                ' The work order and material release groups map one-to-one, each member to the
                ' file of the same name.
                Case (ReportTypes.WorkOrderDetailReport)
                    ReportFilename = Me.ReportFileName("WorkOrderDetailReport.repx")
                Case ReportTypes.WorkOrderReport
                    ReportFilename = Me.ReportFileName("WorkOrderReport.repx")
                Case (ReportTypes.WorkOrderDetailbyProductReport)
                    ReportFilename = Me.ReportFileName("WorkOrderDetailbyProductReport.repx")
                Case (ReportTypes.WorkOrderDetailbyWarehouseReport)
                    ReportFilename = Me.ReportFileName("WorkOrderDetailbyWarehouseReport.repx")
                Case (ReportTypes.WorkOrderbyStatusReport)
                    ReportFilename = Me.ReportFileName("WorkOrderbyStatusReport.repx")
                Case (ReportTypes.WorkOrderbyDepartmentReport)
                    ReportFilename = Me.ReportFileName("WorkOrderbyDepartmentReport.repx")
                Case ReportTypes.MaterialReleaseDetailReport
                    ReportFilename = Me.ReportFileName("MaterialReleaseDetailReport.repx")
                Case ReportTypes.MaterialReleaseDetailSNReport
                    ReportFilename = Me.ReportFileName("MaterialReleaseDetailSNReport.repx")
                Case (ReportTypes.MaterialReleaseReport)
                    ReportFilename = Me.ReportFileName("MaterialReleaseReport.repx")
                Case (ReportTypes.MaterialReleasebyWorkOrderReport)
                    ReportFilename = Me.ReportFileName("MaterialReleasebyWorkOrderReport.repx")
                Case (ReportTypes.MaterialReleaseDetailbyProductReport)
                    ReportFilename = Me.ReportFileName("MaterialReleaseDetailbyProductReport.repx")

                Case ReportTypes.POSSalesProduct
                    ReportFilename = Me.ReportFileName("POSSalesProduct.repx")

                ' The bill of material layouts are separate files, including the WithModal variant
                ' of the detail layout.
                Case ReportTypes.BillofMaterialReport
                    ReportFilename = Me.ReportFileName("BillofMaterialReport.repx")
                Case ReportTypes.BillofMaterialbyProductReport
                    ReportFilename = Me.ReportFileName("BillofMaterialbyProductReport.repx")
                Case ReportTypes.BillofMaterialDetailReport
                    ReportFilename = Me.ReportFileName("BillofMaterialDetailReport.repx")

                Case ReportTypes.BillofMaterialDetailWithModalReport
                    ReportFilename = Me.ReportFileName("BillofMaterialDetailWithModalReport.repx")

                ' The production result and WIP layouts map one-to-one by name.
                Case ReportTypes.MaterialResultReport
                    ReportFilename = Me.ReportFileName("MaterialResultReport.repx")
                Case (ReportTypes.ProductResultDetailSNReport)
                    ReportFilename = Me.ReportFileName("ProductResultDetailSNReport.repx")
                Case (ReportTypes.ProductResultbyWorkOrderReport)
                    ReportFilename = Me.ReportFileName("ProductResultbyWorkOrderReport.repx")
                Case (ReportTypes.ProductResultDetailbyProductReport)
                    ReportFilename = Me.ReportFileName("ProductResultDetailbyProductReport.repx")

                Case ReportTypes.ProductResultDetailReport
                    ReportFilename = Me.ReportFileName("ProductResultDetailReport.repx")
                Case ReportTypes.WIPbyWorkOrderReport
                    ReportFilename = Me.ReportFileName("WIPbyWorkOrderReport.repx")
                Case ReportTypes.WIPbyWorkOrderDetailReport
                    ReportFilename = Me.ReportFileName("WIPbyWorkOrderDetailReport.repx")
                Case (ReportTypes.WIPInventorybyWorkOrderReport)
                    ReportFilename = Me.ReportFileName("WIPInventorybyWorkOrderReport.repx")
                Case (ReportTypes.WIPInventoryReport)
                    ReportFilename = Me.ReportFileName("WIPInventoryReport.repx")
                ' This is the only case that builds paths directly from MySettings.ReportFolder
                ' rather than through ReportFileName. The two sub-report files are checked in
                ' turn; the first one missing shows a critical message and returns an empty
                ' string, so no main layout is chosen. The variable is reused for each check and
                ' then overwritten with the main layout.
                Case ReportTypes.HPPManufactureReport
                    ReportFilename = MySettings.ReportFolder & "\COGMSubReport.repx"
                    If Not My.Computer.FileSystem.FileExists(ReportFilename) Then
                        MsgBox("Laporan pendukung tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
                        Return ""
                    End If

                    ' This second check is reached only when COGMSubReport.repx exists, and it is
                    ' handled the same way.
                    ReportFilename = MySettings.ReportFolder & "\COGMExpenseSubReport.repx"
                    If Not My.Computer.FileSystem.FileExists(ReportFilename) Then
                        MsgBox("Laporan pendukung tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
                        Return ""
                    End If
                    ' WIPincludewocost picks the main layout: True gives
                    ' CostofGoodsManufacturewithoutcost.repx, and any other value gives
                    ' CostofGoodsManufacture.repx. Unlike the two sub-reports, the main file is
                    ' not checked for existence here.
                    If WIPincludewocost = True Then
                        ReportFilename = Me.ReportFileName("CostofGoodsManufacturewithoutcost.repx")
                    Else
                        ReportFilename = Me.ReportFileName("CostofGoodsManufacture.repx")
                    End If
                Case ReportTypes.MaterialResourceScheduleReport
                    ReportFilename = Me.ReportFileName("MaterialResourceScheduleReport.repx")
                Case ReportTypes.ProductionRequestScheduleReport
                    ReportFilename = Me.ReportFileName("ProductionRequestScheduleReport.repx")
                Case ReportTypes.StandardAndActualCostReport
                    ReportFilename = Me.ReportFileName("StandardAndActualCostReport.repx")
                ' The member is spelled LaporanStandardAndActuallCostWithModalReport, but the file
                ' is StandardAndActualCostWithModalReport.repx. The file name drops both the
                ' prefix and the double l.
                Case ReportTypes.LaporanStandardAndActuallCostWithModalReport
                    ReportFilename = Me.ReportFileName("StandardAndActualCostWithModalReport.repx")
                Case ReportTypes.ReleaseAndResultbyWorkOrderReport
                    ReportFilename = Me.ReportFileName("ReleaseAndResultbyWorkOrderReport.repx")
                Case ReportTypes.ProductAndMaterialStatusReport
                    ReportFilename = Me.ReportFileName("ProductAndMaterialStatusReport.repx")
                Case ReportTypes.ProductionDepartmentListReport
                    ReportFilename = Me.ReportFileName("ProductionDepartmentListReport.repx")
                Case ReportTypes.ConvertionCostListReport
                    ReportFilename = Me.ReportFileName("ConvertionCostListReport.repx")
                Case ReportTypes.VariantProductionbyWOReport
                    ReportFilename = Me.ReportFileName("VariantProductionbyWOReport.repx")
                Case ReportTypes.VarianceofProductionReport
                    ReportFilename = Me.ReportFileName("VarianceofProductionReport.repx")
                ' File names diverge from members here: HPPbyWODetReport loads
                ' HargaPokokbyWODetReport.repx, PenyusutanbyWODetailReport loads
                ' PenyusutanbyWODetail.repx, and the two cost reports load HargaPokokbyProduction
                ' files.
                Case ReportTypes.HPPbyWODetReport
                    ReportFilename = Me.ReportFileName("HargaPokokbyWODetReport.repx")
                Case ReportTypes.PenyusutanbyWODetailReport
                    ReportFilename = Me.ReportFileName("PenyusutanbyWODetail.repx")
                Case ReportTypes.ProductionCostReport
                    ReportFilename = Me.ReportFileName("HargaPokokbyProduction.repx")
                Case ReportTypes.ResultCostReport
                    ReportFilename = Me.ReportFileName("HargaPokokbyProductionResult.repx")
                ' The trip layouts come in numbered pairs by shipment and by shipping, each with a
                ' separate SN variant.
                Case ReportTypes.TripReportbyShipment
                    ReportFilename = Me.ReportFileName("TripReportbyShipment.repx")
                Case ReportTypes.TripbyShipping1Report
                    ReportFilename = Me.ReportFileName("TripbyShipping1Report.repx")
                Case ReportTypes.TripbyShippingSN1Report
                    ReportFilename = Me.ReportFileName("TripbyShippingSN1Report.repx")
                Case ReportTypes.TripbyShipment2Report
                    ReportFilename = Me.ReportFileName("TripbyShipment2Report.repx")
                Case ReportTypes.TripbyShipping2Report
                    ReportFilename = Me.ReportFileName("TripbyShipping2Report.repx")
                Case ReportTypes.TripbyShippingSN2Report
                    ReportFilename = Me.ReportFileName("TripbyShippingSN2Report.repx")

                ' The remaining document-status, tax and commission layouts map one-to-one by
                ' name.
                Case ReportTypes.AnalisaUmurPiutangReport
                    ReportFilename = Me.ReportFileName("AnalisaUmurPiutangReport.repx")
                Case ReportTypes.AnalisaUmurPiutangbySalesReport
                    ReportFilename = Me.ReportFileName("AnalisaUmurPiutangbySalesReport.repx")
                Case ReportTypes.PurchaseRequisitionBelumDiprosesReport
                    ReportFilename = Me.ReportFileName("PurchaseRequisitionBelumDiprosesReport.repx")
                Case ReportTypes.SalesQuotationBelumDiprosesReport
                    ReportFilename = Me.ReportFileName("SalesQuotationBelumDiprosesReport.repx")
                Case ReportTypes.PurchaseRequisitionDiprosesReport
                    ReportFilename = Me.ReportFileName("PurchaseRequisitionDiprosesReport.repx")
                Case ReportTypes.SalesQuotationDiprosesReport
                    ReportFilename = Me.ReportFileName("SalesQuotationDiprosesReport.repx")
                Case ReportTypes.PurchaseOrderBelumDiprosesReport
                    ReportFilename = Me.ReportFileName("PurchaseOrderBelumDiprosesReport.repx")
                Case ReportTypes.PurchaseOrderDiprosesReport
                    ReportFilename = Me.ReportFileName("PurchaseOrderDiprosesReport.repx")
                Case ReportTypes.SalesOrderBelumDiprosesReport
                    ReportFilename = Me.ReportFileName("SalesOrderBelumDiprosesReport.repx")
                Case ReportTypes.SalesOrderDiprosesReport
                    ReportFilename = Me.ReportFileName("SalesOrderDiprosesReport.repx")
                Case ReportTypes.DaftarPajakKeluaranReport
                    ReportFilename = Me.ReportFileName("DaftarPajakKeluaranReport.repx")
                Case ReportTypes.DaftarPajakMasukanReport
                    ReportFilename = Me.ReportFileName("DaftarPajakMasukanReport.repx")
                Case ReportTypes.RekapPajakReport
                    ReportFilename = Me.ReportFileName("RekapPajakReport.repx")
                Case ReportTypes.PriceListReport
                    ReportFilename = Me.ReportFileName("PriceListReport.repx")
                Case ReportTypes.PenjualanReportbyMataUang
                    ReportFilename = Me.ReportFileName("PenjualanReportbyMataUang.repx")
                Case ReportTypes.LabaRugiPelanggan2Report
                    ReportFilename = Me.ReportFileName("LabaRugiPelanggan2Report.repx")
                Case ReportTypes.SalesmanCommissionReport
                    ReportFilename = Me.ReportFileName("SalesmanCommissionReport.repx")
                Case ReportTypes.CollectorCommissionReport
                    ReportFilename = Me.ReportFileName("CollectorCommissionReport.repx")
                Case ReportTypes.GuestVisitReport
                    ReportFilename = Me.ReportFileName("GuestVisitReport.repx")
                Case ReportTypes.FeedBackReport
                    ReportFilename = Me.ReportFileName("FeedBackReport.repx")
                ' The two Giro cases load files with a Report suffix and, for the per-customer
                ' member, ByPelanggan instead of PerPelanggan.
                Case ReportTypes.LaporanKunjunganSalesman
                    ReportFilename = Me.ReportFileName("LaporanKunjunganSalesman.repx")
                Case ReportTypes.LaporanGiroYangBelumCair
                    ReportFilename = Me.ReportFileName("LaporanGiroYangBelumCairReport.repx")
                Case ReportTypes.LaporanGiroYangBelumCairPerPelanggan
                    ReportFilename = Me.ReportFileName("LaporanGiroYangBelumCairByPelangganReport.repx")
                ' The file is spelled POSRoomOverCheckout.repx with a lowercase o. This matters
                ' only where file names are case-sensitive, since Windows paths ignore case.
                Case ReportTypes.POSRoomOverCheckOut
                    ReportFilename = Me.ReportFileName("POSRoomOverCheckout.repx")

                Case ReportTypes.LaporanProductGroup
                    ReportFilename = Me.ReportFileName("LaporanProductGroup.repx")

                Case ReportTypes.LaporanProductGroupWithModal
                    ReportFilename = Me.ReportFileName("LaporanProductGroupWithModal.repx")

                ' Both the condition combo text and the percentage text must be non-blank. Either
                ' one blank or all spaces shows the same MessageBox.ChoosePercentageCondition
                ' prompt and returns an empty string. Only blankness is tested, not whether the
                ' percentage is a number.
                Case ReportTypes.LaporanKonfirmasiPO
                    If ConditionComboBox.Text.Trim = "" Then
                        MessageBox.ChoosePercentageCondition()
                        Return ""
                    End If
                    If PersenMultiTypeTextBox.Text.Trim = "" Then
                        MessageBox.ChoosePercentageCondition()
                        Return ""
                    End If
                    ' Assigned only after both inputs pass. The file,
                    ' SalesOrderReport2ByPercentage.repx, does not follow the enum member's name.
                    ReportFilename = Me.ReportFileName("SalesOrderReport2ByPercentage.repx")

                Case ReportTypes.LaporanStockSN
                    ReportFilename = Me.ReportFileName("LaporanStockSN.repx")

                Case ReportTypes.LaporanSalesmanAttendence
                    ReportFilename = Me.ReportFileName("LaporanSalesmanAttendence.repx")

                Case ReportTypes.LaporanProductKonversi
                    ReportFilename = Me.ReportFileName("LaporanProductKonversi.repx")

                Case ReportTypes.LaporanPenjualanDetailGroupByProduct
                    ReportFilename = Me.ReportFileName("LaporanPenjualanDetailGroupByProduct.repx")

                Case ReportTypes.LaporanPembelianGroupBySupplier
                    ReportFilename = Me.ReportFileName("LaporanPembelianGroupBySupplier.repx")

                Case ReportTypes.LaporanPosisiStok
                    ReportFilename = Me.ReportFileName("LaporanPosisiStok.repx")

                Case ReportTypes.LaporanRekapPenjualanPerHari
                    ReportFilename = Me.ReportFileName("LaporanRekapPenjualanPerHari.repx")

                Case ReportTypes.TicketHistoryReport
                    ReportFilename = Me.ReportFileName("TicketHistoryReport.repx")

                Case ReportTypes.LaporanHistorySO
                    ReportFilename = Me.ReportFileName("LaporanHistorySO.repx")

                Case ReportTypes.LaporanBarangIndent
                    ReportFilename = Me.ReportFileName("LaporanBarangIndent.repx")

                ' Both this case and the next require non-blank text in DayMultiTypeTextBox. An
                ' empty or all-space field shows MessageBox.ShowNumberDaysWarning and returns an
                ' empty string before any layout is assigned.
                Case ReportTypes.LaporanBarangIndentYangAkanSampai
                    If DayMultiTypeTextBox.Text.Trim = "" Then
                        MessageBox.ShowNumberDaysWarning()
                        Return ""
                    End If
                    ReportFilename = Me.ReportFileName("LaporanBarangIndentYangAkanSampai.repx")
                Case ReportTypes.LaporanBarangIndentYangLewatHari
                    If DayMultiTypeTextBox.Text.Trim = "" Then
                        MessageBox.ShowNumberDaysWarning()
                        Return ""
                    End If
                    ReportFilename = Me.ReportFileName("LaporanBarangIndentYangLewatHari.repx")

                Case ReportTypes.LaporanTiketYangLewatHari
                    ReportFilename = Me.ReportFileName("LaporanTiketYangLewatHari.repx")

                Case ReportTypes.LaporanServiceWorkOrderYangLewatHari
                    ReportFilename = Me.ReportFileName("LaporanServiceWorkOrderYangLewatHari.repx")

                ' The plain and "2" members share one technician layout.
                Case ReportTypes.LaporanTechnicianFieldReport, ReportTypes.LaporanTechnicianFieldReport2
                    ReportFilename = Me.ReportFileName("LaporanTechnicianFieldReport.repx")

                Case ReportTypes.LaporanPenjualanDetailByKolomLain
                    ReportFilename = Me.ReportFileName("LaporanPenjualanDetailByKolomLain.repx")

                Case ReportTypes.LaporanStockByKolomLain
                    ReportFilename = Me.ReportFileName("LaporanStockByKolomLain.repx")


                ' Each Kombinasi stock grouping has a normal file and a separate Pivot file. A
                ' change to one design must be repeated in the other.
                Case ReportTypes.LaporanStokKombinasiByAttribute
                    ReportFilename = Me.ReportFileName("LaporanStokKombinasiByAttribute.repx")

                Case ReportTypes.LaporanStokKombinasiByGudang
                    ReportFilename = Me.ReportFileName("LaporanStokKombinasiByGudang.repx")

                Case ReportTypes.LaporanStockKombinasi
                    ReportFilename = Me.ReportFileName("LaporanStockKombinasi.repx")


                Case ReportTypes.LaporanStockKombinasiPivot
                    ReportFilename = Me.ReportFileName("LaporanStockKombinasiPivot.repx")


                Case ReportTypes.LaporanStokKombinasiByAttributePivot
                    ReportFilename = Me.ReportFileName("LaporanStokKombinasiByAttributePivot.repx")


                Case ReportTypes.LaporanStokKombinasiByGudangPivot
                    ReportFilename = Me.ReportFileName("LaporanStokKombinasiByGudangPivot.repx")

                Case ReportTypes.LaporanStokKombinasiByMerekPivot
                    ReportFilename = Me.ReportFileName("LaporanStokKombinasiByMerekPivot.repx")

                Case ReportTypes.LaporanStokKombinasiByMerek
                    ReportFilename = Me.ReportFileName("LaporanStokKombinasiByMerek.repx")


                ' The POS detail groupings by warehouse, brand and salesman each load their own
                ' file.
                Case ReportTypes.LaporanPOSDetailByGudang
                    ReportFilename = Me.ReportFileName("LaporanPOSDetailByGudang.repx")

                Case ReportTypes.LaporanPOSDetailByMerek
                    ReportFilename = Me.ReportFileName("LaporanPOSDetailByMerek.repx")

                Case ReportTypes.LaporanPOSDetailBySalesman
                    ReportFilename = Me.ReportFileName("LaporanPOSDetailBySalesman.repx")

                ' The Kombinasi sales and purchase detail layouts are one file per grouping, named
                ' after the member.
                Case ReportTypes.LaporanPenjualanDetailKombinasiByCustomer
                    ReportFilename = Me.ReportFileName("LaporanPenjualanDetailKombinasiByCustomer.repx")


                Case ReportTypes.LaporanPenjualanDetailKombinasiByProduct
                    ReportFilename = Me.ReportFileName("LaporanPenjualanDetailKombinasiByProduct.repx")

                Case ReportTypes.LaporanPenjualanDetailKombinasiBySalesman
                    ReportFilename = Me.ReportFileName("LaporanPenjualanDetailKombinasiBySalesman.repx")


                Case ReportTypes.LaporanPenjualanDetailKombinasiByWareHouse
                    ReportFilename = Me.ReportFileName("LaporanPenjualanDetailKombinasiByWareHouse.repx")


                Case ReportTypes.LaporanPembelianDetailKombinasiByProduct
                    ReportFilename = Me.ReportFileName("LaporanPembelianDetailKombinasiByProduct.repx")


                Case ReportTypes.LaporanPembelianDetailKombinasiBySupplier
                    ReportFilename = Me.ReportFileName("LaporanPembelianDetailKombinasiBySupplier.repx")


                Case ReportTypes.LaporanPembelianDetailKombinasiByWareHouse
                    ReportFilename = Me.ReportFileName("LaporanPembelianDetailKombinasiByWareHouse.repx")

                Case ReportTypes.GiroBelumRekonsiliasiDanBelumJatuhTempo
                    ReportFilename = Me.ReportFileName("GiroBelumRekonsiliasiDanBelumJatuhTempo.repx")

                Case ReportTypes.QueueCurrentReport
                    ReportFilename = Me.ReportFileName("QueueCurrentReport.repx")

                Case ReportTypes.LaporanRekapStock
                    ReportFilename = Me.ReportFileName("LaporanRekapStock.repx")

                Case ReportTypes.TicketHistoryWithDetail
                    ReportFilename = Me.ReportFileName("TicketHistoryWithDetail.repx")

                ' Each "2" member shares the layout of its plain counterpart, here and in the SN
                ' case below.
                Case ReportTypes.LaporanMutasiGudang, ReportTypes.LaporanMutasiGudang2
                    ReportFilename = Me.ReportFileName("LaporanMutasiGudang.repx")

                Case ReportTypes.LaporanMutasiGudangSN, ReportTypes.LaporanMutasiGudangSN2
                    ReportFilename = Me.ReportFileName("LaporanMutasiGudangSN.repx")
            End Select
        End If
        ' Returns the existing custom path or a built-in layout path. For an unlisted type it
        ' returns either the initial empty string or the custom path that failed the existence
        ' check. Nothing here verifies that a built-in layout file exists.
        Return ReportFilename
    End Function

    ''' <summary>
    ''' Returns a sub-report layout path chosen by _Report.ReportType and a 1-based index. Only
    ''' ReportType 316 has sub-reports. Index 1 and index 2 each map to a layout, and any other
    ''' index or report type yields an empty string. SubReportNo defaults to 1, so a call without it
    ''' gets the first sub-report.
    ''' </summary>
    Private Function GetSubReportFilename(ByVal ReportNo As ReportTypes, Optional ByVal SubReportNo As Integer = 1) As String
        Dim ReportFilename As String = ""
        ' This switches on ReportType with a literal value, not on the ReportTypes enum used by
        ' GetReportFilename.
        Select Case _Report.ReportType
            Case 316
                ' Example: GetSubReportFilename(x, 2) with ReportType 316 loads
                ' LaporanTechnicianFieldReportSubReportVer.repx, while index 3 leaves the empty
                ' string.
                If SubReportNo = 1 Then
                    ReportFilename = Me.ReportFileName("LaporanServiceWorkOrderConfirmation.repx")
                ElseIf SubReportNo = 2 Then
                    ReportFilename = Me.ReportFileName("LaporanTechnicianFieldReportSubReportVer.repx")
                End If
        End Select
        ' No existence check is made here, unlike the custom-file path in GetReportFilename.
        Return ReportFilename
    End Function
End Class
