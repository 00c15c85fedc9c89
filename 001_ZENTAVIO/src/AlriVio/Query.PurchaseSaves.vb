Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Purchase side saves"
    ''' <summary>
    ''' The serial rule of SaveRIWithSP for goods coming in: a known serial number is reused, moved
    ''' to the detail's product if it named another; an unknown one is created with Qty 0 under the
    ''' next free number (LastSN, then LastSN + 1). Returns the serial number.
    ''' </summary>
    Private Function IncomingSerialNo(SN As ProductSerialNumberInherit, ProductNo As String, RefNo As String, ByRef LastSN As Integer) As String
        SN.Qty = RoundDecimal(SN.Qty, 4)
        Dim Current As ProductSerialNumber = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, SN.ProductSerialNumberID, "")
        If Current IsNot Nothing Then
            If Current.ProductNo <> ProductNo Then
                Current.ProductNo = ProductNo
                AddUpdateTransactionObject(Current)
            End If
            Return Current.ProductSerialNumberNo
        End If
        Dim NewSN As New ProductSerialNumber With {.ProductSerialNumberNo = PrimaryColumns.StrProductSerialNo & LastSN.ToString("00000000"), .Qty = 0,
            .ExpiredDate = SN.ExpiredDate, .ProductNo = ProductNo, .ProductSerialNumberID = SN.ProductSerialNumberID, .RefNo = RefNo}
        SN.ProductSerialNumberNo = NewSN.ProductSerialNumberNo
        SN.RefNo = RefNo
        AddInsertTransactionObject(NewSN)
        LastSN += 1
        Return NewSN.ProductSerialNumberNo
    End Function

    ''' <summary>The serial rows of one detail; none when the caller passed no list.</summary>
    Private Shared Function SerialsOf(SNs As List(Of ProductSerialNumberInherit), DetailNo As String) As List(Of ProductSerialNumberInherit)
        Return If(SNs, New List(Of ProductSerialNumberInherit)).Where(Function(S) S.DetailNo = DetailNo).ToList
    End Function

    ''' <summary>The next free serial number, as SaveRIWithSP reads it.</summary>
    Private Function FirstFreeSerialNo() As Integer
        Return GenerateNo(DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, PrimaryColumns.StrProductSerialNo, 10).Replace(PrimaryColumns.StrProductSerialNo, "")
    End Function

    ''' <summary>
    ''' Saves a purchase order as SaveRIWithSP saves a receipt: details numbered, unit factors and
    ''' totals set, the received quantity read back from the receipt lines and the purchase lines
    ''' taken straight from the order, serials kept as PurchaseOrderSN rows, combinations tied to
    ''' the order, the status from its lines (UpdatePOStatus), the requisition lines it takes
    ''' carried on, then SavePOWithSP.
    ''' </summary>
    Public Function SavePOWithSP(NewPO As PurchaseOrder, PODetails As List(Of PurchaseOrderDetail), POSN As List(Of ProductSerialNumberInherit), Combinations As List(Of PurchaseOrderDetailCombination), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveLog(IsCommit, NewPO.PurchaseOrderNo, NewPO.PurchaseOrderID, EnumSource.PurchaseOrder, "PO Barang", OldObject)
            PrepareSaveDetails(NewPO.PurchaseOrderNo, "PurchaseOrderNo", "PurchaseOrderDetailNo", PODetails, "")
            Dim LastSN As Integer = FirstFreeSerialNo()
            Dim SNs As New List(Of PurchaseOrderSN)
            For Each D In PODetails
                D.Price = RoundDecimal(D.Price, 4)
                D.QtyReceived = RoundDecimal(SelectRecord("Sum", DbTable.ReceivedItemDetail, DbColumns.TotalQty, DbColumns.PurchaseOrderDetailNo, D.PurchaseOrderDetailNo) +
                                             SelectRecord("Sum", DbTable.PurchaseDetail, DbColumns.TotalQty, DbColumns.PurchaseOrderDetailNo, D.PurchaseOrderDetailNo), 4)
                For Each SN In SerialsOf(POSN, D.PurchaseOrderDetailNo)
                    SNs.Add(New PurchaseOrderSN With {.PurchaseOrderNo = NewPO.PurchaseOrderNo, .PurchaseOrderDetailNo = D.PurchaseOrderDetailNo,
                            .ProductSerialNumberNo = IncomingSerialNo(SN, D.ProductNo, NewPO.PurchaseOrderNo, LastSN), .Qty = SN.Qty})
                Next
            Next
            PrepareCombinations(NewPO.PurchaseOrderNo, "PurchaseOrderNo", Combinations, False)
            InsertRows(PODetails, SNs, Combinations)
            UpdatePOStatus(NewPO, False)
            AddInsertTransactionObject(NewPO)
            ApplyPOSources(NewPO.PurchaseOrderNo, 1)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SavePOWithSP, {New SqlParameter("@PONo", NewPO.PurchaseOrderNo)}, True)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.TransactionFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>The purchase order form's name for SavePOWithSP.</summary>
    Public Function SavePurchaseOrderWithSP(NewPO As PurchaseOrder, PODetails As List(Of PurchaseOrderDetail), POSN As List(Of ProductSerialNumberInherit), Combinations As List(Of PurchaseOrderDetailCombination), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Return SavePOWithSP(NewPO, PODetails, POSN, Combinations, OldObject, IsCommit)
    End Function

    ''' <summary>The purchase order form's name for DeletePOWithSP over a list.</summary>
    Public Function DeletePurchaseOrderWithSP(EditedPO As List(Of PurchaseOrder), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Return DeletePOWithSP(EditedPO, OldObject, IsCommit)
    End Function

    ''' <summary>The received items form's name for SaveRIWithSP; a receipt moves no cost, so mResult stays as it is.</summary>
    Public Function SaveReceivedItemWithSP(NewRI As ReceivedItem, RIDetails As List(Of ReceivedItemDetail), RISN As List(Of ProductSerialNumberInherit), Combinations As List(Of ReceivedItemDetailCombination), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Return SaveRIWithSP(NewRI, RIDetails, RISN, Combinations, OldObject, IsCommit)
    End Function

    ''' <summary>The received items form's name for DeleteRIWithSP over a list.</summary>
    Public Function DeleteReceivedItemWithSP(EditedRI As List(Of ReceivedItem), UpdatedDet As List(Of ReceivedItemDetail), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Return DeleteRIWithSP(EditedRI, OldObject, IsCommit)
    End Function

    ''' <summary>
    ''' Saves a purchase with its lines as SaveRIWithSP saves a receipt (goods come in): lines
    ''' numbered, unit factors and totals set, the returned quantity read back from the return lines,
    ''' serials kept as PurchaseSN rows and vouchers as PurchaseVoucher rows, then the down payments,
    ''' installments, expenses and combinations tied to the purchase, and SavePurchaseWithSP. On a
    ''' copy from another database (IsCopy) the supplier down payments the target lacks are added.
    ''' </summary>
    Public Function SavePurchaseWithSP(NewPurchase As Purchase, Details As List(Of PurchaseDetail), PurchaseSNs As List(Of ProductSerialNumberInherit), Vouchers As List(Of VoucherInherit),
                                       DownPayments As List(Of PurchaseDownPayment), Installments As List(Of PurchaseInstallment), Expenses As List(Of PurchaseExpense), IsCopy As Boolean,
                                       SupplierDownPayments As List(Of SupplierDownPayment), Combinations As List(Of PurchaseDetailCombination), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveLog(IsCommit, NewPurchase.PurchaseNo, NewPurchase.PurchaseID, EnumSource.Purchase, "Faktur Beli", OldObject)
            Dim Products = PrepareSaveDetails(NewPurchase.PurchaseNo, "PurchaseNo", "PurchaseDetailNo", Details, "")
            Dim LastSN As Integer = FirstFreeSerialNo()
            Dim SNs As New List(Of PurchaseSN), PurchaseVouchers As New List(Of PurchaseVoucher)
            ' The journal's inventory accounts come from the lines' products and its tax account from the purchase's tax.
            Dim PurchaseTax As Tax = If(NewPurchase.TaxNo Is Nothing, Nothing, SelectObject(Of Tax)(DbColumns.TaxNo, NewPurchase.TaxNo.Value, ""))
            If PurchaseTax IsNot Nothing Then NewPurchase.PurchaseTaxAccountNo = PurchaseTax.PurchaseTaxAccountNo
            For Each D In Details
                Dim P As Product = Products.FirstOrDefault(Function(X) X.ProductNo = D.ProductNo)
                If P IsNot Nothing Then D.InventoryAccountNo = P.InventoryAccountNo
                D.Price = RoundDecimal(D.Price, 4)
                D.QtyReturn = RoundDecimal(SelectRecord("Sum", DbTable.PurchaseReturnDetail, DbColumns.TotalQty, DbColumns.PurchaseDetailNo, D.PurchaseDetailNo), 4)
                For Each SN In SerialsOf(PurchaseSNs, D.PurchaseDetailNo)
                    SNs.Add(New PurchaseSN With {.PurchaseNo = NewPurchase.PurchaseNo, .PurchaseDetailNo = D.PurchaseDetailNo,
                            .ProductSerialNumberNo = IncomingSerialNo(SN, D.ProductNo, NewPurchase.PurchaseNo, LastSN), .Qty = SN.Qty})
                Next
                For Each V In If(Vouchers, New List(Of VoucherInherit)).Where(Function(X) X.DetailNo = D.PurchaseDetailNo)
                    PurchaseVouchers.Add(New PurchaseVoucher With {.PurchaseNo = NewPurchase.PurchaseNo, .PurchaseDetailNo = D.PurchaseDetailNo, .VoucherNo = V.VoucherNo})
                Next
            Next
            PrepareCombinations(NewPurchase.PurchaseNo, "PurchaseNo", Combinations, False)
            For Each DP In If(DownPayments, New List(Of PurchaseDownPayment))
                DP.PurchaseNo = NewPurchase.PurchaseNo
            Next
            NumberRows(NewPurchase.PurchaseNo, "PurchaseNo", "PurchaseInstallmentNo", Installments)
            NumberRows(NewPurchase.PurchaseNo, "PurchaseNo", "PurchaseExpenseNo", Expenses)
            If IsCopy AndAlso SupplierDownPayments IsNot Nothing Then
                For Each SDP In SupplierDownPayments.Where(Function(X) SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, X.SupplierDownPaymentNo, "") Is Nothing)
                    AddInsertTransactionObject(SDP)
                Next
            End If
            InsertRows(Details, SNs, PurchaseVouchers, Combinations, DownPayments, Installments, Expenses)
            AddInsertTransactionObject(NewPurchase)
            RefreshSupplierDPs(PostPurchase(NewPurchase.PurchaseNo, 1, mResult))
            ApplyPurchaseSources(NewPurchase.PurchaseNo, 1)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SavePurchaseWithSP,
                            {New SqlParameter("@PurchaseNo", NewPurchase.PurchaseNo), New SqlParameter("@QuickCalc", QuickCalc), New SqlParameter("@IsCommit", IsCommit)}, True)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.TransactionFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>The purchase form's call: no vouchers, installments or supplier down payments, and no copy.</summary>
    Public Function SavePurchaseWithSP(NewPurchase As Purchase, Details As List(Of PurchaseDetail), PurchaseSNs As List(Of ProductSerialNumberInherit), Combinations As List(Of PurchaseDetailCombination),
                                       DownPayments As List(Of PurchaseDownPayment), Expenses As List(Of PurchaseExpense), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Return SavePurchaseWithSP(NewPurchase, Details, PurchaseSNs, Nothing, DownPayments, Nothing, Expenses, False, Nothing, Combinations, mResult, OldObject, IsCommit)
    End Function

    ''' <summary>
    ''' Saves a purchase return as SaveDOWithSP saves a delivery (goods go out): lines numbered,
    ''' unit factors and totals set, each product's, serial's and combination's stock checked over
    ''' the whole return, serials kept as PurchaseReturnSN rows, then SavePurchaseReturnWithSP.
    ''' </summary>
    Public Function SavePurchaseReturnWithSP(NewPR As PurchaseReturn, Details As List(Of PurchaseReturnDetail), ReturnSNs As List(Of ProductSerialNumberInherit), Combinations As List(Of PurchaseReturnDetailCombination),
                                             ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveLog(IsCommit, NewPR.PurchaseReturnNo, NewPR.PurchaseReturnID, EnumSource.PurchaseReturn, "Retur Beli", OldObject)
            Dim Caption As String = "Retur Beli " & NewPR.PurchaseReturnID
            Dim Products = PrepareSaveDetails(NewPR.PurchaseReturnNo, "PurchaseReturnNo", "PurchaseReturnDetailNo", Details, "")
            If Not PassDetailsStock(Details, Products) Then Return RefuseStock(Caption)
            ' The journal's accounts (CreatePurchaseReturnHistory) come from the lines' products and the return's tax.
            Dim ReturnTax As Tax = If(NewPR.TaxNo Is Nothing, Nothing, SelectObject(Of Tax)(DbColumns.TaxNo, NewPR.TaxNo.Value, ""))
            If ReturnTax IsNot Nothing Then NewPR.PurchaseTaxAccountNo = ReturnTax.PurchaseTaxAccountNo
            For Each D In Details
                Dim P As Product = Products.FirstOrDefault(Function(X) X.ProductNo = D.ProductNo)
                If P IsNot Nothing Then
                    D.InventoryAccountNo = P.InventoryAccountNo
                    D.COGSAccountNo = P.COGSAccountNo
                End If
                D.Price = RoundDecimal(D.Price, 4)
            Next
            Dim SNs = BuildSNRows(Of PurchaseReturnSN)(NewPR.PurchaseReturnNo, DbColumns.PurchaseReturnNo, DbColumns.PurchaseReturnDetailNo, Details, ReturnSNs, True, "")
            If SNs Is Nothing Then Return RefuseStock(Caption)
            If Not PrepareCombinations(NewPR.PurchaseReturnNo, "PurchaseReturnNo", Combinations, True) Then Return RefuseStock(Caption)
            InsertRows(Details, SNs, Combinations)
            AddInsertTransactionObject(NewPR)
            PostPurchaseReturn(NewPR.PurchaseReturnNo, 1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SavePurchaseReturnWithSP,
                            {New SqlParameter("@PurchaseReturnNo", NewPR.PurchaseReturnNo), New SqlParameter("@QuickCalc", QuickCalc), New SqlParameter("@IsCommit", IsCommit)}, True)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.TransactionFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a production: its material lines go out as in SaveDOWithSP (stock checked per product,
    ''' serial and combination over the whole production, serials kept as ProductionSN rows), its
    ''' result lines come in as in SaveRIWithSP (serials kept or created as ProductionResultSN rows);
    ''' both are numbered and get their unit factors and totals, expenses and result accounts are
    ''' tied to the production, then SaveProductionWithSP.
    ''' </summary>
    Public Function SaveProductionWithSP(NewProduction As Production, Expenses As List(Of ProductionExpense), Details As List(Of ProductionDetail), Results As List(Of ProductionResult),
                                         DetailSNs As List(Of ProductSerialNumberInherit), ResultSNs As List(Of ProductSerialNumberInherit), ResultAccounts As List(Of ProductionResultAccount),
                                         DetailCombinations As List(Of ProductionDetailCombination), ResultCombinations As List(Of ProductionResultCombination),
                                         ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveLog(IsCommit, NewProduction.ProductionNo, NewProduction.ProductionID, EnumSource.Production, "Production", OldObject)
            Dim Caption As String = "Produksi " & NewProduction.ProductionID
            Dim Products = PrepareSaveDetails(NewProduction.ProductionNo, "ProductionNo", "ProductionDetailNo", Details, "")
            If Not PassDetailsStock(Details, Products) Then Return RefuseStock(Caption)
            Products.AddRange(PrepareSaveDetails(NewProduction.ProductionNo, "ProductionNo", "ProductionResultNo", Results, ""))
            ' The journal's inventory accounts (CreateProductionAccountHistory) come from the lines' products.
            For Each D In Details
                Dim P As Product = Products.FirstOrDefault(Function(X) X.ProductNo = D.ProductNo)
                If P IsNot Nothing Then D.InventoryAccountNo = P.InventoryAccountNo
            Next
            Dim LastSN As Integer = FirstFreeSerialNo()
            Dim SNs = BuildSNRows(Of ProductionSN)(NewProduction.ProductionNo, DbColumns.ProductionNo, DbColumns.ProductionDetailNo, Details, DetailSNs, True, "")
            If SNs Is Nothing Then Return RefuseStock(Caption)
            Dim NewResultSNs As New List(Of ProductionResultSN)
            If Not PrepareCombinations(NewProduction.ProductionNo, "ProductionNo", DetailCombinations, True) Then Return RefuseStock(Caption)
            For Each R In Results
                Dim P As Product = Products.FirstOrDefault(Function(X) X.ProductNo = R.ProductNo)
                If P IsNot Nothing Then R.InventoryAccountNo = P.InventoryAccountNo
                For Each SN In SerialsOf(ResultSNs, R.ProductionResultNo)
                    NewResultSNs.Add(New ProductionResultSN With {.ProductionNo = NewProduction.ProductionNo, .ProductionResultNo = R.ProductionResultNo,
                                     .ProductSerialNumberNo = IncomingSerialNo(SN, R.ProductNo, NewProduction.ProductionNo, LastSN), .Qty = SN.Qty})
                Next
            Next
            PrepareCombinations(NewProduction.ProductionNo, "ProductionNo", ResultCombinations, False)
            NumberRows(NewProduction.ProductionNo, "ProductionNo", "ProductionExpenseNo", Expenses)
            NumberRows(NewProduction.ProductionNo, "ProductionNo", "ProductionResultAccountNo", ResultAccounts)
            InsertRows(Details, SNs, DetailCombinations, Results, NewResultSNs, ResultCombinations, Expenses, ResultAccounts)
            AddInsertTransactionObject(NewProduction)
            PostProduction(NewProduction.ProductionNo, 1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveProductionWithSP,
                            {New SqlParameter("@ProductionNo", NewProduction.ProductionNo), New SqlParameter("@QuickCalc", QuickCalc), New SqlParameter("@IsCommit", IsCommit)}, True)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.TransactionFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a supplier payment: its lines and down payments are numbered as the other details are
    ''' and, with its discounts, tied to the payment; then SaveSupplierPaymentWithSP.
    ''' </summary>
    Public Function SaveSupplierPaymentWithSP(NewPayment As SupplierPayment, Details As List(Of SupplierPaymentDetail), DownPayments As List(Of SupplierPaymentDP), Discounts As List(Of SupplierPaymentDiscount),
                                              ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveLog(IsCommit, NewPayment.SupplierPaymentNo, NewPayment.SupplierPaymentID, EnumSource.SupplierPayment, "Pembayaran", OldObject)
            NumberRows(NewPayment.SupplierPaymentNo, "SupplierPaymentNo", "SupplierPaymentDetailNo", Details)
            NumberRows(NewPayment.SupplierPaymentNo, "SupplierPaymentNo", "SupplierPaymentDPNo", DownPayments)
            For Each Discount In If(Discounts, New List(Of SupplierPaymentDiscount))
                Discount.SupplierPaymentNo = NewPayment.SupplierPaymentNo
            Next
            InsertRows(Details, DownPayments, Discounts)
            AddInsertTransactionObject(NewPayment)
            PostSupplierPayment(NewPayment, 1)
            If Details IsNot Nothing Then Details.Where(Function(D) Not String.IsNullOrEmpty(D.PurchaseNo)).Select(Function(D) D.PurchaseNo).Distinct.ToList.ForEach(Sub(No) RecalculatePurchase(No))
            If DownPayments IsNot Nothing Then RefreshSupplierDPs(DownPayments.Select(Function(D) D.SupplierDownPaymentNo))
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveSupplierPaymentWithSP, {New SqlParameter("@SupplierPaymentNo", NewPayment.SupplierPaymentNo)}, True)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.TransactionFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' What a purchase order's lines write back to the requisition lines they were taken from
    ''' (Sign 1, once its rows are written), or take back before its rows are deleted (Sign -1):
    ''' each line's TotalQty goes to its requisition line's QtyOrder (UpdateRequisitionDetail),
    ''' then each requisition's status is worked out again.
    ''' </summary>
    Private Sub ApplyPOSources(PONo As String, Sign As Integer)
        Dim PRList As New List(Of String)
        For Each D In SelectTable(Of PurchaseOrderDetail)(DbColumns.PurchaseOrderNo, PONo, "")
            UpdateRequisitionDetail(D.PurchaseRequisitionDetailNo, D.PurchaseRequisitionNo, Sign * D.TotalQty, PRList, True)
        Next
        For Each No In PRList
            UpdatePQStatus(SelectObject(Of PurchaseRequisition)(DbColumns.PurchaseRequisitionNo, No, ""), True)
        Next
    End Sub

    ''' <summary>
    ''' What a receipt's lines write back to the purchase order lines they were taken from, as
    ''' SaveRI and DeleteRI do: each line's TotalQty is received on its order line (UpdatePODetail,
    ''' which carries it on to the requisition line's QtyReceived), then each order's status is
    ''' worked out again. Sign as ApplyPOSources.
    ''' </summary>
    Private Sub ApplyRISources(RINo As String, Sign As Integer)
        Dim POList As New List(Of String), PRList As New List(Of String)
        For Each D In SelectTable(Of ReceivedItemDetail)(DbColumns.ReceiptNo, RINo, "")
            If Not String.IsNullOrEmpty(D.PurchaseOrderDetailNo) Then UpdatePODetail(SelectObject(Of PurchaseOrderDetail)(DbColumns.PurchaseOrderDetailNo, D.PurchaseOrderDetailNo, ""), D.PurchaseOrderNo, Sign * D.TotalQty, POList, PRList)
        Next
        For Each No In POList
            UpdatePOStatus(SelectObject(Of PurchaseOrder)(DbColumns.PurchaseOrderNo, No, ""), True)
        Next
    End Sub

    ''' <summary>
    ''' What a purchase's lines write back: a line taken from a purchase order line is received
    ''' there as a receipt does (UpdatePODetail), a line taken from a receipt line adds its TotalQty
    ''' to that line's QtyInvoice as UpdateRIDetail does; then each order's status and each
    ''' receipt's closed flag are worked out again. The receipt has already brought the goods into
    ''' stock (PostRI) and PostPurchase leaves such lines alone, so no stock moves here. Sign as
    ''' ApplyPOSources.
    ''' </summary>
    Private Sub ApplyPurchaseSources(PurchaseNo As String, Sign As Integer)
        Dim POList As New List(Of String), PRList As New List(Of String), RIList As New List(Of String)
        For Each D In SelectTable(Of PurchaseDetail)(DbColumns.PurchaseNo, PurchaseNo, "")
            If Not String.IsNullOrEmpty(D.PurchaseOrderDetailNo) Then UpdatePODetail(SelectObject(Of PurchaseOrderDetail)(DbColumns.PurchaseOrderDetailNo, D.PurchaseOrderDetailNo, ""), D.PurchaseOrderNo, Sign * D.TotalQty, POList, PRList)
            If String.IsNullOrEmpty(D.ReceiptDetailNo) Then Continue For
            AddIncrementUpdate(DbTable.ReceivedItemDetail, DbColumns.QtyInvoice, DbColumns.ReceiptDetailNo, D.ReceiptDetailNo, Sign * RoundDecimal(D.TotalQty, 4))
            If Not RIList.Contains(D.ReceiptNo) Then RIList.Add(D.ReceiptNo)
        Next
        For Each No In POList
            UpdatePOStatus(SelectObject(Of PurchaseOrder)(DbColumns.PurchaseOrderNo, No, ""), True)
        Next
        For Each No In RIList
            UpdateRIStatus(No)
        Next
    End Sub
#End Region

#Region "Account history"
    ''' <summary>
    ''' The entries of one account for reconciling, oldest first, each with its source's name and
    ''' Clear set when it holds a reconciled date. FromDate and ToDate bound RefDate by whole days
    ''' when given; IsReconciled, when given, keeps only the reconciled (True) or open (False)
    ''' entries. WithBalance fills each entry's Balance with the running debit less credit.
    ''' </summary>
    Public Function SelectAccountHistoryInheritByAccountNoAndDate(FromDate As Date?, ToDate As Date?, AccountNo As String, IsReconciled As Boolean?, WithBalance As Boolean) As List(Of AccountHistoryInherit)
        Dim Parameters As New List(Of DbParameter) From {New SqlParameter("@AccountNo", AccountNo)}
        Dim Where As String = $"h.{DbColumns.AccountNo} = @AccountNo"
        If FromDate.HasValue Then
            Where &= $" AND h.{DbColumns.RefDate} >= @FromDate"
            Parameters.Add(New SqlParameter("@FromDate", FromDate.Value.Date))
        End If
        If ToDate.HasValue Then
            Where &= $" AND h.{DbColumns.RefDate} < @ToDate"
            Parameters.Add(New SqlParameter("@ToDate", ToDate.Value.Date.AddDays(1)))
        End If
        If IsReconciled.HasValue Then Where &= $" AND h.{DbColumns.ReconciledDate} IS {If(IsReconciled.Value, "NOT NULL", "NULL")}"
        Dim Table As DataTable = Fill(CommandType.Text, $"SELECT h.*, s.{DbColumns.SourceName} FROM {DbTable.AccountHistory} h LEFT JOIN {DbTable.Source} s ON s.{DbColumns.SourceNo} = h.{DbColumns.SourceNo} WHERE {Where} ORDER BY h.{DbColumns.RefDate}, h.{DbColumns.AccountHistoryNo}", Parameters.ToArray)
        Dim Result As New List(Of AccountHistoryInherit)
        Dim Balance As Decimal = 0
        For Each Row As DataRow In Table.Rows
            Dim Entry = ConvertToObject(Of AccountHistoryInherit)(Row)
            Entry.Clear = Entry.ReconciledDate.HasValue
            If WithBalance Then
                Balance += Entry.Debit - Entry.Credit
                Entry.Balance = Balance
            End If
            Result.Add(Entry)
        Next
        Return Result
    End Function
#End Region

#Region "e-Faktur"
    ''' <summary>
    ''' Reads through a data context as SelectLastFIFOHistory does: no tracking, inside the open
    ''' transaction, at the read isolation level.
    ''' </summary>
    Private Function ReadContext(Of T)(Read As Func(Of ZentavioDataContext, T)) As T
        Using Context As New ZentavioDataContext(_SQLCon)
            Using Scope = New System.Transactions.TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Context.ObjectTrackingEnabled = False
                Context.Transaction = _Transac
                Context.CommandTimeout = _TimeOut
                ReadContext = Read(Context)
                Scope.Complete()
            End Using
        End Using
    End Function

    ''' <summary>A stored row as the inherit class the e-Faktur grids hold: its mapped columns copied over.</summary>
    Private Shared Function InheritOf(Of TBase, TInherit As {TBase, New})(Row As TBase) As TInherit
        Dim Result As New TInherit
        For Each P In GetType(TBase).GetProperties.Where(Function(X) X.IsDefined(GetType(System.Data.Linq.Mapping.ColumnAttribute), True))
            P.SetValue(Result, P.GetValue(Row, Nothing), Nothing)
        Next
        Return Result
    End Function

    ''' <summary>
    ''' The output-tax lines of a new SPT: every taxed sale that no SPT lists yet, with its customer,
    ''' tax invoice number, tax invoice date (the sale's date where none is set) and tax.
    ''' </summary>
    Public Function CreatePajakKeluaran() As List(Of PajakKeluaranInherit)
        Return ReadContext(Function(C) (From S In C.Sales Join Cu In C.Customers On S.CustomerNo Equals Cu.CustomerNo
                                        Where S.IsTaxable AndAlso Not C.EFakturPajakKeluars.Any(Function(E) E.SalesNo = S.SalesNo)
                                        Order By S.SalesDate, S.SalesNo
                                        Select S.SalesNo, S.SalesDate, S.FakturPajakNo, S.FakturPajakDate, S.TaxValue, Cu.CustomerNo, Cu.CustomerName).ToList).
            Select(Function(X) New PajakKeluaranInherit With {.SalesNo = X.SalesNo, .FakturPajakKeluarId = X.FakturPajakNo, .FakturPajakDate = If(X.FakturPajakDate, X.SalesDate),
                                                             .PPNPajakKeluaran = If(X.TaxValue, 0D), .CustomerNo = X.CustomerNo, .CustomerName = X.CustomerName}).ToList
    End Function

    ''' <summary>The input-tax lines of a new SPT, as CreatePajakKeluaran: every taxed purchase that no SPT lists yet.</summary>
    Public Function CreatePajakMasukan() As List(Of PajakMasukanInherit)
        Return ReadContext(Function(C) (From P In C.Purchases Join S In C.Suppliers On P.SupplierNo Equals S.SupplierNo
                                        Where P.IsTaxable AndAlso Not C.EFakturPajakMasuks.Any(Function(E) E.PurchaseNo = P.PurchaseNo)
                                        Order By P.PurchaseDate, P.PurchaseNo
                                        Select P.PurchaseNo, P.PurchaseDate, P.FakturPajakNo, P.FakturPajakDate, P.TaxValue, S.SupplierNo, S.SupplierName).ToList).
            Select(Function(X) New PajakMasukanInherit With {.PurchaseNo = X.PurchaseNo, .FakturPajakMasukId = X.FakturPajakNo, .FakturPajakDate = If(X.FakturPajakDate, X.PurchaseDate),
                                                            .PPNPajakMasukan = If(X.TaxValue, 0D), .SupplierNo = X.SupplierNo, .Pemasok = X.SupplierName}).ToList
    End Function

    ''' <summary>Stored output-tax lines with their sale's customer, tax invoice number and tax, as CreatePajakKeluaran shows them.</summary>
    Private Function PajakKeluaranOf(Rows As List(Of EFakturPajakKeluar)) As List(Of PajakKeluaranInherit)
        Dim SalesNos = Rows.Select(Function(E) E.SalesNo).ToArray
        Dim Sales = ReadContext(Function(C) (From S In C.Sales Join Cu In C.Customers On S.CustomerNo Equals Cu.CustomerNo Where SalesNos.Contains(S.SalesNo)
                                             Select S.SalesNo, S.FakturPajakNo, S.TaxValue, Cu.CustomerNo, Cu.CustomerName).ToList)
        Return Rows.Select(Function(E)
                               Dim Line = InheritOf(Of EFakturPajakKeluar, PajakKeluaranInherit)(E)
                               Dim S = Sales.FirstOrDefault(Function(X) X.SalesNo = E.SalesNo)
                               If S IsNot Nothing Then
                                   Line.FakturPajakKeluarId = S.FakturPajakNo
                                   Line.PPNPajakKeluaran = If(S.TaxValue, 0D)
                                   Line.CustomerNo = S.CustomerNo
                                   Line.CustomerName = S.CustomerName
                               End If
                               Return Line
                           End Function).ToList
    End Function

    ''' <summary>Stored input-tax lines with their purchase's supplier, tax invoice number and tax.</summary>
    Private Function PajakMasukanOf(Rows As List(Of EFakturPajakMasuk)) As List(Of PajakMasukanInherit)
        Dim PurchaseNos = Rows.Select(Function(E) E.PurchaseNo).ToArray
        Dim Purchases = ReadContext(Function(C) (From P In C.Purchases Join S In C.Suppliers On P.SupplierNo Equals S.SupplierNo Where PurchaseNos.Contains(P.PurchaseNo)
                                                 Select P.PurchaseNo, P.FakturPajakNo, P.TaxValue, S.SupplierNo, S.SupplierName).ToList)
        Return Rows.Select(Function(E)
                               Dim Line = InheritOf(Of EFakturPajakMasuk, PajakMasukanInherit)(E)
                               Dim P = Purchases.FirstOrDefault(Function(X) X.PurchaseNo = E.PurchaseNo)
                               If P IsNot Nothing Then
                                   Line.FakturPajakMasukId = P.FakturPajakNo
                                   Line.PPNPajakMasukan = If(P.TaxValue, 0D)
                                   Line.SupplierNo = P.SupplierNo
                                   Line.Pemasok = P.SupplierName
                               End If
                               Return Line
                           End Function).ToList
    End Function

    ''' <summary>The output-tax lines an SPT holds, for editing it.</summary>
    Public Function EditPajakKeluaran(SPTNo As String) As List(Of PajakKeluaranInherit)
        Return PajakKeluaranOf(ReadContext(Function(C) C.EFakturPajakKeluars.Where(Function(E) E.SPTNo = SPTNo).OrderBy(Function(E) E.EFakturPajakKeluarNo).ToList))
    End Function

    ''' <summary>The input-tax lines an SPT holds, for editing it.</summary>
    Public Function EditPajakMasukan(SPTNo As String) As List(Of PajakMasukanInherit)
        Return PajakMasukanOf(ReadContext(Function(C) C.EFakturPajakMasuks.Where(Function(E) E.SPTNo = SPTNo).OrderBy(Function(E) E.EFakturPajakMasukNo).ToList))
    End Function

    ''' <summary>The output-tax lines of an SPT as a logged version held them.</summary>
    Public Function CreateHistoryPajakKeluaran(SPTNo As String, Rows As List(Of EFakturPajakKeluar)) As List(Of PajakKeluaranInherit)
        Return PajakKeluaranOf(Rows.Where(Function(E) E.SPTNo = SPTNo).ToList)
    End Function

    ''' <summary>The input-tax lines of an SPT as a logged version held them.</summary>
    Public Function CreateHistoryPajakMasukan(SPTNo As String, Rows As List(Of EFakturPajakMasuk)) As List(Of PajakMasukanInherit)
        Return PajakMasukanOf(Rows.Where(Function(E) E.SPTNo = SPTNo).ToList)
    End Function
#End Region

#Region "Reminder"
    ''' <summary>
    ''' The reminders of the types the login role holds, each titled with its type's name and No
    ''' holding the type, due by today plus the reminder days (MySettings.ReminderDay): purchases
    ''' (Hutang) and sales (Piutang) not paid off, cheques of customer and supplier payments neither
    ''' cleared nor void (Giro), recurring sales whose next invoice is neither made nor cancelled
    ''' (RecurringInvoice), customers whose birthday falls from today to then (Birthdate), cash and
    ''' bank entries not reconciled (Reconcile), work orders still waiting or in progress (WOStatus),
    ''' tickets not closed (Ticket), the follow-up reminders Generate Faktur writes for service work
    ''' orders still waiting to be called (ServiceWorkOrder), and the member packages (service lines
    ''' of a member's sale) that run out (MemberExpired).
    ''' </summary>
    Public Function CreateReminder() As List(Of Reminder)
        Dim Types = If(_LoginRoleReminder, New List(Of RoleReminder)).Select(Function(R) CType(R.ReminderTypeNo, EnumReminderTypes)).ToList
        Dim Until As Date = Date.Today.AddDays(MySettings.ReminderDay)
        Dim BirthDays = Enumerable.Range(0, Math.Max(MySettings.ReminderDay, 0) + 1).Select(Function(I) Date.Today.AddDays(I).Month * 100 + Date.Today.AddDays(I).Day).ToList
        Return ReadContext(
            Function(C)
                Dim Result As New List(Of Reminder)
                If Types.Contains(EnumReminderTypes.Hutang) Then
                    Result.AddRange(From P In C.Purchases Join S In C.Suppliers On P.SupplierNo Equals S.SupplierNo Where P.MustPay > 0 AndAlso P.DueDate <= Until Order By P.DueDate
                                    Select New Reminder With {.No = EnumReminderTypes.Hutang, .RefNo = P.PurchaseNo, .RefID = P.PurchaseID, .Name = S.SupplierName, .Amount = P.MustPay, .DueDate = P.DueDate, .Description = P.Description})
                End If
                If Types.Contains(EnumReminderTypes.Piutang) Then
                    Result.AddRange(From S In C.Sales Join Cu In C.Customers On S.CustomerNo Equals Cu.CustomerNo Where S.MustPay > 0 AndAlso S.DueDate <= Until Order By S.DueDate
                                    Select New Reminder With {.No = EnumReminderTypes.Piutang, .RefNo = S.SalesNo, .RefID = S.SalesID, .Name = Cu.CustomerName, .Amount = S.MustPay, .DueDate = S.DueDate, .Description = S.Description})
                End If
                If Types.Contains(EnumReminderTypes.Giro) Then
                    Result.AddRange(From P In C.CustomerPayments Join Cu In C.Customers On P.CustomerNo Equals Cu.CustomerNo
                                    Where P.ChequeNo IsNot Nothing AndAlso P.ChequeNo <> "" AndAlso P.ChequeDate <= Until AndAlso P.ReconciledDate Is Nothing AndAlso Not P.IsChequeVoid
                                    Order By P.ChequeDate
                                    Select New Reminder With {.No = EnumReminderTypes.Giro, .RefNo = P.CustomerPaymentNo, .RefID = P.CustomerPaymentID, .Name = Cu.CustomerName, .Amount = If(P.ChequeAmount, 0D), .DueDate = P.ChequeDate.Value, .Description = P.ChequeNo})
                    Result.AddRange(From P In C.SupplierPayments Join S In C.Suppliers On P.SupplierNo Equals S.SupplierNo
                                    Where P.ChequeNo IsNot Nothing AndAlso P.ChequeNo <> "" AndAlso P.ChequeDate <= Until AndAlso P.ReconciledDate Is Nothing AndAlso Not P.IsChequeVoid
                                    Order By P.ChequeDate
                                    Select New Reminder With {.No = EnumReminderTypes.Giro, .RefNo = P.SupplierPaymentNo, .RefID = P.SupplierPaymentID, .Name = S.SupplierName, .Amount = If(P.ChequeAmount, 0D), .DueDate = P.ChequeDate.Value, .Description = P.ChequeNo})
                End If
                If Types.Contains(EnumReminderTypes.RecurringInvoice) Then
                    Result.AddRange(From S In C.Sales Join Cu In C.Customers On S.CustomerNo Equals Cu.CustomerNo
                                    Where S.RecurringDate <= Until AndAlso S.RecurringSalesNo Is Nothing AndAlso Not S.IsCancelRecurring Order By S.RecurringDate
                                    Select New Reminder With {.No = EnumReminderTypes.RecurringInvoice, .RefNo = S.SalesNo, .RefID = S.SalesID, .Name = Cu.CustomerName, .Amount = S.GrandTotal, .DueDate = S.RecurringDate.Value, .Description = S.Description})
                End If
                If Types.Contains(EnumReminderTypes.Birthdate) Then
                    Result.AddRange(From Cu In C.Customers Where Cu.BirthDate IsNot Nothing AndAlso BirthDays.Contains(Cu.BirthDate.Value.Month * 100 + Cu.BirthDate.Value.Day)
                                    Select New Reminder With {.No = EnumReminderTypes.Birthdate, .RefNo = Cu.CustomerNo, .RefID = Cu.CustomerID, .Name = Cu.CustomerName, .DueDate = Cu.BirthDate.Value})
                End If
                If Types.Contains(EnumReminderTypes.Reconcile) Then
                    Result.AddRange(From H In C.AccountHistories Join A In C.Accounts On H.AccountNo Equals A.AccountNo
                                    Where A.AccountTypeNo = EnumAccountType.KasBank AndAlso H.ReconciledDate Is Nothing AndAlso If(H.ChequeDate, H.RefDate) <= Until Order By H.RefDate
                                    Select New Reminder With {.No = EnumReminderTypes.Reconcile, .RefNo = H.RefNo, .RefID = H.RefID, .Name = A.AccountName, .Amount = H.Debit - H.Credit, .DueDate = If(H.ChequeDate, H.RefDate), .Description = H.Description})
                End If
                If Types.Contains(EnumReminderTypes.WOStatus) Then
                    Result.AddRange(From W In C.WorkOrders Join S In C.WorkOrderStatus On W.WorkOrderStatusNo Equals S.WorkOrderStatusNo
                                    Where W.WorkOrderStatusNo < 3 AndAlso W.ExpectedDate <= Until Order By W.ExpectedDate
                                    Select New Reminder With {.No = EnumReminderTypes.WOStatus, .RefNo = W.WorkOrderNo, .RefID = W.WorkOrderID, .Name = W.WorkOrderTitle, .DueDate = W.ExpectedDate, .Description = S.WorkOrderStatusName})
                End If
                If Types.Contains(EnumReminderTypes.Ticket) Then
                    Result.AddRange(From T In C.Tickets Join Cu In C.Customers On T.CustomerNo Equals Cu.CustomerNo
                                    Where T.TicketStatusNo <> EnumTicketStatus.Closed AndAlso T.ExpiredDate <= Until Order By T.ExpiredDate
                                    Select New Reminder With {.No = EnumReminderTypes.Ticket, .RefNo = T.TicketNo, .RefID = T.TicketID, .Name = Cu.CustomerName, .DueDate = T.ExpiredDate.Value, .Description = T.TicketSubject})
                End If
                If Types.Contains(EnumReminderTypes.ServiceWorkOrder) Then
                    Result.AddRange(From R In C.ServiceWorkOrderReminders Join W In C.ServiceWorkOrders On R.ServiceWorkOrderNo Equals W.ServiceWorkOrderNo Join Cu In C.Customers On W.CustomerNo Equals Cu.CustomerNo
                                    Where W.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Calling AndAlso R.RemiderDate <= Until Order By R.RemiderDate
                                    Select New Reminder With {.No = EnumReminderTypes.ServiceWorkOrder, .RefNo = W.ServiceWorkOrderNo, .RefID = W.ServiceWorkOrderID, .Name = Cu.CustomerName, .Amount = If(W.TotalPrice, 0D), .DueDate = R.RemiderDate, .Description = W.ServiceWorkOrderTitle})
                End If
                If Types.Contains(EnumReminderTypes.MemberExpired) Then
                    Result.AddRange(From D In C.SalesDetails Join S In C.Sales On D.SalesNo Equals S.SalesNo Join Cu In C.Customers On S.CustomerNo Equals Cu.CustomerNo Join P In C.Products On D.ProductNo Equals P.ProductNo
                                    Where P.ProductTypeNo = EnumProductType.Service AndAlso Cu.MemberNo IsNot Nothing AndAlso Cu.MemberNo <> "" AndAlso D.RecurringDate <= Until Order By D.RecurringDate
                                    Select New Reminder With {.No = EnumReminderTypes.MemberExpired, .RefNo = S.SalesNo, .RefID = S.SalesID, .Name = Cu.CustomerName, .DueDate = D.RecurringDate.Value, .Description = P.ProductName})
                End If
                Dim Names = C.ReminderTypes.ToDictionary(Function(T) T.ReminderTypeNo, Function(T) T.ReminderName)
                For Each R In Result
                    R.TitleName = If(Names.ContainsKey(R.No), Names(R.No), CType(R.No, EnumReminderTypes).ToString)
                Next
                Return Result
            End Function)
    End Function
#End Region

End Class
End Namespace
