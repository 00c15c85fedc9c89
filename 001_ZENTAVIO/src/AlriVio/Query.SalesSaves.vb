Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Sales side saves with SP"

    ''' <summary>
    ''' Saves a sales invoice as SaveDOWithSP saves a delivery order: details, serials, vouchers,
    ''' combinations, down payments and installments, then the header, the customer log and the
    ''' procedure. Stock is checked for the lines that did not come from a delivery order, which
    ''' has already taken them out. With UpdateCustomerDP the down payments used get their DPLeft
    ''' recomputed as SaveCustomerDPWithSP does. Reserved1 to Reserved7 stand where the callers
    ''' pass Nothing; nothing is saved from them.
    ''' </summary>
    Public Function SaveSalesWithSP(NewSales As Sales, SalesDetails As List(Of SalesDetail), SalesSN As List(Of ProductSerialNumberInherit),
                                    Vouchers As List(Of VoucherInherit), SalesDPs As List(Of SalesDownPayment), Installments As List(Of SalesInstallment),
                                    Reserved1 As Object, Reserved2 As Object, Reserved3 As Object, Reserved4 As Object, Reserved5 As Object, Reserved6 As Object, Reserved7 As Object,
                                    UpdateCustomerDP As Boolean, CustomerDPs As List(Of CustomerDownPayment), Combinations As List(Of SalesDetailCombination),
                                    ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveLog(IsCommit, NewSales.SalesNo, NewSales.SalesID, EnumSource.Sales, "Faktur Jual", OldObject)
            Dim Desc As String = "Penjualan"
            Dim Products = PrepareSaveDetails(NewSales.SalesNo, DbColumns.SalesNo, DbColumns.SalesDetailNo, SalesDetails, Desc)
            Dim SNs = BuildSNRows(Of SalesSN)(NewSales.SalesNo, DbColumns.SalesNo, DbColumns.SalesDetailNo, SalesDetails, SalesSN, True, Desc)
            If SNs Is Nothing OrElse Not PassDetailsStock(SalesDetails.Where(Function(D) String.IsNullOrEmpty(D.DeliveryOrderDetailNo)), Products) OrElse
               Not PrepareCombinations(NewSales.SalesNo, DbColumns.SalesNo, Combinations, True) Then
                Return RefuseStock("Penjualan " & NewSales.SalesID)
            End If
            ' The journal's accounts come from each line's product and from the sale's tax (or, where
            ' each line has its own tax, the first taxed line's), as the adjustment save takes its
            ' lines' from the product.
            For Each D In SalesDetails
                Dim P As Product = Products.FirstOrDefault(Function(X) X.ProductNo = D.ProductNo)
                If P Is Nothing Then Continue For
                D.SalesAccountNo = P.SalesAccountNo
                D.COGSAccountNo = P.COGSAccountNo
                D.InventoryAccountNo = P.InventoryAccountNo
            Next
            Dim TaxNo As Integer? = If(NewSales.TaxNo, SalesDetails.Select(Function(D) D.TaxNo).FirstOrDefault(Function(No) No IsNot Nothing))
            Dim SalesTax As Tax = If(TaxNo Is Nothing, Nothing, SelectObject(Of Tax)(DbColumns.TaxNo, TaxNo.Value, ""))
            If SalesTax IsNot Nothing Then NewSales.SalesTaxAccountNo = SalesTax.SalesTaxAccountNo
            Dim SalesVouchers As New List(Of SalesDetailVoucher)
            If Vouchers IsNot Nothing Then
                SalesVouchers = (From V In Vouchers Select New SalesDetailVoucher With {.SalesDetailNo = V.DetailNo, .VoucherNo = V.VoucherNo, .SalesNo = NewSales.SalesNo}).ToList
            End If
            If SalesDPs IsNot Nothing Then SalesDPs.ForEach(Sub(D) D.SalesNo = NewSales.SalesNo)
            If Installments IsNot Nothing Then Installments.ForEach(Sub(D) D.SalesNo = NewSales.SalesNo)
            InsertRows(SalesDetails, SNs, SalesVouchers, Combinations, SalesDPs, Installments)
            AddInsertTransactionObject(NewSales)
            If UpdateCustomerDP AndAlso CustomerDPs IsNot Nothing Then CustomerDPs.ForEach(AddressOf UpdateCustomerDPLeft)
            QueueCustomerLog(IsCommit, NewSales.CustomerNo, NewSales.SalesNo, NewSales.SalesID, NewSales.SalesDate, EnumSource.Sales, Desc, NewSales.Description)
            RefreshCustomerDPs(PostSales(NewSales.SalesNo, 1, mResult))
            ApplySalesSources(NewSales.SalesNo, 1)
            ' With AutoCalcPoin the customer earns the whole points the point formula gives for the sale, as one history
            ' row under its SalesNo, which PostSales(-1) takes back (DeletePoinHistory) when the sale is deleted or edited.
            Dim PointFormula As String = If(_AutoCalcPoin, GetSetting(EnumSettings.PointFormula), "")
            If PointFormula.Trim <> "" Then
                Dim Point = SalesFormulaValue(PointFormula, NewSales)
                If Point > 0 Then CreatePoinHistory(NewSales.CustomerNo, EnumTransactionPoint.ViaSystem, True, Point, , NewSales.SalesNo)
            End If
            ' The customer gets the lottery tickets the lottery formula gives for the sale, under the schedule running on its date.
            Dim LotteryFormula As String = GetSetting(EnumSettings.LotteryFormula)
            Dim Schedule As LotterySchedule = If(LotteryFormula.Trim = "", Nothing, SelectTable(Of LotterySchedule)(DbColumns.FromDate & "<={0} AND " & DbColumns.ToDate & ">={0}", New Object() {NewSales.SalesDate}).FirstOrDefault)
            If Schedule IsNot Nothing Then
                For Each Ticket In GenerateLottery(SalesFormulaValue(LotteryFormula, NewSales), NewSales.CustomerNo, Nothing, NewSales.SalesNo, Schedule)
                    AddInsertTransactionObject(Ticket)
                Next
            End If

            ExecuteSaveProcedure(DBStoreProcedure.SaveSalesWithSP, New SqlParameter("@SalesNo", NewSales.SalesNo), New SqlParameter("@QuickCalc", QuickCalc),
                                 New SqlParameter("@IsCommit", IsCommit), New SqlParameter("@AutoCalcPoin", _AutoCalcPoin))
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(55, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>The whole number a sale's point or lottery formula gives for the sale and its customer; a formula that gives no
    ''' number gives 0, as the collector commission's does.</summary>
    Private Function SalesFormulaValue(Formula As String, NewSales As Sales) As Integer
        Dim Cust As Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, NewSales.CustomerNo, "")
        Formula = ReplaceFormula(Formula, FormulaFunctionName.GrandTotal, NewSales.GrandTotal)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.SubTotal, NewSales.SubTotal)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.Tax, If(NewSales.TaxValue, 0))
        Formula = ReplaceFormula(Formula, FormulaFunctionName.Jam, NewSales.CreatedOn.Hour)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.CustomerNo, Cust.CustomerID)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.CustomerTypeNo, CDbl(Cust.CustomerTypeNo))
        Dim Value = _CalcEngine.Evaluate(Formula)
        Return If(IsNumeric(Value), CInt(Math.Max(Math.Floor(CDbl(Value)), 0)), 0)
    End Function

    ''' <summary>
    ''' Saves a sales order with its details, serials and combinations, as SaveDOWithSP does,
    ''' without a stock check: an order takes nothing out of stock. Its status comes from its lines
    ''' (UpdateSOStatus), and the quotation lines it takes are carried on.
    ''' </summary>
    Public Function SaveSOWithSP(NewSO As SalesOrder, SODetails As List(Of SalesOrderDetail), SOSN As List(Of ProductSerialNumberInherit),
                                 Combinations As List(Of SalesOrderDetailCombination), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveLog(IsCommit, NewSO.SalesOrderNo, NewSO.SalesOrderID, EnumSource.SalesOrder, "SO", OldObject)
            Dim Desc As String = "Sales Order"
            PrepareSaveDetails(NewSO.SalesOrderNo, DbColumns.SalesOrderNo, DbColumns.SalesOrderDetailNo, SODetails, Desc)
            Dim SNs = BuildSNRows(Of SalesOrderSN)(NewSO.SalesOrderNo, DbColumns.SalesOrderNo, DbColumns.SalesOrderDetailNo, SODetails, SOSN, False, Desc)
            PrepareCombinations(NewSO.SalesOrderNo, DbColumns.SalesOrderNo, Combinations, False)
            InsertRows(SODetails, SNs, Combinations)
            UpdateSOStatus(NewSO, False)
            AddInsertTransactionObject(NewSO)
            ApplySalesOrderSources(NewSO.SalesOrderNo, 1)
            QueueCustomerLog(IsCommit, NewSO.CustomerNo, NewSO.SalesOrderNo, NewSO.SalesOrderID, NewSO.OrderDate, EnumSource.SalesOrder, Desc, NewSO.Description)

            ExecuteSaveProcedure(DBStoreProcedure.SaveSalesOrderWithSP, New SqlParameter("@SalesOrderNo", NewSO.SalesOrderNo))
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(47, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a sales quotation and its details, as the order save does, with no serials or stock.
    ''' What the orders took of each line is read back from their lines, as the requisition save
    ''' reads QtyOrder, and the status comes from the lines (UpdateSQStatus).
    ''' </summary>
    Public Function SaveSalesQuotationWithSp(NewSQ As SalesQuotation, SQDetails As List(Of SalesQuotationDetail), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveLog(IsCommit, NewSQ.SalesQuotationNo, NewSQ.SalesQuotationID, EnumSource.SalesQuotation, "Sales Quotation", OldObject)
            Dim Desc As String = "Penawaran Penjualan"
            PrepareSaveDetails(NewSQ.SalesQuotationNo, DbColumns.SalesQuotationNo, DbColumns.SalesQuotationDetailNo, SQDetails, Desc)
            For Each D In SQDetails
                D.QtyProceeded = RoundDecimal(SelectRecord("Sum", DbTable.SalesOrderDetail, DbColumns.TotalQty, DbColumns.SalesQuotationDetailNo, D.SalesQuotationDetailNo), 4)
                D.IsClosed = D.QtyProceeded >= D.TotalQty
            Next
            InsertRows(SQDetails)
            UpdateSQStatus(NewSQ, False)
            AddInsertTransactionObject(NewSQ)
            QueueCustomerLog(IsCommit, NewSQ.CustomerNo, NewSQ.SalesQuotationNo, NewSQ.SalesQuotationID, NewSQ.QuoteDate, EnumSource.SalesQuotation, Desc, NewSQ.Description)

            ExecuteSaveProcedure(DBStoreProcedure.SaveSalesQuotationWithSP, New SqlParameter("@SalesQuotationNo", NewSQ.SalesQuotationNo))
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(47, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a sales return with its details, serials and combinations. Returned goods come back
    ''' into stock, so nothing is checked against it.
    ''' </summary>
    Public Function SaveSalesReturnWithSP(NewSR As SalesReturn, SRDetails As List(Of SalesReturnDetail), SRSN As List(Of ProductSerialNumberInherit),
                                          Combinations As List(Of SalesReturnDetailCombination), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveLog(IsCommit, NewSR.SalesReturnNo, NewSR.SalesReturnID, EnumSource.SalesReturn, "Retur Jual", OldObject)
            Dim Desc As String = "Retur Penjualan"
            Dim Products = PrepareSaveDetails(NewSR.SalesReturnNo, DbColumns.SalesReturnNo, DbColumns.SalesReturnDetailNo, SRDetails, Desc)
            ' The journal's accounts (CreateSalesReturnHistory) come from each line's product and its
            ' sale's receivable, and from the return's tax, as SaveSalesWithSP fills a sale's. A line
            ' comes back at the cost it left at: its sale line's COGSPrice, or without a sale line the
            ' product's cost now (AVGPrice, which FIFO keeps too).
            For Each D In SRDetails
                Dim P As Product = Products.FirstOrDefault(Function(X) X.ProductNo = D.ProductNo)
                If P IsNot Nothing Then
                    D.SalesReturnAccountNo = P.SalesReturnAccountNo
                    D.SalesItemDiscountAccountNo = P.SalesItemDiscountAccountNo
                    D.InventoryAccountNo = P.InventoryAccountNo
                    D.COGSAccountNo = P.COGSAccountNo
                    D.COGSPrice = P.AVGPrice
                End If
                Dim Sale As Sales = If(String.IsNullOrEmpty(D.SalesNo), Nothing, SelectObject(Of Sales)(DbColumns.SalesNo, D.SalesNo, ""))
                If Sale IsNot Nothing Then D.ARAccountNo = Sale.ARAccountNo
                Dim SaleLine As SalesDetail = If(String.IsNullOrEmpty(D.SalesDetailNo), Nothing, SelectObject(Of SalesDetail)(DbColumns.SalesDetailNo, D.SalesDetailNo, ""))
                If SaleLine IsNot Nothing Then D.COGSPrice = SaleLine.COGSPrice
            Next
            Dim ReturnTax As Tax = If(NewSR.TaxNo Is Nothing, Nothing, SelectObject(Of Tax)(DbColumns.TaxNo, NewSR.TaxNo.Value, ""))
            If ReturnTax IsNot Nothing Then NewSR.SalesTaxAccountNo = ReturnTax.SalesTaxAccountNo
            Dim SNs = BuildSNRows(Of SalesReturnSN)(NewSR.SalesReturnNo, DbColumns.SalesReturnNo, DbColumns.SalesReturnDetailNo, SRDetails, SRSN, False, Desc)
            PrepareCombinations(NewSR.SalesReturnNo, DbColumns.SalesReturnNo, Combinations, False)
            InsertRows(SRDetails, SNs, Combinations)
            AddInsertTransactionObject(NewSR)
            QueueCustomerLog(IsCommit, NewSR.CustomerNo, NewSR.SalesReturnNo, NewSR.SalesReturnID, NewSR.SalesReturnDate, EnumSource.SalesReturn, Desc, NewSR.Description)
            PostSalesReturn(NewSR.SalesReturnNo, 1, mResult)

            ExecuteSaveProcedure(DBStoreProcedure.SaveSalesReturnWithSP, New SqlParameter("@SalesReturnNo", NewSR.SalesReturnNo), New SqlParameter("@QuickCalc", QuickCalc),
                                 New SqlParameter("@IsCommit", IsCommit))
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(57, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a customer payment with its invoice and return lines, the down payments it uses and
    ''' its discounts; blank row numbers get PaymentNo-n. Each down payment used gets its DPLeft
    ''' recomputed as SaveCustomerDPWithSP does.
    ''' </summary>
    Public Function SaveCustomerPaymentWithSP(NewCP As CustomerPayment, CPDetails As List(Of CustomerPaymentDetail), CPDPs As List(Of CustomerPaymentDP),
                                              Discounts As List(Of CustomerPaymentDiscount), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveLog(IsCommit, NewCP.CustomerPaymentNo, NewCP.CustomerPaymentID, EnumSource.CustomerPayment, "Pelunasan", OldObject)
            NumberRows(NewCP.CustomerPaymentNo, DbColumns.CustomerPaymentNo, DbColumns.CustomerPaymentDetailNo, CPDetails)
            NumberRows(NewCP.CustomerPaymentNo, DbColumns.CustomerPaymentNo, DbColumns.CustomerPaymentDPNo, CPDPs)
            NumberRows(NewCP.CustomerPaymentNo, DbColumns.CustomerPaymentNo, NameOf(CustomerPaymentDiscount.CustomerPaymentDiscountDetailNo), Discounts)
            ' An installment line pays its fine first, as the form counts it into what is owed: what
            ' the installment has left of it (FineLeft) and the new fine, less the fine discount.
            ' That part is FinePaid; the rest of the amount pays the installment.
            If CPDetails IsNot Nothing Then
                For Each D In CPDetails.Where(Function(X) Not String.IsNullOrEmpty(X.SalesInstallmentNo))
                    Dim SI As SalesInstallment = SelectObject(Of SalesInstallment)(DbColumns.SalesInstallmentNo, D.SalesInstallmentNo, "")
                    If SI IsNot Nothing Then D.FinePaid = Math.Max(0D, Math.Min(D.Amount, RoundDecimal(SI.FineLeft + D.Fine - D.FineDiscount, 4)))
                Next
            End If
            InsertRows(CPDetails, CPDPs, Discounts)
            AddInsertTransactionObject(NewCP)
            If CPDPs IsNot Nothing Then RefreshCustomerDPs(CPDPs.Select(Function(D) D.CustomerDownPaymentNo))
            Dim Desc As String = "Pelunasan " & NewCP.TotalPaid.ToString(MySettings.CurrencyFormat)
            If CPDetails IsNot Nothing Then
                For Each D In CPDetails
                    Desc &= vbCrLf & If(D.SalesNo, D.SalesReturnNo) & " : " & D.AmountPaid.ToString(MySettings.CurrencyFormat)
                Next
            End If
            QueueCustomerLog(IsCommit, NewCP.CustomerNo, NewCP.CustomerPaymentNo, NewCP.CustomerPaymentID, NewCP.CustomerPaymentDate, EnumSource.CustomerPayment, Desc, NewCP.Description)
            PostCustomerPayment(NewCP, 1)
            If CPDetails IsNot Nothing Then CPDetails.Where(Function(D) Not String.IsNullOrEmpty(D.SalesNo)).Select(Function(D) D.SalesNo).Distinct.ToList.ForEach(Sub(No) RecalculateSales(No))

            ExecuteSaveProcedure(DBStoreProcedure.SaveCustomerPaymentWithSP, New SqlParameter("@CustomerPaymentNo", NewCP.CustomerPaymentNo))
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(20, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a service work order's services, items, item serials and item combinations in place of
    ''' the ones it held; the rows come numbered from the callers. The work order itself is logged as
    ''' updated.
    ''' </summary>
    Public Function SaveServiceWorkOrderDetail(SWO As ServiceWorkOrder, Details As List(Of ServiceWorkOrderDetail), Items As List(Of ServiceWorkOrderItemDetail),
                                               ItemSN As List(Of ServiceWorkOrderItemSN), ItemCombinations As List(Of ServiceWorkOrderItemCombination),
                                               ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then BeginTransaction(_TransactionIsoLevel)
            InsertLog(EnumActionType.Update, SWO.ServiceWorkOrderNo, SWO.ServiceWorkOrderID, EnumSource.ServiceWorkOrder, "Service Work Order", Nothing, OldObject)
            For Each Table In {DbTable.ServiceWorkOrderItemCombination, DbTable.ServiceWorkOrderItemSN, DbTable.ServiceWorkOrderItemDetail, DbTable.ServiceWorkOrderDetail}
                AddDeleteQuery(Table, DbColumns.ServiceWorkOrderNo, SWO.ServiceWorkOrderNo)
            Next
            InsertRows(Details, Items, ItemSN, ItemCombinations)
            If IsCommit Then Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(53, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Posts the POS sales not voided nor yet closed into the books (PostPOSSales), then runs the procedure
    ''' EksportPOSWithSP: all of them when no date and no list is given, those dated FromDate to
    ''' ToDate, or the listed ones.
    ''' </summary>
    Public Function EksportPOSWithSP(Optional FromDate As Date? = Nothing, Optional ToDate As Date? = Nothing, Optional POSSales As List(Of POSSales) = Nothing) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)
            Dim SalesNos As Object = DBNull.Value
            If POSSales IsNot Nothing Then SalesNos = String.Join(",", POSSales.Select(Function(S) S.SalesNo))
            InsertLog(EnumActionType.Insert, Nothing, Nothing, EnumSource.POSSales, "Export POS")
            For Each S In SelectTable(Of POSSales)(Function(P) Not P.IsClosed AndAlso P.POSSalesStatusNo = EnumPOSSalesStatus.NoVoid AndAlso (POSSales Is Nothing OrElse POSSales.Any(Function(L) L.SalesNo = P.SalesNo)) AndAlso
                                                   (FromDate Is Nothing OrElse P.SalesDate.Date >= FromDate.Value.Date) AndAlso (ToDate Is Nothing OrElse P.SalesDate.Date <= ToDate.Value.Date))
                PostPOSSales(S, Nothing)
            Next
            ExecuteSaveProcedure("EksportPOSWithSP", New SqlParameter("@FromDate", If(FromDate, CObj(DBNull.Value))), New SqlParameter("@ToDate", If(ToDate, CObj(DBNull.Value))),
                                 New SqlParameter("@SalesNo", SalesNos))
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(53, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The vouchers that no sales invoice holds yet, besides the ones of the given invoice (Nothing
    ''' for a new one), which stay selectable while it is edited.
    ''' </summary>
    Public Function SelectVoucherNotSold(Sales As Sales) As List(Of Voucher)
        Dim SalesNo As String = If(Sales Is Nothing, Nothing, Sales.SalesNo)
        Using DB As New ZentavioDataContext(_SQLCon)
            DB.ObjectTrackingEnabled = False
            DB.Transaction = _Transac
            DB.CommandTimeout = _TimeOut
            Return (From V In DB.Vouchers
                    Where Not DB.SalesDetailVouchers.Any(Function(S) S.VoucherNo = V.VoucherNo AndAlso (SalesNo Is Nothing OrElse S.SalesNo <> SalesNo))).ToList
        End Using
    End Function

#End Region

#Region "Shared steps of the saves above"

    ''' <summary>
    ''' With IsCommit the save opens its own transaction and logs an insert; without it, it runs in
    ''' the transaction its delete opened and logs an update.
    ''' </summary>
    Private Sub BeginSaveLog(IsCommit As Boolean, RefNo As String, RefID As String, Source As EnumSource, ModuleName As String, OldObject As XElement)
        If IsCommit Then
            BeginTransaction(_TransactionIsoLevel)
            InsertLog(EnumActionType.Insert, RefNo, RefID, Source, ModuleName, Nothing, OldObject)
        Else
            InsertLog(EnumActionType.Update, RefNo, RefID, Source, ModuleName, Nothing, OldObject)
        End If
    End Sub

    ''' <summary>Points each row at its document and gives a blank row number DocNo-i, skipping the numbers already in the list.</summary>
    Private Sub NumberRows(DocNo As String, DocNoName As String, RowNoName As String, Rows As IList)
        If Rows Is Nothing Then Exit Sub
        Dim Used = Rows.Cast(Of Object).Select(Function(R) CStr(CallByName(R, RowNoName, CallType.Get))).ToList
        Dim i As Integer = 1
        For Each R In Rows
            If String.IsNullOrEmpty(CStr(CallByName(R, RowNoName, CallType.Get))) Then
                Do While Used.Contains(DocNo & "-" & i)
                    i += 1
                Loop
                CallByName(R, RowNoName, CallType.Let, DocNo & "-" & i)
                Used.Add(DocNo & "-" & i)
            End If
            CallByName(R, DocNoName, CallType.Let, DocNo)
        Next
    End Sub

    ''' <summary>
    ''' Numbers the detail lines and resolves each one's unit as SaveDOWithSP does: a blank or base
    ''' unit has factor 1, a known alternate unit its ConvertionValue, an unknown one falls back to
    ''' the base unit. Qty and TotalQty (Qty in base units) are rounded to 4 places and each line is
    ''' added to the log text. Returns the details' products.
    ''' </summary>
    Private Function PrepareSaveDetails(DocNo As String, DocNoName As String, DetailNoName As String, Details As IList, ByRef Desc As String) As List(Of Product)
        NumberRows(DocNo, DocNoName, DetailNoName, Details)
        Dim ProductNos As String() = Details.Cast(Of Object).Select(Function(D) CStr(D.ProductNo)).ToArray
        Dim Products As List(Of Product) = SelectProductsFromSource(ProductNos)
        Dim Units As List(Of ProductUnit) = SelectProductsUnitFromSource(ProductNos)
        If Details.Count > 0 Then Desc &= vbCrLf & "Dengan Detail : "
        For Each D In Details
            Dim P As Product = Products.FirstOrDefault(Function(X) X.ProductNo = CStr(D.ProductNo))
            If P IsNot Nothing Then
                Dim Unit As ProductUnit = Units.FirstOrDefault(Function(U) U.ProductNo = P.ProductNo AndAlso U.UnitName = CStr(D.UnitName))
                If If(CStr(D.UnitName), "").Trim = "" OrElse CStr(D.UnitName).ToUpper = P.Unit.ToUpper OrElse Unit Is Nothing Then
                    D.UnitName = P.Unit
                    D.ConvertionValue = 1
                Else
                    D.ConvertionValue = Unit.ConvertionValue
                End If
            End If
            D.Qty = RoundDecimal(D.Qty, 4)
            D.TotalQty = RoundDecimal(D.ConvertionValue * D.Qty, 4)
            Desc &= vbCrLf & "Nama Product : " & D.ProductName & " Jumlah Qty : " & CDec(D.TotalQty).ToString(MySettings.CurrencyFormat) & " " & D.UnitName
        Next
        Return Products
    End Function

    ''' <summary>Each product's stock must cover its total over every given line, so splitting it over lines cannot pass the check.</summary>
    Private Function PassDetailsStock(Details As IEnumerable, Products As List(Of Product)) As Boolean
        Dim Lines = Details.Cast(Of Object).ToList
        For Each P In Products
            If Not PassQtyMinus(P, RoundDecimal(Lines.Where(Function(D) CStr(D.ProductNo) = P.ProductNo).Sum(Function(D) CDec(D.TotalQty)), 4)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Makes the document's serial rows (T) from the serials picked for each detail, matched by
    ''' DetailNo. With Outgoing, a serial's total over the document must stay within its stock, or
    ''' Nothing is returned. A serial that cannot be found is saved with no number and no check.
    ''' </summary>
    Private Function BuildSNRows(Of T As New)(DocNo As String, DocNoName As String, DetailNoName As String, Details As IList,
                                              SNs As List(Of ProductSerialNumberInherit), Outgoing As Boolean, ByRef Desc As String) As List(Of T)
        Dim Rows As New List(Of T)
        If SNs Is Nothing Then Return Rows
        For Each D In Details
            Dim DetailNo As String = CStr(CallByName(D, DetailNoName, CallType.Get))
            For Each SN In SNs.Where(Function(S) S.DetailNo = DetailNo)
                SN.Qty = RoundDecimal(SN.Qty, 4)
                Dim Row As Object = New T
                CallByName(Row, DetailNoName, CallType.Let, DetailNo)
                CallByName(Row, DocNoName, CallType.Let, DocNo)
                Row.Qty = SN.Qty
                Dim Serial As ProductSerialNumber = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, SN.ProductSerialNumberID)
                If Serial IsNot Nothing Then
                    Row.ProductSerialNumberNo = Serial.ProductSerialNumberNo
                    If Outgoing AndAlso Not PassQtyMinus(Serial, RoundDecimal(SNs.Where(Function(S) S.ProductSerialNumberID = SN.ProductSerialNumberID).Sum(Function(S) S.Qty), 4)) Then Return Nothing
                    Desc &= " Dengan SN : " & Serial.ProductSerialNumberNo
                End If
                Rows.Add(CType(Row, T))
            Next
        Next
        Return Rows
    End Function

    ''' <summary>Points the combination rows at the document; with Outgoing each combination's total over the document must stay within its stock.</summary>
    Private Function PrepareCombinations(DocNo As String, DocNoName As String, Combinations As IList, Outgoing As Boolean) As Boolean
        If Combinations Is Nothing Then Return True
        Dim All = Combinations.Cast(Of Object).ToList
        For Each C In All
            C.Qty = RoundDecimal(C.Qty, 4)
            CallByName(C, DocNoName, CallType.Let, DocNo)
        Next
        For Each C In All
            Dim No As Long = CLng(C.CombinationNo)
            If Outgoing AndAlso Not PassQtyMinus(No, RoundDecimal(All.Where(Function(X) CLng(X.CombinationNo) = No).Sum(Function(X) CDec(X.Qty)), 4)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>A refused stock check rolls the whole document back, as SaveDOWithSP does.</summary>
    Private Function RefuseStock(Document As String) As Boolean
        RollBack()
        OnErrorOccured(Me, New ErrorInfo(1, Document & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
        Return False
    End Function

    ''' <summary>Inserts each non-empty list of rows, in the order given.</summary>
    Private Sub InsertRows(ParamArray Lists() As IList)
        For Each L In Lists
            If L IsNot Nothing AndAlso L.Count > 0 Then BulkInsertObject(L.Cast(Of Object).ToArray)
        Next
    End Sub

    ''' <summary>
    ''' DPLeft is what SaveCustomerDPWithSP computes: the total less what sales down payments have
    ''' taken and customer payments have used; a voided cheque leaves nothing.
    ''' </summary>
    Private Sub UpdateCustomerDPLeft(DP As CustomerDownPayment)
        If DP.IsChequeVoid Then
            DP.DPLeft = Decimal.Zero
        Else
            Dim Taken As Double = SelectRecord("Sum", DbTable.SalesDownPayment, DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, DP.CustomerDownPaymentNo)
            Dim Used As Double = SelectRecord("Sum", DbTable.CustomerPaymentDP, DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, DP.CustomerDownPaymentNo)
            DP.DPLeft = RoundDecimal(DP.TotalDP - Used - Taken, 4)
        End If
        AddUpdateTransactionObject(DP)
    End Sub

    ''' <summary>
    ''' Adds the document's customer log; on an update its earlier log rows are deleted first, so
    ''' each document keeps one entry.
    ''' </summary>
    Private Sub QueueCustomerLog(IsCommit As Boolean, CustomerNo As String, RefNo As String, RefID As String, Dates As Date, Source As EnumSource, Desc As String, Note As String)
        If Note IsNot Nothing Then Desc &= vbCrLf & "Catatan : " & Note
        If Not IsCommit Then
            ExecuteNonQuery(CommandType.Text, "DELETE FROM " & DbTable.CustomerLogs & " WHERE " & DbColumns.RefNo & " = @RefNo AND " & DbColumns.SourceNo & " = @SourceNo",
                            {New SqlParameter("@RefNo", RefNo), New SqlParameter("@SourceNo", CInt(Source))}, True)
        End If
        AddInsertTransactionObject(InsertCustomerLog(CustomerNo, RefNo, RefID, Dates, Source, Desc))
    End Sub

    ''' <summary>
    ''' What a sales order's lines write back to the quotation lines they were taken from (Sign 1,
    ''' once its rows are written), or take back before its rows are deleted (Sign -1), as DeleteSO
    ''' does: each line's TotalQty goes to its quotation line's QtyProceeded, then each quotation's
    ''' status is worked out again.
    ''' </summary>
    Private Sub ApplySalesOrderSources(SONo As String, Sign As Integer)
        Dim SQList As New List(Of String)
        For Each D In SelectTable(Of SalesOrderDetail)(DbColumns.SalesOrderNo, SONo, "")
            UpdateQuotationDetail(D.SalesQuotationDetailNo, D.SalesQuotationNo, Sign * D.TotalQty, SQList)
        Next
        For Each No In SQList
            UpdateSQStatus(SelectObject(Of SalesQuotation)(DbColumns.SalesQuotationNo, No, ""), True)
        Next
    End Sub

    ''' <summary>
    ''' What a delivery order's lines write back to the sales order lines they were taken from, as
    ''' SaveDO and DeleteDO do: each line's TotalQty is shipped on its order line (UpdateSODetail),
    ''' then each order's status is worked out again. Sign as ApplySalesOrderSources.
    ''' </summary>
    Private Sub ApplyDOSources(DONo As String, Sign As Integer)
        Dim SOList As New List(Of String), RQList As New List(Of String)
        For Each D In SelectTable(Of DeliveryOrderDetail)(DbColumns.DeliveryOrderNo, DONo, "")
            If Not String.IsNullOrEmpty(D.SalesOrderDetailNo) Then UpdateSODetail(SelectObject(Of SalesOrderDetail)(DbColumns.SalesOrderDetailNo, D.SalesOrderDetailNo, ""), D.SalesOrderNo, Sign * D.TotalQty, SOList, RQList)
        Next
        For Each No In SOList
            UpdateSOStatus(SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, No, ""), True)
        Next
    End Sub

    ''' <summary>
    ''' What an invoice's lines write back to the documents they were taken from: a line taken
    ''' from a sales order line ships its TotalQty there as a delivery does (UpdateSODetail), a
    ''' line taken from a delivery line adds it to that line's QtyInvoice as UpdateDODetail does;
    ''' then each order's status and each delivery's closed flag are worked out again. The
    ''' delivery has already taken the goods out of stock (PostDO) and PostSales leaves such lines
    ''' alone, so no stock moves here. Sign as ApplySalesOrderSources.
    ''' </summary>
    Private Sub ApplySalesSources(SalesNo As String, Sign As Integer)
        Dim SOList As New List(Of String), RQList As New List(Of String), DOList As New List(Of String)
        For Each D In SelectTable(Of SalesDetail)(DbColumns.SalesNo, SalesNo, "")
            If Not String.IsNullOrEmpty(D.SalesOrderDetailNo) Then UpdateSODetail(SelectObject(Of SalesOrderDetail)(DbColumns.SalesOrderDetailNo, D.SalesOrderDetailNo, ""), D.SalesOrderNo, Sign * D.TotalQty, SOList, RQList)
            If String.IsNullOrEmpty(D.DeliveryOrderDetailNo) Then Continue For
            AddIncrementUpdate(DbTable.DeliveryOrderDetail, DbColumns.QtyInvoice, DbColumns.DeliveryOrderDetailNo, D.DeliveryOrderDetailNo, Sign * RoundDecimal(D.TotalQty, 4))
            If Not DOList.Contains(D.DeliveryOrderNo) Then DOList.Add(D.DeliveryOrderNo)
        Next
        For Each No In SOList
            UpdateSOStatus(SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, No, ""), True)
        Next
        For Each No In DOList
            UpdateDOStatus(No)
        Next
    End Sub

    ''' <summary>The save's procedure runs last, after every row has been written, and the transaction commits.</summary>
    Private Sub ExecuteSaveProcedure(Procedure As String, ParamArray Parameters() As DbParameter)
        ExecuteNonQuery(CommandType.StoredProcedure, Procedure, Parameters, True)
        Commit()
    End Sub

#End Region

End Class
End Namespace
