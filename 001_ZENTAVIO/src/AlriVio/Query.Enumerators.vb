' Declares, inside the Query class, the numeric codes the program uses for object kinds, report
' types, module items, other-module items, tax and service charge modes, and the statuses of
' tickets, tables, therapists, services and work orders, plus three event-handler delegate
' signatures. Nothing here holds state or runs code, so no call order applies; each value's
' meaning rests only on its number. Many enums give several names to one number, and VB compares
' enum members by value, so an alias and the member it names are interchangeable. Every enum here
' starts at 1, so a field left at its default of 0 matches no named member.
Imports IxroRel
Imports IxroRel.DataOOP
Imports IxroRel.ReportEngine
Imports IxroRel.BaseOOP
Imports IxroRel.SystemOOP
Imports IxroRel.WebOOP
Imports System.Web
Imports System.Web.HttpContext
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.Linq
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Namespace AlriVio
#Region "Account"
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework
#Region "Enumerator"
    ''' <summary>
    ''' Only two distinct values exist: 1 for DefaultSystem and 2 for Customized. Every other member
    ''' is an alias of DefaultSystem, so ObjectTypes.Invoice = ObjectTypes.Warehouse is True. The
    ''' type therefore cannot tell one named object from another, and only the split between 1 and 2
    ''' survives in the number.
    ''' </summary>
    Public Enum ObjectTypes
        ''' <summary>
        ''' Because dozens of names share 1, ToString or Enum.GetName on this value may return any
        ''' of them rather than DefaultSystem. Text produced from the value is therefore not a
        ''' reliable way to learn which name was written in the source.
        ''' </summary>
        DefaultSystem = 1
        ''' <summary>
        ''' The only member whose value differs from DefaultSystem. A test against Customized is
        ''' True only for 2, and any other stored integer, including 0, is neither Customized nor
        ''' DefaultSystem.
        ''' </summary>
        Customized = 2
        ' Names the callers use for a check against the default system modules
        _Module = DefaultSystem
        Account = DefaultSystem
        AdvanceReport = DefaultSystem
        Appointment = DefaultSystem
        ApprovedTransaction = DefaultSystem
        AuthorizationPaymentPrint = DefaultSystem
        BankList = DefaultSystem
        Base = DefaultSystem
        BISForm = DefaultSystem
        BISMenu = DefaultSystem
        Branch = DefaultSystem
        Browse = DefaultSystem
        Category = DefaultSystem
        City = DefaultSystem
        Customer = DefaultSystem
        CustomerPayment = DefaultSystem
        ''' <summary>
        ''' The name suggests a customised item, yet the value is DefaultSystem (1), not Customized
        ''' (2). A check for ObjectTypes.Customized is therefore False for a value taken from
        ''' CustomModule.
        ''' </summary>
        CustomModule = DefaultSystem
        Data = DefaultSystem
        DataOtherModule = DefaultSystem
        DataParameter = DefaultSystem
        DBFunction = DefaultSystem
        DeliveryOrder = DefaultSystem
        Detail = DefaultSystem
        DocumentMenu = DefaultSystem
        EFaktur = DefaultSystem
        Employee = DefaultSystem
        Feature = DefaultSystem
        FilteredObject = DefaultSystem
        ''' <summary>
        ''' VB ignores letter case in identifiers, so FINANCE, MENUITEM and the other capitalised
        ''' names count as their lower-case spellings. A new member cannot differ from an existing
        ''' one by case alone; it would clash and fail to compile.
        ''' </summary>
        FINANCE = DefaultSystem
        FO = DefaultSystem
        Form = DefaultSystem
        FormMenu = DefaultSystem
        Forms = DefaultSystem
        GeneralModule = DefaultSystem
        GeneralPage = DefaultSystem
        Generic = DefaultSystem
        Header = DefaultSystem
        InputData = DefaultSystem
        Invoice = DefaultSystem
        ItemTransferIn = DefaultSystem
        JournalTemplate = DefaultSystem
        ListView = DefaultSystem
        Localized = DefaultSystem
        Main = DefaultSystem
        MainForm = DefaultSystem
        Master = DefaultSystem
        MasterData = DefaultSystem
        Menu = DefaultSystem
        MENUITEM = DefaultSystem
        ''' <summary>
        ''' Module and Object are VB keywords, so these members need square brackets where declared.
        ''' Callers can still write ObjectTypes.Module without brackets, because a keyword is
        ''' accepted as a name once it is qualified.
        ''' </summary>
        [Module] = DefaultSystem
        ModuleItem = DefaultSystem
        NA = DefaultSystem
        ''' <summary>
        ''' None, NA and Undefined carry the same 1 as every real object name, so none of them marks
        ''' an absent object. A value of 1 from any of them passes a test against Invoice or
        ''' Customer just as well.
        ''' </summary>
        None = DefaultSystem
        Normal = DefaultSystem
        [Object] = DefaultSystem
        Other = DefaultSystem
        OtherModule = DefaultSystem
        Permanently = DefaultSystem
        Permission = DefaultSystem
        PO = DefaultSystem
        Primary = DefaultSystem
        Print = DefaultSystem
        Printer = DefaultSystem
        PrivilegeModuleUser = DefaultSystem
        Prize = DefaultSystem
        Program = DefaultSystem
        PurchaseRequisition = DefaultSystem
        ReceivedItem = DefaultSystem
        ''' <summary>
        ''' The same name appears in ModuleItemTypes, where Receivings2 resolves through Receiving
        ''' to 69. Here it is 1, so the same name yields different numbers in different enums.
        ''' </summary>
        Receivings2 = DefaultSystem
        Report = DefaultSystem
        RFI = DefaultSystem
        Role = DefaultSystem
        Sales = DefaultSystem
        SalesInvoice = DefaultSystem
        Salesman = DefaultSystem
        SalesTeam = DefaultSystem
        SalesVoucher = DefaultSystem
        ServiceWorkOrder = DefaultSystem
        SingleData = DefaultSystem
        Supplier = DefaultSystem
        SupplierDP = DefaultSystem
        SupplierPayment = DefaultSystem
        Table = DefaultSystem
        TableOrView = DefaultSystem
        TableReservation = DefaultSystem
        TabPage = DefaultSystem
        Transaction = DefaultSystem
        TransactionOrder = DefaultSystem
        Transaksi = DefaultSystem
        Undefined = DefaultSystem
        User = DefaultSystem
        UserLog = DefaultSystem
        ViewMode = DefaultSystem
        ''' <summary>
        ''' Last member. ObjectTypes.Warehouse is 1, while ModuleItemTypes.Warehouse resolves
        ''' through Gudang to 12, so these names do not carry across enums by number.
        ''' </summary>
        Warehouse = DefaultSystem
    End Enum
    ''' <summary>
    ''' Values run unbroken from 1 to 334, and the blank lines are only grouping. Add new report
    ''' types at the end, starting at 335, and never renumber or reuse a value. Any integer already
    ''' saved or compared against these codes would otherwise point at a different report. A name
    ''' for a report above (its builder and picks) is an alias of that member, so the filter forms
    ''' and the catalogue treat it as that report. The underlying type stays Integer because a Byte
    ''' could not hold codes above 255.
    ''' </summary>
    Public Enum ReportTypes
        ''' <summary>
        ''' AkunHistoriReport further down resolves to this member, so both names produce 1 and a
        ''' Select Case branch for one also takes the other.
        ''' </summary>
        GLHistoryReport = 1
        JurnalReport = 2
        TrialBalanceReport = 3
        SalesReport = 4
        SalesBySalesmanReport = 5
        SalesByDueDateReport = 6
        SalesDetailReport = 7
        SalesDetailBySalesmanReport = 8
        SalesDetailByProductReport = 9
        SalesReturnReport = 10
        SalesReturnDetailReport = 11
        SalesReturnDetailByProductReport = 12
        DPCustomer = 13
        DPSupplier = 14
        Pembelian = 15
        PembelianByJatuhTempo = 16
        PembelianDetail = 17
        PembelianDetailByProduk = 18
        ''' <summary>
        ''' HistoryStokFIFOAVG further down is an alias of this member, so both give 19. Any branch
        ''' keyed on 19 serves both names alike.
        ''' </summary>
        HistoryStokReport = 19
        DaftarStokReport = 20
        DaftarSNReport = 21
        DaftarHutangReport = 22
        DaftarPiutangReport = 23
        DaftarBarangGudangReport = 24
        SalesOwingReport = 25
        PurchaseOwingReport = 26
        DaftarBarangGudangByItemReport = 27
        ''' <summary>
        ''' ReportTypes.BukuBank is 28, while OtherModuleItemTypes.BukuBank is 2. The shared name
        ''' does not link the two enums, and BukuBankReport is the alias that reaches 28.
        ''' </summary>
        BukuBank = 28
        AdjustmentReport = 29
        AdjustmentDetailReport = 30
        PurchaseReturnReport = 31
        PurchaseReturnDetailReport = 32
        PurchaseReturnDetailByItemReport = 33
        CustomReport = 34
        PembayaranSupplierReport = 35
        PembayaranSupplierDetailReport = 36
        PembayaranPelangganReport = 37
        PembayaranPelangganDetailReport = 38
        PembayaranLainLainReport = 39
        PembayaranLainLainDetailReport = 40
        PenerimaanLainLainReport = 41
        PenerimaanLainLainDetailReport = 42
        SNPerGudang = 43
        SNHistoryReport = 44
        DOReport = 45
        DODetailReport = 46
        RIReport = 47
        RIDetailReport = 48
        AktivaTetapReport = 49
        ''' <summary>
        ''' LabaRugiReport2 further down is the literal 392, not an alias of this member, so a check
        ''' for LabaRugiReport (50) is False for it.
        ''' </summary>
        LabaRugiReport = 50
        BelumRekonsiliasiReport = 51
        SudahRekonsiliasiReport = 52
        BarangPalingLakuTerjual = 53
        ''' <summary>
        ''' KomisiSalesmanReport resolves here to 54, while SalesmanCommissionReport resolves to
        ''' LaporanKomisiSalesman (197). Names that look alike therefore land on two different
        ''' reports.
        ''' </summary>
        KomisiSalesman = 54
        KomisiKolektor = 55
        Voucher = 56
        GrafikPenjualan = 57
        POSBarangPalingLakuTerjual = 58
        POSSalesByPaymentMethode = 59
        POSSales = 60
        BarangBelumDiambil = 61
        BarangBelumSampaiKeGudang = 62
        NilaiSaldoAkhir = 63
        LaporanPenjualanByRegion = 64
        LaporanPiutangPelangganByRegion = 65
        LaporanVoucherTerjual = 66
        LabaRugiByGudangReport = 67
        LabaRugiByPelangganReport = 68
        LabaRugiByFakturReport = 69
        LabaRugiByProductReport = 70
        ''' <summary>
        ''' LabaRugiAreaReport and LabaRugiByAreaReport both alias this member, so three names give
        ''' 71. In a Select Case listing two of them, only the first matching branch runs, because
        ''' VB checks cases in order.
        ''' </summary>
        LabaRugiByWilayahReport = 71
        LabaRugiBySalesmanReport = 72
        LabaRugiByMerekReport = 73
        LabaRugiByTipeCustomerReport = 74
        LabaRugiByCategoryReport = 75
        LabaRugiByTeamReport = 76
        LabaRugiSNByGudangReport = 77
        LabaRugiSNByPelangganReport = 78
        LabaRugiSNByFakturReport = 79
        LabaRugiSNByProductReport = 80
        LabaRugiSNByWilayahReport = 81
        LabaRugiSNBySalesmanReport = 82
        LabaRugiSNBySN = 83
        LabaRugiSNByBrandReport = 84
        LabaRugiSNByCustomerTypeReport = 85
        LabaRugiSNByCategoryReport = 86
        LabaRugiSNByTeamSalesReport = 87
        PenjualanBySalesTeam = 88
        BarangPalingLakuTerjualByKategori = 89
        LaporanDetailReturPembelianBelumSelesai = 90
        LaporanDetailPenjualanSN = 91
        LaporanDetailPembelianSN = 92
        LaporanDetailReturJualSN = 93
        LaporanDetailReturBeliSN = 94
        LaporanDetailPenyesuaianSN = 95
        LaporanDetailDOSN = 96
        LaporanDetailPenerimaanSN = 97
        LaporanStokGudangByCategory = 98
        ''' <summary>
        ''' LabaRugiFakturLunasAVG is 99 and LabaRugiFakturLunasFifo is 100. The later TanpaRetur
        ''' names are the separate literals 388 and 389, not aliases of these members or of the
        ''' NoRetur members.
        ''' </summary>
        LabaRugiFakturLunasAVG = 99
        LabaRugiFakturLunasFifo = 100


        LaporanMutasiDari = 101
        LaporanMutasiKe = 102
        LaporanMutasiSN = 103
        LaporanMutasiSNBelumDiterima = 104
        LaporanMutasiSNTelahDiterima = 105
        ''' <summary>
        ''' LabaRugiFakturLunasAVGNoRetur is 106, while LabaRugiFakturLunasAVGTanpaRetur further
        ''' down is its own 388. Every comparison treats the two names as distinct reports.
        ''' </summary>
        LabaRugiFakturLunasAVGNoRetur = 106
        LabaRugiFakturLunasFifoNoRetur = 107
        DaftarStockGudangByMerek = 108
        DaftarStockByMerek = 109
        LaporanHutangByTipe = 110
        LaporanPiutangByTipe = 111
        LaporanUlangTahun = 112
        LaporanMemberBaru = 113
        LaporanAnggotaMember = 114
        LaporanPaketMemberBerjalan = 115

        WorkOrderDetailReport = 116
        MaterialReleaseDetailReport = 117
        ProductResultDetailReport = 118
        BillofMaterialDetailReport = 119
        WorkOrderReport = 120
        WorkOrderbyStatusReport = 121
        WorkOrderbyDepartmentReport = 122
        WorkOrderDetailbyProductReport = 123
        WorkOrderDetailbyWarehouseReport = 124
        BillofMaterialReport = 125
        BillofMaterialbyProductReport = 126
        MaterialReleaseReport = 127
        ProductResultReport = 128
        MaterialReleasebyWorkOrderReport = 129
        MaterialReleaseDetailbyProductReport = 130
        ProductResultbyWorkOrderReport = 131
        ProductResultDetailbyProductReport = 132
        MaterialReleaseDetailSNReport = 133
        ProductResultDetailSNReport = 134
        WIPbyWorkOrderReport = 135
        WIPbyWorkOrderDetailReport = 136
        WIPInventorybyWorkOrderReport = 137
        WIPInventoryReport = 138
        CostofGoodsManufactureReport = 139
        MaterialResourceScheduleReport = 140
        ProductionRequestScheduleReport = 141
        StandardAndActualCostReport = 142
        ReleaseAndResultbyWorkOrderReport = 143
        ProductAndMaterialStatusReport = 144
        ProductionDepartmentListReport = 145
        ConversionCostListReport = 146
        VariantProductionbyWOReport = 147
        VarianceofProductionReport = 148
        HargaPokokbyWODetailReport = 149
        PenyusutanbyWODetailReport = 150
        HargaPokokbyProductionReport = 151
        HargaPokokbyProductionDetailReport = 152

        TripbyShipmentReport = 153
        TripbyShipping1Report = 154
        TripbyShippingSN1Report = 155
        TripbyShipment2Report = 156
        TripbyShipping2Report = 157
        TripbyShippingSN2Report = 158

        AnalisaUmurPiutangReport = 159
        AnalisaUmurPiutangDetailReport = 160
        GrafikPenjualanBulanan = 161
        GrafikPenjualanTahunan = 162

        ''' <summary>
        ''' NeracaMultiPeriod further down aliases this member to 163. LabaRugiMultiPeriod is the
        ''' separate code 177.
        ''' </summary>
        NeracaSaldoMultiPeriod = 163
        BarangTelahDiterimaGudang = 164

        ''' <summary>
        ''' This code is separate from GLHistoryReport (1), so a check for one never matches the
        ''' other.
        ''' </summary>
        GLHistoryExcel = 165

        NeracaSaldoKonsolidasiIncludePusat = 166
        LabaRugiKonsolidasiIncludePusat = 167
        ''' <summary>
        ''' NeracaAnggaranPeriodic aliases this member to 168. NeracaAnggaran further down is the
        ''' separate literal 428, so the two names select different codes.
        ''' </summary>
        NeracaAnggaranPeriode = 168
        NeracaSelisihAnggaranPeriode = 169
        NeracaPerbandinganAnggaranPeriode = 170

        NeracaAnggaranPeriodeKonsolidasi = 171
        NeracaSelisihAnggaranPeriodeKonsolidasi = 172
        NeracaPerbandinganAnggaranPeriodeKonsolidasi = 173
        LabaRugiAnggaranPeriode = 174
        LabaRugiSelisihAnggaranPeriode = 175
        LabaRugiPerbandinganAnggaranPeriode = 176
        LabaRugiMultiPeriod = 177
        LabaRugiAnggaranPeriodeKonsolidasi = 178
        LabaRugiSelisihAnggaranPeriodeKonsolidasi = 179
        LabaRugiPerbandinganAnggaranPeriodeKonsolidasi = 180
        LaporanPurchaseRequisitionYangBelumDiproses = 181
        LaporanSalesQuotationYangBelumDiproses = 182

        NeracaSaldoKonsolidasiTanpaPusat = 183
        LabaRugiKonsolidasiTanpaPusat = 184

        LaporanPurchaseRequisitionYangSudahDiproses = 185
        LaporanSalesQuotationYangSudahDiproses = 186
        LaporanItemOrderPembelianyangBelumDiproses = 187
        LaporanItemOrderPembelianyangSudahDiproses = 188
        LaporanItemOrderPenjualanyangBelumDiproses = 189
        LaporanItemOrderPenjualanyangSudahDiproses = 190

        LaporanPajakMasukan = 191
        LaporanPajakKeluaran = 192

        LaporanRekapPajakMasukanPajakKeluaran = 193

        PriceList = 194
        LaporanPenjualanbyMataUang = 195

        LabaRugiByPelanggan2 = 196

        ''' <summary>
        ''' SalesmanCommissionReport further down aliases this member to 197, and
        ''' CollectorCommissionReport aliases LaporanKomisiKolektor to 198.
        ''' </summary>
        LaporanKomisiSalesman = 197
        LaporanKomisiKolektor = 198

        LaporanKunjungan = 199
        LaporanVoucherBelumDigunakan = 200
        LaporanHistoryPoint = 201

        LaporanVoucherDiambil = 202
        LaporanSisaVoucher = 203

        LaporanFeedback = 204
        LaporanPersediaanExcel = 205
        LaporanPOSSalesVoid = 206
        ''' <summary>
        ''' Both POSSalesByProductReport and POSSalesProduct alias this member, so three names give
        ''' 207.
        ''' </summary>
        LaporanPOSSalesProduct = 207

        LaporanKonsolidasiProduk = 208
        LaporanPemenangLottre = 209
        LaporanGiroYangBelumCair = 210
        LaporanLottreTelahDigunakan = 211
        LaporanLottreBelumDigunakan = 212
        LaporanLottre = 213
        LaporanGiroBelumCairByPelanggan = 214

        LaporanFeeMetodePembayaran = 215
        LaporanPendapatanFeeMetodePembayaran = 216
        LaporanAntrian = 217
        LaporanPOSPenjualanByArea = 218
        LaporanPOSPenjualanDetailVoid = 219
        LaporanKamaryangtidakminimumCharge = 220
        LaporanTerapis = 221
        LaporanSpaOverCheckout = 222
        LaporanProductConvertion = 223
        LaporanProductGroup = 224
        LaporanSalesOrderBypercentage = 225
        LaporanStockSN = 226
        LaporanModalTerhadapHargaJual = 227
        LaporanSalesmanAttendence = 228
        BillOfMaterialDetailWithModal = 229
        ''' <summary>
        ''' LaporanStandardAndActuallCostWithModalReport resolves to this 230, while
        ''' StandardAndActualCostReport stays 142. Only the WithModal names share this code.
        ''' </summary>
        StandaraAndActualCostWithModalReport = 230
        LaporanProductGroupWithModalReport = 231
        LaporanPenjualanDetailGroupByProduct = 232
        LaporanPembelianGroupBySupplier = 233
        LaporanPosisiStock = 234
        LaporanKunjunganSalesman = 235
        LaporanRekapPenjualanPerHari = 236
        TicketHistoryReport = 237
        LaporanHistoriSO = 238
        LaporanBarangIndent = 239
        LaporanBarangIndentYangAkanSampai = 240
        LaporanBarangIndentYangLewatHari = 241
        LaporanTiketYangLewatHari = 242
        LaporanSWOYangLewatHari = 243
        LaporanTechnicianFieldReport = 244

        ''' <summary>
        ''' LaporanStockByKolomLain and TrialBalance3 both alias this member, so all three names
        ''' give 245.
        ''' </summary>
        LaporanStokByKolomLain = 245
        LaporanPenjualanByKolomLain = 246
        LaporanStockKombinasiByAttribut = 247
        LaporanStockKombinasiByGudang = 248
        LaporanStockProductKombinasi = 249
        LaporanStockKombinasiByMerek = 250
        LaporanStockMultiFilter = 251

        LaporanPOSDetailByMerek = 252
        LaporanPOSDetailByGudang = 253
        LaporanPOSDetailBySalesman = 254
        LaporanPOSDetailMultiFilter = 255

        LaporanPenjualanDetailKombinasiByProduct = 256
        LaporanPenjualanDetailKombinasiByCustomer = 257
        LaporanPenjualanDetailKombinasiBySalesman = 258
        LaporanPenjualanDetailKombinasiByWareHouse = 259
        LaporanPenjualanDetailKombinasiMultiFilter = 260
        LaporanPembelianDetailKombinasiByProduct = 261
        LaporanPembelianDetailKombinasiBySupplier = 262
        LaporanPembelianDetailKombinasiByWarehouse = 263
        LaporanPembelianDetailMultiFilter = 264

        LaporanPOSSalesDetailKombinasiMultiFilter = 265
        LaporanPOSSalesMultiFilter = 266
        LaporanSalesMultiFilter = 267
        LaporanDOMultiFilter = 268
        LaporanDODetailMultiFilter = 269
        LaporanDOSNMultiFilter = 270
        LaporanSalesReturnDetailMultiFilter = 271
        LaporanSalesReturnSNMultiFilter = 272
        LaporanPurchaseSNMultiFilter = 273
        LaporanPurchaseReturnDetailMultiFilter = 274
        LaporanPurchaseReturnDetailSNMultiFilter = 275
        LaporanRIMultiFilter = 276
        LaporanRIDetailMultiFilter = 277
        LaporanRIDetailSNMultiFilter = 278
        LaporanPurchaseMultiFilter = 279
        LaporanSOMultiFilter = 280
        LaporanSODetailMultiFilter = 281
        LaporanSOSNDetailMultiFilter = 282
        LaporanPODetailMultiFilter = 283
        LaporanPOMultiFilter = 284
        LaporanPOSNMultiFilter = 285
        LaporanPOSalesSNMultiFilter = 286
        LaporanSalesSNMultiFilter = 287


        LaporanGiroBelumRekonsiliasiDanBelumJatuhTempo = 288
        LaporanSOKombinasiMultiFilter = 289
        LaporanDOKombinasiMultiFilter = 290
        LaporanSalesKombinasiMultiFilter = 291
        LaporanSalesReturnKombinasiMultiFilter = 292
        LaporanPurchaseOrderKombinasiMultiFilter = 293
        LaporanRIKombinasiMultiFilter = 294
        LaporanPurchaseKombinasiMultiFilter = 295
        LaporanPurchaseReturnKombinasiMultiFilter = 296

        LaporanAdjustmentMultiFilter = 297
        LaporanAdjustmentDetailMultiFilter = 298
        LaporanAdjustmentDetailSNMultiFilter = 299
        LaporanAdjustmentDetailKombinasiMultiFilter = 300

        LaporanProductResultMultiFilter = 301
        LaporanProductResultDetailMultiFilter = 302
        ''' <summary>
        ''' VB matches names without regard to case, so callers may write this member with a
        ''' lower-case i in Filter and still reach 303.
        ''' </summary>
        LaporanProductResultDetailSNMultiFIlter = 303
        LaporanProductResultDetailKombinasiMultiFilter = 304

        LaporanMaterialReleaseMultiFilter = 305
        LaporanMaterialReleaseDetailMultiFilter = 306
        LaporanMaterialReleaseDetailSNMultiFilter = 307
        LaporanMaterialReleaseDetailKombinasiFilter = 308

        LaporanProduksiDetailMultiFilter = 309
        LaporanProduksiDetailSNMultiFilter = 310
        LaporanProduksiDetailKombinasiMultiFilter = 311
        LaporanProduksiResultKombinasiMultiFilter = 312
        LaporanQueueTeller = 313
        LaporanRekapStock = 314

        LaporanHistoryTicketWithDetail = 315
        LaporanHistoryTicketWithDetailPerCustomer = 316

        LaporanDaftarStokByCategory = 317
        LaporanStockKombinasiPivot = 318
        LaporanStokKombinasiByAttributePivot = 319
        LaporanStokKombinasiByGudangPivot = 320
        LaporanStokKombinasiByMerekPivot = 321
        LaporanTechnicianFieldReportPerCustomer = 322

        RekapPenjualanByProduk = 323

        LaporanSelisihPerubahanStatus = 324
        LaporanSelisihPerubahanStatusSelesai = 325
        LaporanSwoSelesai = 326

        LaporanPerbandinganBiaya = 327
        LaporanPerbandinganBiayaDanPenjualan = 328

        LabaRugiGrossByCabangReport = 329
        LabaRugiNettByCabangReport = 330

        MutasiDetailDariGudangReport = 331
        MutasiDetailKeGudangReport = 332
        MutasiDetailSNDariGudangReport = 333
        MutasiDetailSNKeGudangReport = 334

        ' Names the callers use for the reports above, then reports no member above stands for (new numbers from 335 on)
        AdjustmentDetail = AdjustmentDetailReport
        AnggotaMemberReport = LaporanAnggotaMember
        BarangBelumDiambilReport = BarangBelumDiambil
        BarangTelahDiterimaGudangReport = BarangTelahDiterimaGudang
        BillofMaterialDetailWithModalReport = BillOfMaterialDetailWithModal
        BukuBankReport = BukuBank
        DetailPenyesuaianSNReport = LaporanDetailPenyesuaianSN
        DetailReceiveSN = LaporanDetailPenerimaanSN
        DPCustomerReport = DPCustomer
        DPPemasokReport = DPSupplier
        FeedBackReport = LaporanFeedback
        GiroBelumRekonsiliasiDanBelumJatuhTempo = LaporanGiroBelumRekonsiliasiDanBelumJatuhTempo
        GrafikPenjualanBulananReport = GrafikPenjualanBulanan
        GrafikPenjualanReport = GrafikPenjualan
        GrafikPenjualanTahunanReport = GrafikPenjualanTahunan
        LabaRugiAnggaranPeriodic = LabaRugiAnggaranPeriode
        LabaRugiAreaReport = LabaRugiByWilayahReport
        LabaRugiBrandReport = LabaRugiByMerekReport
        LabaRugiByAreaReport = LabaRugiByWilayahReport
        LabaRugiByBrandReport = LabaRugiByMerekReport
        LabaRugiByCustomerReport = LabaRugiByPelangganReport
        LabaRugiByWarehouseReport = LabaRugiByGudangReport
        LabaRugiCustomerReport = LabaRugiByPelangganReport
        LabaRugiPelanggan2Report = LabaRugiByPelanggan2
        LabaRugiPerbandinganAnggaranPeriod = LabaRugiPerbandinganAnggaranPeriode
        LabaRugiSelisihBudgetPeriod = LabaRugiSelisihAnggaranPeriode
        LabaRugiSelisihBudgetPeriodeKonsolidasi = LabaRugiSelisihAnggaranPeriodeKonsolidasi
        LabaRugiSNProdukReport = LabaRugiSNByProductReport
        LabaRugiWarehouseReport = LabaRugiByGudangReport
        LaporanHistorySO = LaporanHistoriSO
        LaporanPenjualanByWilayah = LaporanPenjualanByRegion
        LaporanPosisiStok = LaporanPosisiStock
        LaporanProductGroupWithModal = LaporanProductGroupWithModalReport
        LaporanRekapPenjualanByProduk = RekapPenjualanByProduk
        LaporanStockByKolomLain = LaporanStokByKolomLain
        LaporanStokKombinasiByGudang = LaporanStockKombinasiByGudang
        LaporanStokKombinasiByMerek = LaporanStockKombinasiByMerek
        MemberBaruReport = LaporanMemberBaru
        ModalTerhadapHargaJual = LaporanModalTerhadapHargaJual
        NeracaAnggaranPeriodic = NeracaAnggaranPeriode
        NeracaPerbandinganAnggaranPeriod = NeracaPerbandinganAnggaranPeriode
        NeracaSelisihBudgetPeriod = NeracaSelisihAnggaranPeriode
        NeracaSelisihBudgetPeriodeKonsolidasi = NeracaSelisihAnggaranPeriodeKonsolidasi
        PaketMemberBerjalanReport = LaporanPaketMemberBerjalan
        PembayaranPemasokReport = PembayaranSupplierReport
        PembelianDetailReport = PembelianDetail
        PembelianReport = Pembelian
        PenjualanBySalesTeamReport = PenjualanBySalesTeam
        PenjualanDetailReport = SalesDetailReport
        PenjualanReport = SalesReport
        PenjualanReportbyMataUang = LaporanPenjualanbyMataUang
        POSSalesArea = LaporanPOSPenjualanByArea
        POSSalesByProductReport = LaporanPOSSalesProduct
        POSSalesDetailVoid = LaporanPOSPenjualanDetailVoid
        POSSalesProduct = LaporanPOSSalesProduct
        POSSalesVoid = LaporanPOSSalesVoid
        PriceListReport = PriceList
        PurchaseReturnDetail = PurchaseReturnDetailReport
        SalesDetail = SalesDetailReport
        SalesReturnDetail = SalesReturnDetailReport
        TripReportbyShipment = TripbyShipmentReport
        VoucherDiambilReport = LaporanVoucherDiambil
        VoucherTerjualReport = LaporanVoucherTerjual
        ''' <summary>
        ''' Literal values start here at 335 and reach their highest, 535, at VoucherTerpakaiReport,
        ''' with unused numbers between them. A number above 535 is clear of every existing member,
        ''' and any value already taken turns a new name into an alias of that report.
        ''' </summary>
        AdjustmentDetail2 = 335
        AdjustmentDetailForm3 = 336
        ''' <summary>
        ''' This name equals 95, the same code as DetailPenyesuaianSNReport and
        ''' LaporanDetailPenyesuaianSN, so the three names select one report.
        ''' </summary>
        AdjustmentDetailSN = LaporanDetailPenyesuaianSN
        ''' <summary>
        ''' Enum.IsDefined returns True for 335 to 337 and False for 338, because no member carries
        ''' 338 to 340. A saved integer in that gap converts to a ReportTypes value that has no
        ''' name.
        ''' </summary>
        AdjustmentRecap = 337
        AkunHistoriReport = GLHistoryReport
        AnalisaUmurPiutangbySalesReport = AnalisaUmurPiutangDetailReport
        BarangBelumSampaiDigudangReport = BarangBelumSampaiKeGudang
        ''' <summary>
        ''' BarangPalingLakuByCategoryReport (341) and BarangPalingLakuReport (343) are new codes,
        ''' apart from BarangPalingLakuTerjualByKategori (89) and BarangPalingLakuTerjual (53). Only
        ''' the lines written as aliases share a number.
        ''' </summary>
        BarangPalingLakuByCategoryReport = 341
        BarangPalingLakuByWarehouseReport = 342
        BarangPalingLakuReport = 343
        BirthDayReport = 344
        BranchBankBalance = 345
        BrandSalesOrderbyCustomMonth = 346
        CashBank = 347
        CheckingAccountBalance = 348
        CollectorCommissionReport = LaporanKomisiKolektor
        ConvertionCostListReport = ConversionCostListReport
        DaftarPajakKeluaranReport = 351
        DaftarPajakMasukanReport = 352
        ''' <summary>
        ''' ReportTypes.DeliveryOrder is 353, which has nothing to do with DOReport (45).
        ''' ObjectTypes.DeliveryOrder is a different enum whose integer is 1.
        ''' </summary>
        DeliveryOrder = 353
        DeliveryOrderDetail = 354
        DeliveryOrderRecapBySkkB = 355
        DeliveryOrderRecapBySkkC = 356
        DetailDOKombinasiReport = 357
        DetailDOReport = DODetailReport
        DetailJurnalUmumReport = 359
        DetailPembayaranLainReport = PembayaranLainLainDetailReport
        DetailPembayaranPelangganReport = PembayaranPelangganDetailReport
        DetailPembayaranPemasokReport = PembayaranSupplierDetailReport
        DetailPembelianReport_BelumSelesai = LaporanDetailReturPembelianBelumSelesai
        DetailPendapatanLainReport = PenerimaanLainLainDetailReport
        DetailPenyesuaianKombinasiReport = 362
        DetailPenyesuaianReport = AdjustmentDetailReport
        DetailReceiveKombinasiSN = 363
        DetailRIReport = RIDetailReport
        DODetail3 = 365
        DODetailByInvoice = 366
        DODetailSN = LaporanDetailDOSN
        DPPelangganDetailReport = 368
        DPPelangganReport = 369
        EditRekonsiliasiBankReport = SudahRekonsiliasiReport
        FeeMethodePaymentReport = 371
        GrafikPointHistoryReport = LaporanHistoryPoint
        GuestVisitReport = 373
        HistoriSerialNumberReport = SNHistoryReport
        HistoryStokFIFOAVG = HistoryStokReport
        HPPbyWODetReport = HargaPokokbyWODetailReport
        HPPManufactureReport = 377
        HutangReport = DaftarHutangReport
        IncomeStatementByMonth = 379
        JournalPeriod = 380
        KomisiCollectorReport = KomisiKolektor
        KomisiSalesmanReport = KomisiSalesman
        LabaRugiAnggaran = 383
        LabaRugiBranchReport = 384
        LabaRugiByCustomerTypeReport = LabaRugiByTipeCustomerReport
        LabaRugiBySalesTeamReport = LabaRugiByTeamReport
        LabaRugiCategoryReport = LabaRugiByCategoryReport
        LabaRugiCustomerTypeReport = LabaRugiByTipeCustomerReport
        LabaRugiFakturLunasAVGTanpaRetur = 388
        LabaRugiFakturLunasFIFOTanpaRetur = 389
        LabaRugiFakturReport = LabaRugiByFakturReport
        ''' <summary>
        ''' The literal 390 is separate from LabaRugiKonsolidasiIncludePusat (167) and
        ''' LabaRugiKonsolidasiTanpaPusat (184). NeracaKonsolidasi (429) stands apart from its
        ''' IncludePusat and TanpaPusat codes in the same way.
        ''' </summary>
        LabaRugiKonsolidasi = 390
        LabaRugiKonsolidasiPeriodic = 391
        LabaRugiProductReport = LabaRugiByProductReport
        LabaRugiReport2 = 392
        LabaRugiSalesmanReport = LabaRugiBySalesmanReport
        LabaRugiSalesTeamReport = LabaRugiByTeamReport
        LaporanBelumSerialNumberBelumSampaiTC = LaporanMutasiSNBelumDiterima
        LaporanBelumSerialNumberTerimaTC = LaporanMutasiSNTelahDiterima
        LaporanGiroYangBelumCairPerPelanggan = LaporanGiroBelumCairByPelanggan
        LaporanKonfirmasiPO = LaporanSalesOrderBypercentage
        ''' <summary>
        ''' This alias and the three below pair with 331 to 334 in order: LaporanMutasiGudang with
        ''' 331, LaporanMutasiGudang2 with 332, LaporanMutasiGudangSN with 333 and
        ''' LaporanMutasiGudangSN2 with 334.
        ''' </summary>
        LaporanMutasiGudang = MutasiDetailDariGudangReport
        LaporanMutasiGudang2 = MutasiDetailKeGudangReport
        LaporanMutasiGudangSN = MutasiDetailSNDariGudangReport
        LaporanMutasiGudangSN2 = MutasiDetailSNKeGudangReport
        LaporanPenjualanDetailByKolom = LaporanPenjualanByKolomLain
        LaporanPenjualanDetailByKolomLain = LaporanPenjualanByKolomLain
        LaporanPiutangPelanggan = LaporanPiutangPelangganByRegion
        LaporanProductKonversi = LaporanProductConvertion
        LaporanSaldoTiketBelumSelesaiKarakteristik = 406
        LaporanServiceWorkOrderSelesai = 407
        LaporanServiceWorkOrderYangLewatHari = 408
        LaporanStandardAndActuallCostWithModalReport = StandaraAndActualCostWithModalReport
        LaporanStockKombinasi = LaporanStockProductKombinasi
        LaporanStokKombinasiByAttribute = LaporanStockKombinasiByAttribut
        LaporanTechnicianFieldReport2 = LaporanTechnicianFieldReport
        ListofAccount = 413
        LotteryNotUsedReport = LaporanLottreBelumDigunakan
        LotteryReport = LaporanLottre
        LotteryUsedReport = LaporanLottreTelahDigunakan
        LotteryWinnerReport = LaporanPemenangLottre
        MaterialReleaseDetailByMaterial = 416
        MaterialReleaseDetailByMaterialRelease = 417
        MaterialReleaseDetailByMaterialRelease2 = 418
        MaterialReleaseProduct = 419
        MaterialReleaseProductKombinasi = 420
        MaterialReleaseProductSN = 421
        MaterialReleaseRecap = 422
        MaterialResultDetailByMaterialRelease = 423
        MaterialResultDetailByMaterialResult = 424
        MaterialResultDetailByMaterialResult2 = 425
        MaterialResultRecap = 426
        MaterialResultReport = ProductResultReport
        NeracaAnggaran = 428
        NeracaKonsolidasi = 429
        NeracaKonsolidasiPeriodic = 430
        NeracaMultiPeriod = NeracaSaldoMultiPeriod
        NeracaSaldoReport = 431
        NilaiSaldoAkunReport = NilaiSaldoAkhir
        PembayaranCustomerSupplierDetailReport = 433
        PembayaranCustomerSupplierReport = 434
        PembayaranLainReport = PembayaranLainLainReport
        PendapatanFeeMethodePaymentReport = 435
        PendapatanLainReport = PenerimaanLainLainReport
        PenerimaanItemByInvoice = 437
        PenjualanByGroupProdukByprodukByCustomMonth = 438
        PenjualanBySalesmanByDay = 439
        PenyesuaianBarang = 440
        PenyesuaianBarangReport = 441
        PersediaanPerGolonganObatByWarehouse = 442
        ''' <summary>
        ''' PiutangReport resolves to SalesOwingReport (25), not to DaftarPiutangReport (23).
        ''' HutangReport resolves to DaftarHutangReport (22).
        ''' </summary>
        PiutangReport = SalesOwingReport
        POByRec = 444
        PODetailByInvoice = 445
        PODetailByRec = 446
        PODetailByRecSO = 447
        PODetailReportForm2 = 448
        POSRoomOverCheckOut = 449
        POSSalesByDateReport = 450
        POSSalesByInvoice_Details = 451
        POSSalesDetail = 452
        POSSalesDetail2 = 453
        POSSalesDetail3 = 454
        POSSalesDetailTherapyst = LaporanTerapis
        POSSalesRecap = 456
        POSSalesReport = 457
        POSSalesRoomMinCharge = LaporanKamaryangtidakminimumCharge
        Product = 459
        ProductConsolidation = LaporanKonsolidasiProduk
        ProductionCostReport = HargaPokokbyProductionReport
        ProdukByCategoryReport = 461
        ProdukReport = 462
        PurchaseDetailByInvoice = 463
        PurchaseDetailByInvoice2 = 464
        PurchaseDetailByInvoice_Details = 465
        PurchaseDetailSN = LaporanDetailPembelianSN
        PurchaseOrderBelumDiprosesReport = LaporanItemOrderPembelianyangBelumDiproses
        PurchaseOrderDiprosesReport = LaporanItemOrderPembelianyangSudahDiproses
        PurchaseRecap = 468
        PurchaseRequisitionBelumDiprosesReport = LaporanPurchaseRequisitionYangBelumDiproses
        PurchaseRequisitionDiprosesReport = LaporanPurchaseRequisitionYangSudahDiproses
        PurchaseReturnDetail2 = 471
        PurchaseReturnDetailForm2 = 472
        PurchaseReturnDetailSN = LaporanDetailReturBeliSN
        QueueCurrentReport = 473
        QueueReport = 474
        ReceivableAging = 475
        ReceiveDetailSN = LaporanDetailPenerimaanSN
        RekapHarianPenjualanPerItem = 476
        RekapPajakReport = 477
        RekapPenjualanPerGolonganObat = 478
        RekonsiliasiBankReport = BelumRekonsiliasiReport
        ResultCostReport = 480
        ReturPembelianDetailReport = PurchaseReturnDetailReport
        ReturPembelianDetailReport2 = 481
        ReturPembelianReport = PurchaseReturnReport
        ReturPenjualanDetailReport = SalesReturnDetailReport
        ReturPenjualanDetailReport2 = 482
        ReturPenjualanReport = SalesReturnReport
        RIByRec = 483
        RIDetailByInvoice = 484
        RIDetailByInvoiceSO = 485
        RIDetailByRec = 486
        SaldoPerGudangReport = DaftarBarangGudangReport
        SalesbywarehouseByExpenseCodeMonthly = 488
        SalesDetail2 = 489
        SalesDetail3 = 490
        SalesDetail3Uang = 491
        SalesDetailByInvoice = 492
        SalesDetailByWarehouse = 493
        SalesDetailSN = LaporanDetailPenjualanSN
        SalesmanCommissionReport = LaporanKomisiSalesman
        SalesOrderBelumDiprosesReport = LaporanItemOrderPenjualanyangBelumDiproses
        SalesOrderbyBrand = 496
        SalesOrderbyCustomMonth = 497
        SalesOrderbyProduct = 498
        SalesOrderbyProductSalesman = 499
        SalesOrderbyProductWithZeroDB = 500
        SalesOrderbySalesman = 501
        SalesOrderbyWarehouse = 502
        SalesOrderDiprosesReport = LaporanItemOrderPenjualanyangSudahDiproses
        SalesQuotationBelumDiprosesReport = LaporanSalesQuotationYangBelumDiproses
        SalesQuotationDiprosesReport = LaporanSalesQuotationYangSudahDiproses
        SalesRecap = 506
        SalesReturnDetail2 = 507
        SalesReturnDetailForm2 = 508
        SalesReturnDetailSN = LaporanDetailReturJualSN
        SerialNumberPerGudangReport = SNPerGudang
        SerialNumberReport = DaftarSNReport
        SOByRec = 511
        SODetail2 = 512
        SODetail2byRec = 513
        SODetailByInvoice = 514
        SQInvoice = 515
        StockBalancebyCustomTime = 516
        StockBalancebyCustomTimeByBatch = 517
        StockBalanceBySite = 518
        StockBalanceByWarehouseAndProduct = 519
        StockCardByWarehouse = 520
        StockProduct = 521
        ''' <summary>
        ''' This alias resolves to 315, the same code as TicketHistoryWithDetail and
        ''' LaporanHistoryTicketWithDetail. A branch for 315 receives all three names alike.
        ''' </summary>
        StockWarehouseDetailWIP = LaporanHistoryTicketWithDetail
        StokBarangPerGudangByBrandReport = DaftarStockGudangByMerek
        StokByBrandReport = DaftarStockByMerek
        StokDiGudangByCategoryReport = LaporanStokGudangByCategory
        StokDiGudangReport = DaftarBarangGudangReport
        TandaTerimaGudangReport = 527
        TandaTerimaPembelianReport = 528
        TicketHistoryWithDetail = LaporanHistoryTicketWithDetail
        TOPthebest20ProductbyWarehouse = 529
        TOPthebest20ProductbyWarehouseGroupbyProduct = 530
        TOPthebest20ProductbyWarehouseGroupbyProductMonthly = 531
        ''' <summary>
        ''' TrialBalance2 equals 246, the value of LaporanPenjualanByKolomLain, and TrialBalance3
        ''' equals 245. A branch for TrialBalanceReport (3) receives neither of them.
        ''' </summary>
        TrialBalance2 = LaporanPenjualanByKolomLain
        TrialBalance3 = LaporanStokByKolomLain
        VoucherBelumTerpakaiReport = 534
        VoucherSisaReport = LaporanSisaVoucher
        VoucherTerpakaiReport = 535
        WarehouseTransferFromReport = LaporanMutasiDari
        WarehouseTransferSNReport = LaporanMutasiSN
        ''' <summary>
        ''' Last member. Aliases and literals are interleaved in one list, so a member's place in it
        ''' says nothing about its value; only the right-hand side decides.
        ''' </summary>
        WarehouseTransferToReport = LaporanMutasiKe
    End Enum
    ''' <summary>
    ''' Declared As Byte, so only 0 to 255 fit. ServiceChargeCalcType below repeats these names and
    ''' numbers, but with Option Strict On the two types need an explicit conversion between them.
    ''' </summary>
    Public Enum TaxChargeCalcType As Byte
        FromSubtotalIncludeDisc = 1
        FromSubtotalNotIncludeDisc = 2
    End Enum
    ''' <summary>
    ''' This type has the same members and values as TaxChargeCalcType, so converting through
    ''' Integer maps 1 to 1 and 2 to 2. That mapping holds only while both lists keep these numbers.
    ''' </summary>
    Public Enum ServiceChargeCalcType As Byte
        FromSubtotalIncludeDisc = 1
        FromSubtotalNotIncludeDisc = 2
    End Enum
    ''' <summary>
    ''' Only 1 and 2 exist here, and the two aliases add names, not values. Enum.GetNames lists four
    ''' names, while a stored value is only ever 1 or 2.
    ''' </summary>
    Public Enum TransactionTypes
        Perpetual = 1
        Periodic = 2
        ' Names the callers use for the members above: SettingForm's Perhitungan combo gives Automaticjurnal for its
        ' first item, Periodik, and Real for Perpetual
        Automaticjurnal = Periodic
        Real = Perpetual
    End Enum
    ''' <summary>
    ''' Byte-based, with Customer (1) and CustomerType (2) as the only values. ObjectTypes.Customer
    ''' is 1 and ModuleItemTypes.Customer is 3, so equal names carry no shared meaning across these
    ''' enums.
    ''' </summary>
    Public Enum POSCustomerDiscountType As Byte
        Customer = 1
        CustomerType = 2
    End Enum
    ''' <summary>
    ''' Distinct codes run from Akun (1) to SPTTahunan (113) without a gap. Aliases of those codes
    ''' follow, then a few literals from 118 to 139 for items that no earlier member stands for.
    ''' </summary>
    Public Enum ModuleItemTypes
        Akun = 1
        CostCenter = 2
        Pelanggan = 3
        Supplier = 4
        Salesman = 5
        Kolektor = 6
        Persediaan = 7
        NonPersediaan = 8
        Jasa = 9
        ProductGroup = 10
        News = 11
        Gudang = 12
        Kategori = 13
        Pengiriman = 14
        TipePelanggan = 15
        TipeSupplier = 16
        SyaratPembayaran = 17
        Pajak = 18
        MataUang = 19
        Roles = 20
        Asset = 21

        ''' <summary>
        ''' CashPayment, OtherPayment and OtherPaymentDetail further down all resolve to 22 through
        ''' this member. A detail entry and its parent therefore carry the same code.
        ''' </summary>
        PembayaranLainnya = 22
        PenerimaanLainnya = 23
        JurnalUmum = 24
        BarangMasuk = 25
        BarangKeluar = 26
        Mutasi = 27
        Penyesuaian = 28

        DPPenjualan = 29
        SalesQuotation = 30
        SO = 31
        DOPenjualan = 32
        FakturJual = 33
        ReturJual = 34
        Pelunasan = 35

        DPPembelian = 36
        PermintaanPembelian = 37
        POBarang = 38
        PenerimaanBarang = 39
        FakturBeli = 40
        ReturBeli = 41
        Pembayaran = 42
        Recurring = 43
        Users = 44
        JenisAsset = 45
        Promo = 46
        Rooms = 47
        Therapist = 48
        Area = 49
        ''' <summary>
        ''' Table_He_Meja further down equals 50 through this member. ObjectTypes.Table and
        ''' EnumTableType.Table are separate types, each holding 1.
        ''' </summary>
        Table = 50
        SN = 51
        PaymentMethode = 52
        Voucher = 53
        HistoryPoint = 54
        Services = 55
        Shipping = 56
        ServiceHistory = 57
        Region = 58
        Brand = 59
        Production = 60
        POSSales = 61
        JenisTransaksiPoin = 62
        SalesTeam = 63
        Group = 64
        Contact = 65
        SMS = 66
        Template = 67
        SalesVoucher = 68

        Receiving = 69

        ProductionDepartment = 70
        WorkOrder = 71
        BillOfMaterial = 72
        MaterialResult = 73
        MaterialRelease = 74
        ConvertionCost = 75
        Cabang = 76
        Kota = 77
        Provinsi = 78
        Negara = 79
        AccountBudget = 80
        POSRequestInfo = 81

        RoomStatus = 82
        LockerStatus = 83
        TherapystStatus = 84
        TableStatus = 85

        Locker = 86
        TableReservation = 87
        RoomReservation = 88
        Feedback = 89
        JadwalUndian = 90
        Hadiah = 91
        AntrianDepartment = 92
        Ticket = 93
        TicketCategory = 94
        TicketDepartment = 95
        VoucherType = 96

        ProspectiveCustomer = 97
        SalesmanAttendence = 98
        RejectReason = 99
        Antrian = 100
        TechnicianType = 101
        Technician = 102
        ServiceWorkOrder = 103
        POI = 104
        JobType = 105
        TechnicianFieldReport = 106
        Attribute = 107
        ''' <summary>
        ''' Bank further down also resolves to 108 through this member. A value of 108 therefore
        ''' cannot show whether Bank or Printer was written.
        ''' </summary>
        Printer = 108
        AdvanceReport = 109

        ChangeSN = 110
        JournalTemplate = 111
        EFaktur = 112

        ''' <summary>
        ''' This is the highest of the unbroken codes. The next literal used is 118
        ''' (CustomReportNo), so 114 to 117 have no member.
        ''' </summary>
        SPTTahunan = 113
        ' Names the callers use for the members above, then modules no member above stands for
        ADVANCED_REPORT = AdvanceReport
        Account = Akun
        Adjustment = Penyesuaian
        Anggaran = AccountBudget
        AssetTypes = JenisAsset
        Bank = Printer
        ''' <summary>
        ''' Anggaran, BankAccount and Budget all resolve to 80 through AccountBudget, so these four
        ''' names are equal in every comparison.
        ''' </summary>
        BankAccount = AccountBudget
        Berita = News
        Branch = Cabang
        Budget = AccountBudget
        CashPayment = PembayaranLainnya
        CashReceipt = PenerimaanLainnya
        Category = Kategori
        CategoryAkun = CostCenter
        CategoryM = Kategori
        ChartOfAccount = Akun
        City = Kota
        Collector = Kolektor
        ContactGroup = Group
        ContactTabPage = Contact
        Country = Negara
        Currency = MataUang
        Customer = Pelanggan
        CustomerDownPayment = DPPenjualan
        CustomerPayment = Pelunasan
        CustomerType = TipePelanggan
        DaftarTipeVoucher = VoucherType
        DataAdjustmentTransactions = Penyesuaian
        DeliveryOrder = DOPenjualan
        Department = AntrianDepartment
        EFakturPajak = EFaktur
        ''' <summary>
        ''' Employee resolves to 75, the same code as ConvertionCost, so the two names compare
        ''' equal.
        ''' </summary>
        Employee = ConvertionCost
        FeedbackRating = Feedback
        FixedAsset = Asset
        FixedAssetType = JenisAsset
        FixedAssetTypeTabPage = JenisAsset
        FormAdjustment = Penyesuaian
        GroupExternal = Roles
        IQueueDepartmentTabPage = AntrianDepartment
        InformasiPesanan = POSRequestInfo
        Inventory = Persediaan
        Item = Persediaan
        ItemNonInventory = NonPersediaan
        ItemSerialNumbers = SN
        ItemTransfer = Mutasi
        ItemTransferIn = BarangMasuk
        ItemTransferOut = BarangKeluar
        JenisTransaksi = JenisTransaksiPoin
        Journal = JurnalUmum
        JournalVoucher = JurnalUmum
        JurnalTemplate = JournalTemplate
        KategoriTicket = TicketCategory
        KategoriVoucher = VoucherType
        Loker = Locker
        LokerAdmin = Locker
        LotterySchedule = JadwalUndian
        MT_DAFTAR_PELANGGAN = Pelanggan
        MdCategory = Kategori
        Merk = Brand
        MutasiGudang = Mutasi
        NewsTabPage = News
        NonInventory = NonPersediaan
        OtherDeposit = PenerimaanLainnya
        OtherPayment = PembayaranLainnya
        OtherPaymentDetail = PembayaranLainnya
        POSRequest = POSRequestInfo
        ProductDetail = ProductGroup
        PURDownPayment = DPPembelian
        PaymentDownPayment = Pembayaran
        PaymentMethodeTabPage = PaymentMethode
        PaymentTerm = SyaratPembayaran
        Penjualan = FakturJual
        Pesanan = TableReservation
        Point = HistoryPoint
        PosVoid = POSSales
        Prize = Hadiah
        ProcessList = MaterialRelease
        ProductSerialNumber = SN
        Province = Provinsi
        ProvinceMenu = Provinsi
        Purchase = FakturBeli
        PurchaseForm = FakturBeli
        PurchaseInvoice = FakturBeli
        PurchaseOrder = POBarang
        PurchaseOrderReceive = PenerimaanBarang
        PurchaseRequest = PermintaanPembelian
        PurchaseRequisition = PermintaanPembelian
        PurchaseReturn = ReturBeli
        ''' <summary>
        ''' Quarter and SalaryNumberChanges both resolve to 110 through ChangeSN, giving three names
        ''' for one code.
        ''' </summary>
        Quarter = ChangeSN
        Queue = Antrian
        QueueDepartment = AntrianDepartment
        ReceivedItemTab = PenerimaanBarang
        ReceivedItems = PenerimaanBarang
        ReceivingPacket = Receiving
        Receivings2 = Receiving
        RecurringJournal = Recurring
        RecurringTabPage = Recurring
        RequestInfo = POSRequestInfo
        Reservasi = RoomReservation
        Role = Roles
        RolePermission = Roles
        Room = Rooms
        SalaryNumberChanges = ChangeSN
        Sales = FakturJual
        SalesDetail = FakturJual
        SalesDownPayment = DPPenjualan
        SalesInvoice = FakturJual
        SalesOrder = SO
        SalesReceipt = Pelunasan
        SalesReturn = ReturJual
        SalesmanAttendance = SalesmanAttendence
        SerialNumber = SN
        Service = Jasa
        ServiceWorkOrderHistory = ServiceHistory
        Shipment = Shipping
        Shipping2 = Shipping
        ShippingMethod = Pengiriman
        StatusRoomDaily = RoomStatus
        StatusTableDaily = TableStatus
        StatusTherapystDaily = TherapystStatus
        SupplierDP = DPPembelian
        SupplierDownPayment = DPPembelian
        SupplierPayment = Pembayaran
        SupplierType = TipeSupplier
        SupplierTypes = TipeSupplier
        TAKSTAT = TherapystStatus
        Table_He_Meja = Table
        Tax = Pajak
        Taxes = Pajak
        Team = SalesTeam
        Teknisi = Technician
        Terms = SyaratPembayaran
        Therapyst = Therapist
        Ticket_Department = TicketDepartment
        TipeTeknisi = TechnicianType
        TipeVoucher = VoucherType
        TransactionPointType = JenisTransaksiPoin
        TransferIn = BarangMasuk
        TransferOut = BarangKeluar
        User = Users
        VoucherAddition = Voucher
        VoucherArchive = Voucher
        Warehouse = Gudang
        WarehouseForm = Gudang
        WarehouseTransfer = Mutasi
        WorkOrderService = ServiceWorkOrder
        WorkOrderView = WorkOrder
        billofmaterialtabpage = BillOfMaterial
        bkLokerStatus = LockerStatus
        buildingtower = Area
        frmCurrencies = MataUang
        frmDataLog = HistoryPoint
        frmPOSSales = POSSales
        frmSupplierTypes = TipeSupplier
        frmTaxes = Pajak
        frmTerms = SyaratPembayaran
        frmTransaksiReservasi = TableReservation
        tblTemplate = Template
        ''' <summary>
        ''' The literals from here to the end skip 119, 122 to 124, 129, 130, 132, 137 and 138. The
        ''' largest is 139, so a number above 139 is clear of every existing member.
        ''' </summary>
        CustomReportNo = 118
        f01_Travel = 120
        f03_ServiceReport = 121
        Log = 125
        Message = 126
        MessageTabPage = 127
        POSAtm = 128
        PurchasePriceSchedule = 131
        ''' <summary>
        ''' This member shares its name with the enclosing Query class. Enum members are reached
        ''' only through their type, as ModuleItemTypes.Query, so the member does not hide the class
        ''' name.
        ''' </summary>
        Query = 133
        ReceivingItem = 134
        ReportNo = 135
        RmaList = 136
        TechnicianGroup = 139
    End Enum
    ''' <summary>
    ''' Distinct codes run from Rekonsiliasi (1) to AllowChangeBranchInCustomerDownPayment (155)
    ''' without a gap. The aliases after them reuse those codes, and the literals from 156 to 172
    ''' add the rest, leaving 158, 166, 167 and 171 unused.
    ''' </summary>
    Public Enum OtherModuleItemTypes
        Rekonsiliasi = 1
        BukuBank = 2
        Reminder = 3
        TutupPeriode = 4
        EksportPos = 5
        POSScreen = 6
        CheckInOut = 7
        AllowValidateAdjusment = 8
        AllowValidatePurchaseRequisition = 9
        AllowValidatePurchaseOrder = 10
        AllowValidateRI = 11
        AllowValidatePurchase = 12
        AllowValidatePurchaseReturn = 13
        AllowValidateSalesQuotation = 14
        AllowValidateSalesOrder = 15
        AllowValidateDO = 16
        AllowValidateSales = 17
        AllowValidateSalesReturn = 18
        LockSalesDate = 19
        LockCustomerPaymentDate = 20
        AllowValidateShipping = 21
        AllowValidateReceiving = 22
        IzinkanSinkron = 23
        AllowEditValidateAdjusment = 24
        AllowEditValidatePR = 25
        AllowEditValidatePO = 26
        AllowEditValidateRI = 27
        AllowEditValidatePurchase = 28
        AllowEditValidatePurchaseReturn = 29
        AllowEditValidateSQ = 30
        AllowEditValidateSO = 31
        AllowEditValidateDO = 32
        AllowEditValidateSales = 33
        AllowEditValidateSalesReturn = 34
        AllowEditValidateShipping = 35
        AllowEditValidateReceiving = 36
        BrowsevalidatePQ = 37
        BrowsevalidatePO = 38
        BrowsevalidatePurchase = 39
        BrowsevalidateSQ = 40
        BrowsevalidateSO = 41
        BrowsevalidateSales = 42
        BrowsevalidateRI = 43
        BrowsevalidateDO = 44
        ''' <summary>
        ''' EditInvoicePrefixCustomerDP, InvoicePreview, MaterialReleaseAuthorizePreview and
        ''' POPurchasePrint all resolve to 45 through this member.
        ''' </summary>
        LockPreview = 45
        ''' <summary>
        ''' ClosingPerioded further down resolves to 46 through this member, not to TutupPeriode
        ''' (4). The name that reaches 4 is TutupBuku.
        ''' </summary>
        LockDPCustomerDate = 46
        LockDPSupplierDate = 47
        LockSalesQuotationDate = 48
        LockPurchaseRequisitionDate = 49
        LockReceivedItemDate = 50
        LockDeliveryOrderDate = 51
        LockPurchaseReturnDate = 52
        LockPurchaseOrderDate = 53
        LockPurchaseDate = 54
        LockShippingDate = 55
        LockReceivingDate = 56
        LockSalesOrderDate = 57
        LockSalesReturnDate = 58
        LockSupplierPaymentDate = 59
        LockAdjustmentdate = 60
        LockOtherPaymentDate = 61
        LockOtherDepositDate = 62
        HideSalesCOGSInfoLabel = 63
        PembayaranCash = 64
        PelunasanCash = 65

        LockMaterialReleaseDate = 66
        LockMaterialResultDate = 67
        LockWODate = 68
        Konsolidasi = 69
        LockJournalDate = 70
        LockItemTrfInDate = 71
        LockItemTrfOutDate = 72
        LockProductionDate = 73

        Membership = 74
        SettingMembership = 75

        POSCafe = 76
        KitchenModul = 77
        EditPOSRetail = 78

        PlafonAuthorize = 79

        SetOnCleanRoomkeAvailable = 80
        ImportPOS = 81

        SetVoidPOSSales = 82

        UpdateAllCustomerByCustomerType = 83

        BolehRespon = 84
        BolehClose = 85

        ''' <summary>
        ''' Seventeen aliases below resolve to 86, among them PrintAuthorize, PrintControl, Sales
        ''' and BillOfMaterial. Any of them passes on 86, which is indistinguishable from
        ''' TidakBolehRePrint.
        ''' </summary>
        TidakBolehRePrint = 86

        BolehKirimSMSulangTahun = 87
        BolehKirimSMSSalesDueDateTelahJatuhTempo = 88
        BolehKirimSMSMemberAkanExpired = 89

        ''' <summary>
        ''' USER, CollectorUser and ActivityHistory further down resolve to 90, 91 and 92, one to
        ''' each of these three members.
        ''' </summary>
        TampilkanUserPadaSalesman = 90
        TampilkanUserPadaCollector = 91
        TampilkanUserPadaCustomer = 92
        BolehSetSalesmanDefaultRole = 93
        BolehSetCollectorDefaultRole = 94
        BolehSetCustomerDefaultRole = 95
        AllowGantiTanggalTicket = 96
        AllowGantiTanggalServiceWorkOrder = 97
        AllowServiceWorkOrderNew = 98
        AllowServiceWorkOrderproses = 99
        AllowServiceWorkOrderwaitingCustomerInformation = 100
        AllowServiceWorkOrderReject = 101
        AllowServiceWorkOrderOnProgress = 102
        AllowServiceWorkOrderFinish = 103
        AllowServiceWorkOrderCalling = 104
        AllowServiceWorkOrderCancel = 105
        AllowServiceWorkOrderCalled = 106
        AllowServiceWorkOrderWasted = 107
        AllowServiceWorkOrderPreparing = 108
        AllowServiceWorkOrderIndent = 109
        AllowServiceWorkOrderStatusSetting = 110
        ViewUserAttendances = 111
        ViewUserAttendanceImages = 112
        MyTicket = 113
        AllowCancelIndent = 114
        AllowCloseSO = 115
        AllowClosePO = 116
        AllowCopyGridview = 117
        SNInformation = 118
        DisableSetupKolomCustomer = 119
        DisableSetupKolomProduct = 120
        DisableSetupKolomSupplier = 121
        MenuServisWorkOrderProses = 122
        IzinkanBatal = 123
        BolehBayarPOSCafe = 124
        ''' <summary>
        ''' allowprinteditvalidatednotValid and InvoiceFormBlockPrintHasValidate alias this member
        ''' to 125. allowPrinteditValidatedObjectNotByUser is the separate literal 156.
        ''' </summary>
        BolehPreviewPrintDataYangSudahValidasi = 125

        MenuSalesPriceSchedule = 126
        MenuPurchasePriceSchedule = 127

        Dashboard = 128
        TampilkanModalPadaProduk = 129
        ResendPassword = 130
        ResendPasswordSMS = 131

        ''' <summary>
        ''' The AllowChangeBranchIn members run from 132 to 155, one per transaction kind.
        ''' CanChangeBranchTransaction, ChooseBranch and ChangeBranchTransaction alias single codes
        ''' among them (138, 153 and 155), so each matches only that one kind's code.
        ''' </summary>
        AllowChangeBranchInJurnal = 132
        AllowChangeBranchInBudget = 133
        AllowChangeBranchInAdjustment = 134
        AllowChangeBranchInSalesOrder = 135
        AllowChangeBranchInDeliveryOrder = 136
        AllowChangeBranchInSales = 137
        AllowChangeBrancInSalesReturn = 138
        AllowChangeBranchInCustomerPayment = 139
        AllowChangeBranchInPurchaseOrder = 140
        AllowChangeBranchInReceivedItem = 141
        AllowChangeBranchInPurchase = 142
        AllowChangeBranchInPurchaseReturn = 143
        AllowChangeBranchInSupplierPayment = 144
        AllowChangeBranchInOtherPayment = 145
        AllowChangeBranchInOtherDeposit = 146
        AllowChangeBranchInWorkOrder = 147
        AllowChangeBranchInFixedAsset = 148
        AllowChangeBranchInProduction = 149
        AllowChangeBranchInMaterialRelease = 150
        AllowChangeBranchInMaterialResult = 151
        AllowChangeBranchInItemTransferIn = 152
        AllowChangeBranchInItemTransferOut = 153
        AllowChangeBranchInSupplierDownPayment = 154
        AllowChangeBranchInCustomerDownPayment = 155

        ' Names the callers use for the members above, then the callers' members that none above stands for
        ActivityHistory = TampilkanUserPadaCustomer
        allowprinteditvalidatednotValid = BolehPreviewPrintDataYangSudahValidasi
        ''' <summary>
        ''' This is the first literal past 155. VB ignores case in names, so this member and
        ''' allowprinteditvalidatednotValid are distinct only because their letters differ, not
        ''' their capitals.
        ''' </summary>
        allowPrinteditValidatedObjectNotByUser = 156
        AuthorizeReprintSales = TidakBolehRePrint
        BatalIndent = AllowCancelIndent
        BillOfMaterial = TidakBolehRePrint
        CanChangeBranchTransaction = AllowChangeBrancInSalesReturn
        CekMembershipPelanggan = Membership
        CentralizePrint = TidakBolehRePrint
        ChangeBranchTransaction = AllowChangeBranchInCustomerDownPayment
        ChangeCustomerDP = 157
        CheckIn = CheckInOut
        ChooseBranch = AllowChangeBranchInItemTransferOut
        CloseSOStatus = AllowCloseSO
        CloseTicket = BolehClose
        ClosingPerioded = LockDPCustomerDate
        CollectorUser = TampilkanUserPadaCollector
        CustomerAssignment = BolehSetCustomerDefaultRole
        CustomerItems = 159
        CustomerMembership = Membership
        DonotHaveReprintSales = TidakBolehRePrint
        EditInvoicePrefixCustomerDP = LockPreview
        EditSalesr = AllowEditValidateSalesReturn
        EditSalesReturn = 160
        EditSalesReturnDate = LockSalesReturnDate
        EditShippingDate = LockShippingDate
        Expired = 161
        Faktur_Penerimaan_Kas_Pelunasan_Supplier = TidakBolehRePrint
        FastForm = 162
        ForcedTransaction = 163
        FormNonCabang = 164
        HideClosePurchase = AllowClosePO
        InvoiceFormBlockPrintHasValidate = BolehPreviewPrintDataYangSudahValidasi
        InvoiceFormSavePrintOnly = 165
        InvoicePreview = LockPreview
        ItemTransferAddDate = LockItemTrfOutDate
        KolektorAssignment = BolehSetCollectorDefaultRole
        MaterialReleaseAuthorizePreview = LockPreview
        MaterialReleaseBranchEnabled = AllowChangeBranchInMaterialResult
        MaterialReleaseChangeBranch = AllowChangeBranchInMaterialRelease
        MaterialReleaseChangeDate = LockMaterialReleaseDate
        MaterialResultChangeEnabled = LockMaterialResultDate
        MaterialResultPrint = TidakBolehRePrint
        MultiValiateTransaction = AllowValidateSalesReturn
        MyCloseTicket = BolehClose
        MyData = MyTicket
        MyRespontiket = BolehRespon
        POPurchasePrint = LockPreview
        Print_Without_Opearator_Authorize = TidakBolehRePrint
        PrintAuthorize = TidakBolehRePrint
        PrintControl = TidakBolehRePrint
        PrintInvoiceSalesIndicator = TidakBolehRePrint
        PrintMaterialRelease = TidakBolehRePrint
        PrintSalesQuotation = TidakBolehRePrint
        ProspectiveCustomer = DisableSetupKolomCustomer
        PurchaseRequisitionPrintLog = TidakBolehRePrint
        repostdate = LockPurchaseRequisitionDate
        ReprintItemTransferOut = TidakBolehRePrint
        ReprintReceiving2 = TidakBolehRePrint
        ResponseTicket = BolehRespon
        Sales = TidakBolehRePrint
        SalesmanAssignment = BolehSetSalesmanDefaultRole
        SalesOrderTracking = 168
        ServiceWorkOrderItemOut = 169
        SetServisWorkOrderStatus = AllowServiceWorkOrderStatusSetting
        Shippings = AllowValidateShipping
        SNInfo = SNInformation
        SyncDataMaster = IzinkanSinkron
        TabelRekeningBankBeginBalance = 170
        TotalPrintinInvoice = TidakBolehRePrint
        TutupBuku = TutupPeriode
        ''' <summary>
        ''' VB names ignore case, so USER counts as User. A second member spelled User in this enum
        ''' would clash and not compile.
        ''' </summary>
        USER = TampilkanUserPadaSalesman
        ProductCombination = 172
        ''' <summary>
        ''' Last member. It resolves to AllowValidatePurchaseRequisition (9), not to any other
        ''' AllowValidate code.
        ''' </summary>
        Validation = AllowValidatePurchaseRequisition
    End Enum
    ''' <summary>
    ''' Integer-based, with five distinct codes from 1 to 5 and no aliases. A stored 0 or 6 converts
    ''' without error but matches no member.
    ''' </summary>
    Public Enum ServiceStatus
        Diterima = 1
        Batal = 2
        DiPerbaiki = 3
        Diganti = 4
        Dikembalikan = 5
    End Enum
    ''' <summary>
    ''' ReceivingModel and ShippingModel below have the same names and numbers. As separate types,
    ''' they need an explicit conversion between them under Option Strict On.
    ''' </summary>
    Public Enum ReceivingModel As Byte
        Model1 = 1
        Model2 = 2
    End Enum
    Public Enum ShippingModel As Byte
        Model1 = 1
        Model2 = 2
    End Enum
    ''' <summary>
    ''' This enum holds a single member, so 1 is its only named value. Any other number cast to the
    ''' type has no name.
    ''' </summary>
    Public Enum EnumTableType
        Table = 1

    End Enum
    ''' <summary>
    ''' Byte-based, with ByMaster 1 and ByItem 2. TaxChargeCalcType also uses 1 and 2 but for
    ''' different names, so equal numbers do not make the two types interchangeable.
    ''' </summary>
    Public Enum EnumTaxCalcType As Byte
        ByMaster = 1
        ByItem = 2
        ' Names the callers use for the members above
        TaxItem = ByItem
    End Enum
    ''' <summary>
    ''' Six Byte codes from 1 to 6, with no aliases. Each line states its own value, so moving
    ''' members around does not renumber them.
    ''' </summary>
    Public Enum EnumTableStatus As Byte
        Available = 1
        Reserve = 2
        InOrder = 3
        OutOfOrder = 4
        Merged = 5
        Bill = 6

    End Enum
    ''' <summary>
    ''' Byte codes from 1 to 5. Available is 1 here as in EnumTableStatus, but the two are different
    ''' types, so an equal number does not let a table status stand for a therapist status without
    ''' conversion.
    ''' </summary>
    Public Enum EnumTherapystStatus As Byte
        Available = 1
        Ready = 2
        NotAvailable = 3
        OnJob = 4
        OnBook = 5

    End Enum
    ''' <summary>
    ''' Integer-based, with six distinct codes from 1 to 6. The aliases below reuse 2 to 5, so
    ''' Enum.GetNames returns ten names while only six values exist.
    ''' </summary>
    Public Enum EnumTicketStatus
        Open = 1
        Replied = 2
        Closed = 3
        Respon = 4
        OnProses = 5
        ' Named by its caller; numbered after the members above.
        MenungguBarang = 6

        ' Names the callers use for the members above
        Close = Closed
        OnProcess = OnProses
        Reply = Replied
        Response = Respon
    End Enum

    ''' <summary>
    ''' Byte codes Saldo 1 and Point 2. A default-initialised field holds 0, which is neither.
    ''' </summary>
    Public Enum EnumWalletType As Byte
        Saldo = 1
        Point = 2
    End Enum
    ''' <summary>
    ''' COD is the only member, so 1 is the only named value of this Byte type.
    ''' </summary>
    Public Enum EnumTerms As Byte
        COD = 1
    End Enum
    ''' <summary>
    ''' Integer codes from 1 to 3, with no aliases. Nilai, Persentase and SpecialPrice are the only
    ''' named values.
    ''' </summary>
    Public Enum EnumVoucherKind

        Nilai = 1
        Persentase = 2
        SpecialPrice = 3
    End Enum 'jenis voucher untuk potongan harga/jasa
    ''' <summary>
    ''' Codes from 1 to 3. Adjusment must be written with this exact spelling, since VB matches
    ''' names by their letters.
    ''' </summary>
    Public Enum EnumTransactionPoint
        ViaPos = 1
        ViaSystem = 2
        Adjusment = 3
    End Enum
    ''' <summary>
    ''' Byte codes from 1 to 5. Several names recur in ModuleItemTypes with other numbers: Supplier
    ''' is 2 here and 4 there, and Teknisi is 5 here and 102 there.
    ''' </summary>
    Public Enum EnumUserSourceNo As Byte
        Pelanggan = 1
        Supplier = 2
        Salesman = 3
        Kolektor = 4
        Teknisi = 5
    End Enum
    ''' <summary>
    ''' Integer codes from 1 to 3. NoUpdate is 1, not 0, so a default-initialised field does not
    ''' equal NoUpdate.
    ''' </summary>
    Public Enum EnumUpdatePOSType
        NoUpdate = 1
        UpdateWarehouse = 2
        UpdateWarehouseAndMaster = 3
    End Enum
    ''' <summary>
    ''' Both (3) equals User Or Department numerically, so a bitwise combination of the two yields
    ''' the named Both value.
    ''' </summary>
    Public Enum EnumTicketDestinationNo As Byte
        User = 1
        Department = 2
        Both = 3
    End Enum
    ''' <summary>
    ''' Byte codes from 1 to 4. Closed is 3 here as in EnumTicketStatus, yet the two remain
    ''' different types.
    ''' </summary>
    Public Enum WOStatus As Byte
        WaitingList = 1
        OnProgress = 2
        Closed = 3
        ' Named by its caller; numbered after the members above.
        Posted = 4
    End Enum

#End Region

    ''' <summary>
    ''' Declares the sender-and-argument signature for events of this kind. Because it is nested in
    ''' Query, code outside the class names it Query.ErrorOccurredEventHandler, and RaiseEvent on an
    ''' event with no handlers attached does nothing.
    ''' </summary>
    Public Delegate Sub ErrorOccurredEventHandler(ByVal sender As Object, ByVal e As ErrorInfo)

    ''' <summary>
    ''' This signature has the same shape as ErrorOccurredEventHandler but takes
    ''' OverLossMarginEventArgs. VB relaxed delegate conversion also lets AddHandler accept a
    ''' handler method declared with no parameters.
    ''' </summary>
    Public Delegate Sub OverLossMarginEventHandler(ByVal sender As Object, ByVal e As OverLossMarginEventArgs)

    ''' <summary>
    ''' When several handlers are attached to one event of this type, the delegate calls them in the
    ''' order they were added. An exception thrown in one stops the handlers after it.
    ''' </summary>
    Public Delegate Sub OverLimitWarningEventHandler(ByVal sender As Object, ByVal e As OverLimitWarningEventArgs)

End Class
#End Region

End Namespace
