' Fills the report form's pivot grid and plain grid from one DataTable whose rows depend on the
' current QueryID, FromDate and Todate. RefreshData first sets a role condition chosen per query
' through FilterDataRole. Then, when a start date is set and BISGlobalFunction.NeedDateFilter
' allows it, it folds a date-range clause into that condition through SQL.PutAndOrWhere. The
' finished Condition text goes either to a dedicated SQL report builder or, for an ID without one,
' to SQL.SelectInherit. The order matters: the role step assigns Condition outright, the date step
' builds on it, and the fetch reads the result, so running the date step first would have its
' clause overwritten.
Imports ZENTAVIO.AlriVio

Partial Class AdvanceReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Rebuilds the data on each call and gives both controls a new table as their DataSource;
    ''' nothing is kept between calls, so it can be called again after QueryID or either date
    ''' changes. It reads three form members: QueryID picks the branch in all three Select blocks,
    ''' FromDate decides whether a date filter is built, and Todate supplies the upper bound. A call
    ''' made while neither control has a window handle does nothing at all.
    ''' </summary>
    Public Sub RefreshData()
        ' The work runs once either control has a window handle. OrElse stops at the first True,
        ' so GridControl1's handle is checked only when the pivot grid has none. If neither handle
        ' exists yet, no query runs and both DataSource values keep whatever an earlier call set.
        If (PivotGridControl1.IsHandleCreated = True) OrElse GridControl1.IsHandleCreated Then

            ' Left unassigned here and set to an empty DataTable just before the fetch. That way
            ' the one fetch branch that may assign nothing, the stock recap with no start date,
            ' still leaves a table to name and bind.
            Dim dt As DataTable

            ' Condition starts as the empty string, and any QueryID without a case in the role
            ' Select keeps it; such IDs get no role restriction, and the date step then builds on
            ' empty text. The WorkOrder branch tests for exactly this empty value to tell "no
            ' restriction" apart from a returned clause.
            Dim Condition As String = ""

            ' Chooses, per QueryID, which of FilterDataRole's six Boolean flags to set, and the
            ' returned text replaces Condition outright. The flag pattern is the only thing that
            ' differs between cases. Most cases set only the first flag; others set only the
            ' second, third, fourth or fifth; a few set two flags together; PIPH alone sets the
            ' sixth. Select Case runs only the first branch that matches, so an ID listed twice
            ' would get only its first branch's flags.
            Select Case QueryID
                Case EnumBISQueries.PurchaseOrderListing
                    ' PurchaseOrderListing sets only the fourth flag. At this point the returned
                    ' text is the whole Condition; if the date step runs, the RefDate range for
                    ' this ID is joined onto it afterwards rather than replacing it.
                    Condition = FilterDataRole(False, False, False, True, False, False)
                Case EnumBISQueries.ExpenseOutstanding
                    Condition = FilterDataRole(False, False, False, True, False, False)
                Case EnumBISQueries.ReleaseOrderListing
                    ' ReleaseOrderListing sets only the first flag, the pattern most cases here
                    ' share. Its date range is later built on AdjustmentDate, a column that
                    ' CustomerPaymentListing, CapitalListing and CashExpenseListing also use.
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.CustomerPaymentListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.CapitalListing
                    Condition = FilterDataRole(False, False, False, True, False, False)
                Case EnumBISQueries.CashExpenseListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.SalesReturnListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.CashierRegisterListing
                    ' CashierRegisterListing sets only the second flag. Its later date clause
                    ' casts CheckInTime to Date, so the role text built here is combined with a
                    ' day-level comparison.
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.TransferIndentRequest
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.CustomerPointBalance
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.VehiclePaymentStatus
                    Condition = FilterDataRole(False, False, False, True, False, False)
                Case EnumBISQueries.CreditNoteListing
                    Condition = FilterDataRole(False, False, False, True, False, False)
                Case EnumBISQueries.OutstandingDownPayment
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.SOSO
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.ServiceInfoListing
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.PointHistoryListing
                    ' PointHistoryListing and PointPurchaseHistoryListing set only the fifth flag.
                    ' Both later filter on CustomerPaymentDate, as PointBalance does, although
                    ' PointBalance sets the second flag instead.
                    Condition = FilterDataRole(False, False, False, False, True, False)
                Case EnumBISQueries.PointPurchaseHistoryListing
                    Condition = FilterDataRole(False, False, False, False, True, False)
                Case EnumBISQueries.PointBalance
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.Delivery
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PurchaseReturnListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                ' PartInfo has an empty body. Visual Basic Case branches do not fall through, so
                ' the DeliveryReceived call on the next line does not run for it and Condition
                ' stays empty; at most the DeliveryDate range added later restricts this query.
                Case EnumBISQueries.PartInfo
                Case EnumBISQueries.DeliveryReceived
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PIPR
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.WorkOrder
                    ' Its query reads Products only inside its derived table, so the role's products are
                    ' picked from Products and matched on the lines' ProductNo.
                    Condition = FilterDataRole(True, False, False, False, False, False)
                    ' With an empty role result, the If is skipped and WorkOrder keeps no role
                    ' filter. With a result R, Condition becomes " WHERE " & ProductNo & " IN
                    ' (SELECT " & ProductNo & " FROM " & Product & R & ")", so R must be text that
                    ' can follow a table name inside a subquery. The date step later passes this
                    ' whole text, together with the StartDate range, to PutAndOrWhere.
                    If Condition <> "" Then Condition = " WHERE " & DbColumns.ProductNo & " IN (SELECT " & DbColumns.ProductNo & " FROM " & DbTable.Product & Condition & ")"
                Case EnumBISQueries.TermPayable
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.ItemTransferInTransit
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ItemTransferInListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.SalesMonitoring
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.BOP
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.CashierDepositListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.Production
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.JournalInventory
                    Condition = FilterDataRole(False, False, False, True, False, False)
                Case EnumBISQueries.PIPH
                    ' PIPH is the only query that sets the sixth flag, together with the first.
                    ' Its date range is later built on SalesDate.
                    Condition = FilterDataRole(True, False, False, False, False, True)
                ' ChequeListing has an empty body, and since Case branches do not fall through,
                ' the ItemTransferOutListing call below does not apply to it. Its Condition stays
                ' empty until the ChequeDate range is added, and only when the date step runs.
                Case EnumBISQueries.ChequeListing
                Case EnumBISQueries.ItemTransferOutListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ConsignmentOutListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ConsignmentReturnListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ProductionResultListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.WorkOrderResultListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ResultAnalysis
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.SalesDeliveryListing
                    Condition = FilterDataRole(False, False, False, True, False, False)
                Case EnumBISQueries.DepositListing
                    Condition = FilterDataRole(False, False, False, True, False, False)
                Case EnumBISQueries.SalesReturnDeliveryListing
                    Condition = FilterDataRole(False, False, False, True, False, False)
                Case EnumBISQueries.RecurringSalesListing
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.SalesDetailSalesman
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.TermReceivable
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PurchaseOrderDetail
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.StockAgingListing
                    ' StockAgingListing sets the first and second flags together, as
                    ' SalesDetailCategory, SalesReturnAnalysisByItem, SalesReturnDetail, SNBilling
                    ' and CustomerServiceTypeBalance also do. FilterDataRole receives both in one
                    ' call, so its single result already covers both flags.
                    Condition = FilterDataRole(True, True, False, False, False, False)
                Case EnumBISQueries.SalesDetailProduct
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.SalesDetailCategory
                    Condition = FilterDataRole(True, True, False, False, False, False)
                Case EnumBISQueries.SOSS
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.SalesDetailCustomer
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.ARAP
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PointMutationReport
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.UnClosedServiceBalance
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.SalesInvoice
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.CashPurchase
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ProductionPerformance
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ProductionSummary
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ProductionListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ProductionReturnListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ConsignmentInListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.CustomerInfo
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.Promo
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PointUsageListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PurchaseAnalysisBySupplier
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PurchaseAnalysis
                    ' PurchaseAnalysis sets only the third flag, as PurchaseOrderAnalysis,
                    ' PurchaseReturnAnalysisBySupplier, GoodsReceivedBySupplier,
                    ' CreditNoteExtractListing, SOSI and PajakMasukanListTahunan do.
                    ' PurchaseAnalysisBySupplier and PurchaseAnalysisByItem set the first flag
                    ' instead, although all three later filter on PurchaseDate.
                    Condition = FilterDataRole(False, False, True, False, False, False)
                Case EnumBISQueries.OrderAcceptance
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.OrderRequirement
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PurchaseOrderAnalysis
                    Condition = FilterDataRole(False, False, True, False, False, False)
                Case EnumBISQueries.PurchaseReturnAnalysis
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PurchaseReturnAnalysisByItem
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PurchaseReturnAnalysisBySupplier
                    Condition = FilterDataRole(False, False, True, False, False, False)
                Case EnumBISQueries.PurchaseReturnDetail
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PurchaseAnalysisByItem
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.GoodsReceivedListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.GoodsReceivedAnalysis
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.GoodsReceivedBySupplier
                    Condition = FilterDataRole(False, False, True, False, False, False)
                Case EnumBISQueries.SalesOrderListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.GoodsReceivedDetail
                    ' GoodsReceivedDetail is the only query that combines the first and third
                    ' flags. Its date range is later built on ReceivedDate, like the other
                    ' goods-received queries.
                    Condition = FilterDataRole(True, False, True, False, False, False)
                Case EnumBISQueries.SalesBillingListing
                    ' SalesBillingListing sets the first and fifth flags; SOSR,
                    ' SalesTargetProjection and PenjualanDetailGroupByProduct use the same pair.
                    ' Billing and VehicleServiceSPKListing set the fifth flag alone.
                    Condition = FilterDataRole(True, False, False, False, True, False)
                Case EnumBISQueries.SOSR
                    Condition = FilterDataRole(True, False, False, False, True, False)
                Case EnumBISQueries.SalesTargetProjection
                    Condition = FilterDataRole(True, False, False, False, True, False)
                Case EnumBISQueries.Billing
                    Condition = FilterDataRole(False, False, False, False, True, False)
                Case EnumBISQueries.VehicleServiceSPKListing
                    Condition = FilterDataRole(False, False, False, False, True, False)
                Case EnumBISQueries.SalesOrderAnalysis
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.OrderAgeingDetail
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PurchaseOrderOutstanding
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.SupplierPointBalance
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.QuotationListing
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.QuotationAnalysis
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.SalesReturnAnalysis
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.SalesReturnAnalysisByItem
                    Condition = FilterDataRole(True, True, False, False, False, False)
                Case EnumBISQueries.SalesReturnAnalysisByCustomer
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.SalesReturnDetail
                    Condition = FilterDataRole(True, True, False, False, False, False)
                Case EnumBISQueries.SNBilling
                    Condition = FilterDataRole(True, True, False, False, False, False)
                Case EnumBISQueries.SNKardex
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.SNStockAging
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.ServiceWorkOrderListing
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.CustomerServiceTypeHistoryListing
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.ServiceVehicleHistoryListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.CustomerServiceTypeBalance
                    Condition = FilterDataRole(True, True, False, False, False, False)
                Case EnumBISQueries.DecisionQuotationListing
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.RequestQuotationListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.SalesDetailRevenue
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.CreditNoteExtractListing
                    Condition = FilterDataRole(False, False, True, False, False, False)
                Case EnumBISQueries.SOSI
                    Condition = FilterDataRole(False, False, True, False, False, False)
                Case EnumBISQueries.PointSource
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.ProductSalesListing
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.BailoutTicketListing
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.ProductStock
                    Condition = FilterDataRole(False, False, False, False, True, False)
                Case EnumBISQueries.PurchaseDiscountListing
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.ServiceVehicleBalance
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.CashExpense
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.WarehouseTransferInListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.WarehouseTransferOutListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.WarehouseTransferInTransit
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ScheduleProductionItem
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ProductionPlanListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.BalanceSheet
                    Condition = FilterDataRole(False, False, False, True, False, False)
                ' A comma list in a Case matches any one of its IDs, so these eight share one
                ' call. None of them has a case in the date Select. The profit-loss builders in
                ' the fetch Select instead take FromDate and Todate as separate arguments beside
                ' this Condition, and ProductConsolidation's builder takes Condition alone.
                Case EnumBISQueries.ProfitLossByProduct, EnumBISQueries.SNProfitLossByProduct, EnumBISQueries.SNProfitLoss, EnumBISQueries.JournalLabaRugiReportBrand, EnumBISQueries.ProfitLossJournalCategory, EnumBISQueries.SNProfitLossByBrand, EnumBISQueries.SNProfitLossByCategory, EnumBISQueries.ProductConsolidation
                    Condition = FilterDataRole(True, False, False, False, False, False)
                ' These four IDs set only the second flag. In the fetch Select,
                ' JournalLabaRugiReportBySales and ProfitLossBySalesCustomerType share their
                ' builders with ProfitLossByCustomer and ProfitLossByCustomerType, while the two
                ' SN IDs each have a builder of their own.
                Case EnumBISQueries.JournalLabaRugiReportBySales, EnumBISQueries.SNProfitLossByCustomer, EnumBISQueries.ProfitLossBySalesCustomerType, EnumBISQueries.SNProfitLossByCustomerType
                    Condition = FilterDataRole(False, True, False, False, False, False)
                ' These four set only the fifth flag. ProfitLossJournalLunasAVG and
                ' ProfitLossLunasFIFO go to the builders that take True as their third argument,
                ' and ProfitLossJournal and SNProfitLossByFaktur go to their own builders.
                Case EnumBISQueries.ProfitLossJournal, EnumBISQueries.SNProfitLossByFaktur, EnumBISQueries.ProfitLossJournalLunasAVG, EnumBISQueries.ProfitLossLunasFIFO
                    Condition = FilterDataRole(False, False, False, False, True, False)
                Case EnumBISQueries.PenjualanDetailGroupByProduct
                    Condition = FilterDataRole(True, False, False, False, True, False)
                ' Both recap IDs share this flag pattern and, further down, one builder,
                ' CreateLaporanRekapStock. That builder runs only when FromDate has a value.
                Case EnumBISQueries.RekapPersediaanListingGroupByProduct, EnumBISQueries.RekapPersediaanByUnit
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PajakKeluaranListTahunan
                    Condition = FilterDataRole(False, True, False, False, False, False)
                Case EnumBISQueries.PurchaseRequest
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.VarianceProductionReport
                    Condition = FilterDataRole(True, False, False, False, False, False)
                ' VariantProductionbyWO has an empty body and no case in the date Select, so
                ' CreateVariantProductionbyWO receives it with Condition still empty. The
                ' WIPInventorybyWorkOrder call on the next line does not apply to it.
                Case EnumBISQueries.VariantProductionbyWO
                Case EnumBISQueries.WIPInventorybyWorkOrder
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.WorkOrderDetail
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.PajakMasukanListTahunan
                    Condition = FilterDataRole(False, False, True, False, False, False)
                Case EnumBISQueries.VehiclePaymentListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.EmployeeInfoListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.EmployeeAccessoriesListing
                    Condition = FilterDataRole(True, False, False, False, False, False)
                Case EnumBISQueries.ChangeSNListing
                    ' This is the last role case. Any QueryID not named in this Select, such as
                    ' TrialBalance, the Region, Salesman, SalesTeam, Warehouse and Branch
                    ' profit-loss IDs, or WIPReport, leaves with Condition empty.
                    Condition = FilterDataRole(True, False, False, False, False, False)
            End Select


            ' The date filter is built only when a start date is set. Todate is read through
            ' .Value without a HasValue check, so it must hold a value whenever FromDate does, or
            ' Nullable.Value throws InvalidOperationException. With FromDate empty, Condition
            ' keeps just the role text, and the builders in the fetch Select still receive
            ' FromDate and Todate unchanged.
            If FromDate.HasValue Then
                ' NeedDateFilter decides per QueryID whether a date clause belongs in Condition.
                ' When it returns False, the role text is used as is even though a date is set.
                ' Builders that take the dates as arguments still get them either way.
                If BISGlobalFunction.NeedDateFilter(QueryID) Then

                    ' Each case appends a range on the column that holds that query's date. The
                    ' usual form is "column >= from AND column <= to", inclusive at both ends:
                    ' with a range of day 10 to day 20, rows on day 10 and day 20 are kept and a
                    ' row on day 21 is not. Both bounds are quoted literals in
                    ' MySettings.InternationalDateFormat, except the last three cases, which use
                    ' yyyy-MM-dd. IDs without a case here keep Condition as the role step left it.
                    Select Case QueryID

                        Case EnumBISQueries.PurchaseOrderListing
                            ' PutAndOrWhere takes the current Condition and the new clause and
                            ' returns the combined text, which replaces Condition. Passing
                            ' Condition in, rather than assigning the clause alone, is what keeps
                            ' the role restriction set by the first Select.
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.RefDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ReleaseOrderListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.AdjustmentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.CustomerPaymentListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.AdjustmentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.CapitalListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.AdjustmentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.CashExpenseListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.AdjustmentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.AdjustmentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.CashierRegisterListing
                            ' Casting CheckInTime to Date drops its time of day before comparing,
                            ' so the end day counts in full: a check-in at 15:30 on day 20 becomes
                            ' day 20 and passes "<= day 20". Compared uncast against a date-only
                            ' literal, a value with a time part on day 20 would be later than that
                            ' day's start and fail the upper bound.
                            Condition = SQL.PutAndOrWhere(Condition, "Cast( " & DbColumns.CheckInTime & " As Date ) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbColumns.CheckInTime & " AS Date) <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.TransferIndentRequest
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.RefDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.VehiclePaymentStatus
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.RefDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.OutstandingDownPayment
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.DownPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DownPaymentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        ' TicketHistoryView has no role case, so for it this clause is the whole
                        ' Condition. ServiceInfoListing's clause is joined onto its second-flag
                        ' role text.
                        Case EnumBISQueries.ServiceInfoListing, EnumBISQueries.TicketHistoryView
                            Condition = SQL.PutAndOrWhere(Condition, "Cast( " & DbColumns.RefDate & " As Date ) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbColumns.RefDate & " AS Date) <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PointHistoryListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.CustomerPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PointPurchaseHistoryListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.CustomerPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PointBalance
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.CustomerPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.Delivery
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.DeliveryDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PurchaseReturnListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.DeliveryDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PartInfo
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.DeliveryDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.DeliveryReceived
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.DeliveryDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DeliveryDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PIPR
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.RefDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        ' WarehouseMutationAccumulation has no role case, so Condition is empty
                        ' when it reaches PutAndOrWhere and the UsageDate range is its only
                        ' restriction. ProductionRequest, MaterialRequestPPB, ItemTransferListing,
                        ' JournalHPP and other IDs that appear only in this Select are in the same
                        ' position.
                        Case EnumBISQueries.WarehouseMutationAccumulation
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.UsageDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.UsageDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.WorkOrder
                            ' For WorkOrder, Condition may already hold the ProductNo subquery
                            ' built in the role step. The StartDate range is combined with that
                            ' text here, so the query gets both the product restriction and the
                            ' date window.
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.StartDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.StartDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ProductionRequest
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.StartDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.StartDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.TermPayable
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.HistoryPointDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.HistoryPointDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ItemTransferInTransit
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ItemTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ItemTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ItemTransferInListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ItemTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ItemTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesMonitoring
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ItemTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ItemTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.MaterialRequestPPB
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ItemTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ItemTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.BOP
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ItemTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ItemTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.CashierDepositListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ItemTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ItemTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.Production
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ItemTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ItemTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ItemTransferListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ItemTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ItemTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.JournalInventory
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.JournalDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.JournalDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.JournalHPP
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.JournalDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.JournalDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PIPH
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PBListing
                            ' PBListing assigns Condition directly instead of going through
                            ' PutAndOrWhere. Because the role Select has no PBListing case,
                            ' Condition was empty here anyway. The resulting text begins with "
                            ' AND " and carries the SalesDate range only.
                            Condition = " AND " & DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"

                        Case EnumBISQueries.ChequeListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ChequeDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ChequeDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PartServiceListing
                            ' A row passes when its ExpiredDate falls in the range or when it has
                            ' no ExpiredDate at all. In SQL a NULL never satisfies ">=" or "<=",
                            ' so without the IS NULL test such rows would be dropped. With a range
                            ' of day 10 to day 20, a part expiring on day 15 and one with no
                            ' expiry are both kept, and one expiring on day 25 is not.
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.ExpiredDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ExpiredDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') OR " & DbColumns.ExpiredDate & " IS NULL")

                        Case EnumBISQueries.OnTimeEffectiveListing
                            ' A row matches when its period overlaps the range: its FromDate
                            ' column is on or before Todate and its ToDate column is on or after
                            ' FromDate. With a range of day 10 to day 20, a record running from
                            ' day 1 to day 30 is kept, as is one running from day 15 to day 40.
                            ' DbColumns.FromDate and DbColumns.ToDate name table columns here, not
                            ' the form's FromDate and Todate values.
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.FromDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ToDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "')")

                        Case EnumBISQueries.ItemTransferOutListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ReleaseDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReleaseDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ConsignmentOutListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ReleaseDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReleaseDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ConsignmentReturnListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ReleaseDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReleaseDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ItemAdjustmentListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ReleaseDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReleaseDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ProductionResultListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ResultDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ResultDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.WorkOrderResultListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ResultDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ResultDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ResultAnalysis
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ResultDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ResultDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ResultDetailListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ResultDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ResultDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.MessageLogListing
                            Condition = SQL.PutAndOrWhere(Condition, "Cast( " & DbColumns.MessageTime & " As Date ) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbColumns.MessageTime & " AS Date) <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesDeliveryListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.DepositDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DepositDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.DepositListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.DepositDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DepositDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesReturnDeliveryListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.PaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PaymentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.RecurringSalesListing
                            ' The column is qualified with the SalesDetail table name, so the
                            ' clause names that table's RecurringDate specifically. The role text
                            ' from the second flag is combined in front of it.
                            Condition = SQL.PutAndOrWhere(Condition, DbTable.SalesDetail & "." & DbColumns.RecurringDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbTable.SalesDetail & "." & DbColumns.RecurringDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesDetailSalesman
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.TermReceivable
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesDetailBrand
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PurchaseOrderDetail
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.OrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.OrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.StockAgingListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesDetailProduct
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesDetailCategory
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SOSS
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesDetailCustomer
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesDetailProductHistory
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ProductionPerformance
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ProductionDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ProductionDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ProductionSummary
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ProductionDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ProductionDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ProductionListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ProductionDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ProductionDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ProductionReturnListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ProductionDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ProductionDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        ' Unlike most cases, PromotionInfo's start column is tested against Todate
                        ' and its end column against FromDate. A promotion running from day 1 to
                        ' day 9 is dropped for a range of day 10 to day 20, because its ToDate is
                        ' before the start.
                        Case EnumBISQueries.PromotionInfo
                            ' Same overlap match as OnTimeEffectiveListing, here on StartDate
                            ' and ToDate. A promotion that spans the whole range is returned.
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.StartDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ToDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "')")

                        Case EnumBISQueries.PurchaseAnalysisBySupplier
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.PurchaseDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PurchaseAnalysis
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.PurchaseDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.OrderAcceptance
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.OrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.OrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.OrderRequirement
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.OrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.OrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PurchaseOrderAnalysis
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.OrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.OrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.RequisitionListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.RequisitionDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RequisitionDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.RequisitionOutstanding
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.RequisitionDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RequisitionDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PurchaseReturnAnalysis
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.PurchaseReturnDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseReturnDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PurchaseReturnAnalysisByItem
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.PurchaseReturnDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseReturnDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PurchaseReturnAnalysisBySupplier
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.PurchaseReturnDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseReturnDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PurchaseReturnDetail
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.PurchaseReturnDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseReturnDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PurchaseAnalysisByItem
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.PurchaseDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.QueueListing
                            ' QueueListing qualifies QueueDate with the Queue table name and casts
                            ' it to Date, and QueueHistoryListing casts the bare column.
                            ' QueueSummary, two cases below, compares QueueDate uncast, so if that
                            ' column holds a time of day, a value after the start of the last day
                            ' would fail its upper bound.
                            Condition = SQL.PutAndOrWhere(Condition, " CAST(" & DbTable.Queue & "." & DbColumns.QueueDate & " AS Date) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbTable.Queue & "." & DbColumns.QueueDate & " AS Date) <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.QueueHistoryListing
                            Condition = SQL.PutAndOrWhere(Condition, " CAST(" & DbColumns.QueueDate & " AS Date) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbColumns.QueueDate & " AS Date) <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.QueueSummary
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.QueueDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.QueueDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.GoodsReceivedListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ReceivedDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.GoodsReceivedAnalysis
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ReceivedDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.GoodsReceivedBySupplier
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ReceivedDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesOrderListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ShippingDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ShippingDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SellingRequestListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ShippingDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ShippingDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.GoodsReceivedDetail
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ReceivedDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ReceivedDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesBillingListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SOSR
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesTargetProjection
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.Billing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesVisitListing
                            ' A visit matches when its start day or its end day falls in the
                            ' range. With a range of day 10 to day 20, a visit from day 5 to day
                            ' 12 is kept through its end, and one from day 15 to day 25 through
                            ' its start. A visit from day 5 to day 25 matches neither test.
                            Condition = SQL.PutAndOrWhere(Condition, "( CAST(" & DbColumns.StartVisitDate & " AS Date) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbColumns.StartVisitDate & " AS Date) <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') OR ( CAST(" & DbColumns.EndVisitDate & " AS Date) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbColumns.EndVisitDate & " AS Date) <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "')")

                        Case EnumBISQueries.VehicleServiceSPKListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesOrderAnalysis
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.OrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.OrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.OrderAgeingDetail
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.OrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.OrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesOrderOutstanding
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.OrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.OrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PurchaseOrderOutstanding
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.OrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.OrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.QuotationListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.QuoteDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.QuoteDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.QuotationAnalysis
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.QuoteDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.QuoteDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesReturnAnalysis
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesReturnDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesReturnDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesReturnAnalysisByItem
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesReturnDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesReturnDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesReturnAnalysisByCustomer
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesReturnDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesReturnDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesReturnDetail
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesReturnDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesReturnDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SNBilling
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SNKardex
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SNStockAging
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ProductInfo
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ServiceHistoryDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ServiceHistoryDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ServiceFieldReportListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ServiceDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ServiceDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ServiceWorkOrderListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ServiceWorkOrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ServiceWorkOrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.VehicleInfoListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.RefDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.CustomerServiceTypeHistoryListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ServiceWorkOrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ServiceWorkOrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ServiceVehicleHistoryListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ServiceWorkOrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ServiceWorkOrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.CustomerServiceTypeBalance
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ServiceWorkOrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ServiceWorkOrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.DecisionQuotationListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ShippingDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ShippingDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.RequestQuotationListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ShippingDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ShippingDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ShippingListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.ShippingDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ShippingDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.SalesDetailRevenue
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.RefDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PointMutationByMoney
                            ' OrderDate is qualified with the SalesOrder table name here.
                            ' PointMutationByMoney has no role case, so this range is its whole
                            ' Condition.
                            Condition = SQL.PutAndOrWhere(Condition, DbTable.SalesOrder & "." & DbColumns.OrderDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbTable.SalesOrder & "." & DbColumns.OrderDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.CreditNoteExtractListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.DownPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.DownPaymentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.PointSource
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.FieldReportDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.FieldReportDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ProductSalesListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.RefDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.BailoutTicketListing
                            ' TicketDate, like LogTime in the next two cases, is cast to Date so
                            ' that the whole last day counts. The clause is wrapped in parentheses
                            ' with a trailing space, and PutAndOrWhere receives it in that form.
                            Condition = SQL.PutAndOrWhere(Condition, "( CAST(" & DbColumns.TicketDate & " AS Date) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbColumns.TicketDate & " AS Date) <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.ServiceVehicleListing
                            Condition = SQL.PutAndOrWhere(Condition, "( CAST(" & DbColumns.LogTime & " AS Date) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbColumns.LogTime & " AS Date) <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.UserLogListing
                            Condition = SQL.PutAndOrWhere(Condition, "( CAST(" & DbColumns.LogTime & " AS Date) >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND Cast(" & DbColumns.LogTime & " AS Date) <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.StockOpnameListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.RefDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ServiceHistoryListing
                            ' The same rule as PartServiceListing, applied to
                            ' ServiceHistoryListing: ExpiredDate inside the range, or no
                            ' ExpiredDate at all.
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.ExpiredDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ExpiredDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') OR " & DbColumns.ExpiredDate & " IS NULL ")

                        Case EnumBISQueries.ServiceBalance
                            ' A service balance matches when its StartDate is in the range, its
                            ' ExpiredDate is in the range, or it has no ExpiredDate. With a range
                            ' of day 10 to day 20: start day 5 and expiry day 15 is kept through
                            ' the expiry; start day 12 and expiry day 40 is kept through the
                            ' start; start day 5 and expiry day 40 is not kept; any row without an
                            ' expiry is kept whatever its start.
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.StartDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.StartDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') OR (" & DbColumns.ExpiredDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ExpiredDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') OR " & DbColumns.ExpiredDate & " IS NULL ")

                        Case EnumBISQueries.WarehouseTransferInListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.WarehouseTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.WarehouseTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.WarehouseTransferOutListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.WarehouseTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.WarehouseTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.Inventory
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.WarehouseTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.WarehouseTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.WarehouseTransferInTransit
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.WarehouseTransferDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.WarehouseTransferDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.ScheduleProductionItem
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.StartDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.StartDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.ProductionPlanListing
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.StartDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.StartDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.PointMutationByPurchasing
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.StartDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.StartDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.PurchaseRequest
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.RefDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.PaymentVoucherListing
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.SupplierPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SupplierPaymentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.SupplierPointHistoryListing
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.SupplierPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SupplierPaymentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.PaymentListing
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.PaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PaymentDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.PurchaseHistoryListing
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.PurchaseDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.ProductStock
                            ' ProductStock's role text comes from the fifth flag, and the
                            ' SalesDate range is joined onto it here. The parentheses keep the two
                            ' comparisons together as one clause.
                            Condition = SQL.PutAndOrWhere(Condition, "(" & DbColumns.SalesDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "') ")

                        Case EnumBISQueries.LogApprovalListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.LogDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.LogDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.VehiclePaymentListing
                            Condition = SQL.PutAndOrWhere(Condition, DbColumns.PurchaseDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.PurchaseDate & " <= '" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")

                        Case EnumBISQueries.EmployeeAccessoriesListing
                            ' A record matches when its FromDate column or its ToDate column lies
                            ' in the range. With a range of day 10 to day 20, a record from day 5
                            ' to day 15 is kept through its ToDate. A record from day 5 to day 30
                            ' is not kept, since neither end is inside. Bounds here use the fixed
                            ' pattern yyyy-MM-dd instead of MySettings.InternationalDateFormat.
                            Condition = SQL.PutAndOrWhere(Condition, " ( " & DbColumns.FromDate & ">='" & FromDate.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.FromDate & "<='" & Todate.Value.ToString("yyyy-MM-dd") & "' ) OR (" & DbColumns.ToDate & ">='" & FromDate.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.ToDate & "<='" & Todate.Value.ToString("yyyy-MM-dd") & "')")

                        Case EnumBISQueries.EmployeeInfoListing
                            ' EmployeeInfoListing uses the same either-end test and the same fixed
                            ' yyyy-MM-dd pattern as EmployeeAccessoriesListing. Its role text from
                            ' the first flag is combined in front.
                            Condition = SQL.PutAndOrWhere(Condition, " ( " & DbColumns.FromDate & ">='" & FromDate.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.FromDate & "<='" & Todate.Value.ToString("yyyy-MM-dd") & "' ) OR (" & DbColumns.ToDate & ">='" & FromDate.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.ToDate & "<='" & Todate.Value.ToString("yyyy-MM-dd") & "')")

                        Case EnumBISQueries.ChangeSNListing, EnumBISQueries.ChangeSNDetailInherit
                            ' ChangeSNDetailInherit has no role case, so this range is its whole
                            ' Condition. ChangeSNListing's range joins its first-flag role text.
                            ' Neither ID has a builder of its own, so both reach SelectInherit.
                            Condition = SQL.PutAndOrWhere(Condition, " ( " & DbColumns.ChangeSNDate & ">='" & FromDate.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.ChangeSNDate & "<='" & Todate.Value.ToString("yyyy-MM-dd") & "' ) ")
                    End Select
                End If
            End If

            ' Starting from an empty table means dt is set even when the chosen branch assigns
            ' nothing. The stock recap without a start date then binds an empty table instead of
            ' failing on TableName.
            dt = New DataTable()
            ' A QueryID with a dedicated builder gets its table from that builder, and any other
            ' ID falls to SelectInherit. Builders differ in what they take: some take dates and
            ' Condition, some dates only, and ProductConsolidation Condition only. A Condition
            ' built above reaches only the branches that pass it.
            Select Case QueryID
                Case EnumBISQueries.TrialBalance
                    ' TrialBalance passes only the two dates. Condition is not passed here, and
                    ' TrialBalance has no case in either Select, so nothing built above affects
                    ' it.
                    dt = SQL.SelectUnbalanceAccount(FromDate, Todate)
                Case EnumBISQueries.BalanceSheet
                    ' BalanceSheet's Condition holds only the fourth-flag role text, because the
                    ' date Select has no BalanceSheet case. The dates reach the builder as
                    ' separate arguments.
                    dt = SQL.CreateNilaiSaldoAkunReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProductConsolidation
                    ' ProductConsolidation's builder gets the first-flag role text and no dates,
                    ' so FromDate and Todate do not affect this report.
                    dt = SQL.CreateProductConsolidation(Condition)
                Case EnumBISQueries.CostOfGoodManufacturing
                    ' The COGM report takes the two dates and False and no Condition, so neither a
                    ' role nor a date clause reaches it.
                    dt = SQL.CreateCOGMReport(FromDate, Todate, False)
                ' In the paired cases below, both IDs name the one query their builder fills, so a
                ' role case above for either of them applies to both.
                Case EnumBISQueries.JournalLabaRugiReportBrand, EnumBISQueries.ProfitLossByBrand
                    dt = SQL.CreateLabaRugiBrandReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProfitLossJournalCategory, EnumBISQueries.ProfitLossByCategory
                    dt = SQL.CreateLabaRugiCategoryReport(FromDate, Todate, Condition)
                Case EnumBISQueries.JournalLabaRugiReportBySales, EnumBISQueries.ProfitLossByCustomer
                    dt = SQL.CreateLabaRugiCustomerReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProfitLossBySalesCustomerType, EnumBISQueries.ProfitLossByCustomerType
                    dt = SQL.CreateLabaRugiCustomerTypeReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProfitLossJournalLunasAVG
                    ' The LunasAVG and LunasFIFO builders take True as a third argument before
                    ' Condition. ProfitLossJournalLunasAVG carries the fifth-flag role text into
                    ' it.
                    dt = SQL.CreateLabaRugiFakturLunasAVGReport(FromDate, Todate, True, Condition)
                Case EnumBISQueries.ProfitLossJournalLunasFIFO, EnumBISQueries.ProfitLossLunasFIFO
                    dt = SQL.CreateLabaRugiFakturLunasFIFOReport(FromDate, Todate, True, Condition)
                Case EnumBISQueries.ProfitLossJournal
                    ' ProfitLossJournal's Condition holds the fifth-flag role text only, since it
                    ' has no date case. The date window reaches the builder through the FromDate
                    ' and Todate arguments.
                    dt = SQL.CreateLabaRugiFakturReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProfitLossByProduct, EnumBISQueries.ProfitLossJournalProduct
                    dt = SQL.CreateLabaRugiProductReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProfitLossByRegion, EnumBISQueries.ProfitLossJournalRegion
                    ' ProfitLossByRegion and ProfitLossJournalRegion have no role case, and
                    ' neither do the Salesman, SalesTeam and Warehouse pairs below, so their
                    ' builders receive an empty Condition.
                    dt = SQL.CreateLabaRugiWilayahReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProfitLossJournalSales, EnumBISQueries.ProfitLossBySalesman
                    dt = SQL.CreateLabaRugiSalesmanReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProfitLossBySalesTeam, EnumBISQueries.ProfitLossJournalSalesTeam
                    dt = SQL.CreateLabaRugiSalesTeamReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProfitLossByWarehouse, EnumBISQueries.ProfitLossJournalWarehouse
                    dt = SQL.CreateLabaRugiGudangReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLoss
                    ' Each SN profit-loss ID has a builder of its own. The ones for SNProfitLoss,
                    ' ByBrand, ByCategory, ByCustomer, ByCustomerType, ByFaktur and ByProduct
                    ' receive role text. The ones for ByRegion, BySalesman, BySalesTeam and
                    ' ByWarehouse receive an empty Condition, since those IDs appear in neither
                    ' Select.
                    dt = SQL.CreateLabaRugiSNReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLossByBrand
                    dt = SQL.CreateLabaRugiSNBrandReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLossByCategory
                    dt = SQL.CreateLabaRugiSNCategoryReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLossByCustomer
                    dt = SQL.CreateLabaRugiSNCustomerReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLossByCustomerType
                    dt = SQL.CreateLabaRugiSNCustomerTypeReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLossByFaktur
                    dt = SQL.CreateLabaRugiSNFakturReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLossByProduct
                    dt = SQL.CreateLabaRugiSNProductReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLossByRegion
                    dt = SQL.CreateLabaRugiSNWilayahReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLossBySalesman
                    dt = SQL.CreateLabaRugiSNSalesmanReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLossBySalesTeam
                    dt = SQL.CreateLabaRugiSNSalesTeamReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SNProfitLossByWarehouse
                    dt = SQL.CreateLabaRugiSNGudangReport(FromDate, Todate, Condition)
                Case EnumBISQueries.LaporanPembelianGroupBySupplier
                    ' LaporanPembelianGroupBySupplier appears in neither Select, so its builder
                    ' gets the dates with an empty Condition.
                    dt = SQL.CreateLaporanPembelianGroupBySupplier(FromDate, Todate, Condition)
                Case EnumBISQueries.PenjualanDetailGroupByProduct
                    dt = SQL.CreatePenjualanDetailGroupByProductReport(FromDate, Todate, Condition)
                Case EnumBISQueries.RekapPersediaanListingGroupByProduct, EnumBISQueries.RekapPersediaanByUnit
                    ' The recap builder takes plain dates, not nullable ones, so it runs only with
                    ' a start date. Without one, dt stays the empty table from above. Todate.Value
                    ' is read too, so a set FromDate with an empty Todate throws here.
                    If FromDate.HasValue Then
                        dt = SQL.CreateLaporanRekapStock(FromDate.Value, Todate.Value, Condition)
                    End If
                Case EnumBISQueries.MaterialResourceSchedule
                    ' MaterialResourceSchedule, ProductionRequestSchedule, RekapPajakListTahunan
                    ' and SPAOverCheckout pass only the two dates. Any Condition text built for
                    ' these IDs is not used.
                    dt = SQL.CreateMaterialResourceScheduleReport(FromDate, Todate)
                Case EnumBISQueries.PajakKeluaranListTahunan
                    dt = SQL.CreatePajakKeluaranReport(FromDate, Todate, Condition)
                Case EnumBISQueries.PajakMasukanListTahunan
                    dt = SQL.CreatePajakMasukanReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProductAndMaterialStatus
                    ' ProductAndMaterialStatus appears in neither Select, and neither do
                    ' ReleaseAndResultbyWorkOrder, StandardAndActualCostReport and WIPReport.
                    ' Their builders receive an empty Condition beside the dates.
                    dt = SQL.CreateProductAndMaterialStatusReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProductionRequestSchedule
                    dt = SQL.CreateProductionRequestScheduleReport(FromDate, Todate)
                Case EnumBISQueries.RekapPajakListTahunan
                    dt = SQL.CreateRekapPajakReport(FromDate, Todate)
                Case EnumBISQueries.ReleaseAndResultbyWorkOrder
                    dt = SQL.CreateReleaseAndResultbyWorkOrderReport(FromDate, Todate, Condition)
                Case EnumBISQueries.SPAOverCheckout
                    dt = SQL.CreateSPAOverCheckout(FromDate, Todate)
                Case EnumBISQueries.StandardAndActualCostReport
                    dt = SQL.CreateStandardAndActualCostReport(FromDate, Todate, Condition)
                Case EnumBISQueries.VarianceProductionReport
                    ' The role filter from the first Select limits both periods to the role's products.
                    dt = SQL.CreateVarianceProductionReport(FromDate, Todate, Condition)
                Case EnumBISQueries.VariantProductionbyWO
                    dt = SQL.CreateVariantProductionbyWO(FromDate, Todate, Condition)
                Case EnumBISQueries.WIPInventorybyWorkOrder
                    ' WIPInventorybyWorkOrder and WorkOrderDetail carry first-flag role text and
                    ' no date clause. The dates reach their builders only as arguments.
                    dt = SQL.CreateWIPInventorybyWorkOrderReport(FromDate, Todate, Condition)
                Case EnumBISQueries.WIPReport
                    dt = SQL.CreateWIPReport(FromDate, Todate, Condition)
                Case EnumBISQueries.WorkOrderDetail
                    dt = SQL.CreateWorkOrderDetailReport(FromDate, Todate, Condition)
                Case EnumBISQueries.ProfitLossByBranch
                    ' ProfitLossByBranch has no role case, so its builder gets the dates with an
                    ' empty Condition.
                    dt = SQL.CreateLabaRugiBranchReport(FromDate, Todate, Condition)

                Case Else
                    ' Any ID without a builder lands here, including every listing ID whose
                    ' Condition was built from role and date clauses. The enum value is passed as
                    ' an Integer along with Condition and False, and SelectInherit returns the
                    ' table.
                    dt = SQL.SelectInherit(CInt(QueryID), Condition, False)
            End Select
            ' The name is set after the fetch, so it replaces whatever name the builder or
            ' SelectInherit gave the table, for every branch alike.
            dt.TableName = "Datatable1"
            ' Both controls are given the same DataTable instance, so they show the same rows, and
            ' a change made to the table through one of them is visible in the other.
            PivotGridControl1.DataSource = dt
            GridControl1.DataSource = dt
        End If
    End Sub
End Class
