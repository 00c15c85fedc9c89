Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Purchase side saves"
    ''' <summary>
    ''' Opens a save as SaveDOWithSP and SaveRIWithSP do: with IsCommit a transaction of its own and
    ''' an insert log; without it the caller's delete has opened the transaction, and the save is
    ''' logged as an update.
    ''' </summary>
    Private Sub BeginSaveWithSP(No As String, ID As String, Source As EnumSource, ModuleName As String, OldObject As XElement, IsCommit As Boolean)
        If IsCommit Then BeginTransaction(_TransactionIsoLevel)
        InsertLog(If(IsCommit, EnumActionType.Insert, EnumActionType.Update), No, ID, Source, ModuleName, Nothing, OldObject)
    End Sub

    ''' <summary>
    ''' Writes the rows and the header as the siblings do, once every detail holds its number, unit
    ''' and totals: each non-empty list in bulk, then the header. The stored procedure runs after.
    ''' </summary>
    Private Sub InsertDocumentRows(Header As Object, ParamArray Rows() As IEnumerable)
        For Each Items In Rows
            Dim Objects = If(Items Is Nothing, Nothing, Items.Cast(Of Object).ToArray)
            If Objects IsNot Nothing AndAlso Objects.Length > 0 Then BulkInsertObject(Objects)
        Next
        AddInsertTransactionObject(Header)
    End Sub

    ''' <summary>A stock failure rejects the whole document, as in SaveDOWithSP.</summary>
    Private Function RejectSave(Caption As String) As Boolean
        RollBack()
        OnErrorOccured(Me, New ErrorInfo(1, Caption & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
        Return False
    End Function

    ''' <summary>
    ''' The detail numbering of SaveDOWithSP: DocNo-i, skipping numbers the list already holds, so
    ''' with DocNo-1 taken the next free detail gets DocNo-2. Used is read afresh on each try.
    ''' </summary>
    Private Shared Function NextDetailNo(DocNo As String, Used As IEnumerable(Of String), ByRef i As Integer) As String
        Do
            Dim No As String = String.Concat(DocNo, "-", i.ToString)
            i += 1
            If Not Used.Contains(No) Then Return No
        Loop
    End Function

    ''' <summary>
    ''' The unit rule of SaveDOWithSP and SaveRIWithSP: a blank unit or the product's own gets factor
    ''' 1, a listed unit its own factor, an unknown unit falls back to the product's with factor 1.
    ''' Qty is kept to four places; the result is the quantity in base units.
    ''' </summary>
    Private Function ApplyDetailUnit(P As Product, Units As List(Of ProductUnit), ByRef UnitName As String, ByRef ConvertionValue As Decimal, ByRef Qty As Decimal) As Decimal
        Dim Name As String = If(UnitName, "").Trim
        Dim Unit = If(Name = "" OrElse Name.ToUpper = P.Unit.ToUpper, Nothing,
                      Units.FirstOrDefault(Function(U) U.ProductNo = P.ProductNo AndAlso U.UnitName.ToUpper = Name.ToUpper))
        If Unit IsNot Nothing Then
            ConvertionValue = Unit.ConvertionValue
        Else
            If Name = "" OrElse Name.ToUpper <> P.Unit.ToUpper Then UnitName = P.Unit
            ConvertionValue = 1
        End If
        Qty = RoundDecimal(Qty, 4)
        Return RoundDecimal(ConvertionValue * Qty, 4)
    End Function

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

    ''' <summary>
    ''' The serial rule of SaveDOWithSP for goods going out: the serial is found by its ID and its
    ''' stock checked against all the rows naming it; an unknown serial leaves the row without a
    ''' number and unchecked. False when the stock is short.
    ''' </summary>
    Private Function OutgoingSerialNo(SN As ProductSerialNumberInherit, AllSN As List(Of ProductSerialNumberInherit), ByRef SerialNo As String) As Boolean
        SN.Qty = RoundDecimal(SN.Qty, 4)
        Dim Serial As ProductSerialNumber = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, SN.ProductSerialNumberID)
        SerialNo = If(Serial Is Nothing, Nothing, Serial.ProductSerialNumberNo)
        Return Serial Is Nothing OrElse PassQtyMinus(Serial, RoundDecimal(AllSN.Where(Function(S) S.ProductSerialNumberID = SN.ProductSerialNumberID).Sum(Function(S) S.Qty), 4))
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
    ''' totals set, the received quantity read back from the receipt lines, serials kept as
    ''' PurchaseOrderSN rows, combinations tied to the order, then SavePOWithSP.
    ''' </summary>
    Public Function SavePOWithSP(NewPO As PurchaseOrder, PODetails As List(Of PurchaseOrderDetail), POSN As List(Of ProductSerialNumberInherit), Combinations As List(Of PurchaseOrderDetailCombination), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginSaveWithSP(NewPO.PurchaseOrderNo, NewPO.PurchaseOrderID, EnumSource.PurchaseOrder, "PO Barang", OldObject, IsCommit)
            Dim ProductNos = PODetails.Select(Function(D) D.ProductNo).ToArray
            Dim Products = SelectProductsFromSource(ProductNos), Units = SelectProductsUnitFromSource(ProductNos)
            Dim LastSN As Integer = FirstFreeSerialNo(), i As Integer = 1
            Dim SNs As New List(Of PurchaseOrderSN)
            For Each D In PODetails
                If String.IsNullOrEmpty(D.PurchaseOrderDetailNo) Then D.PurchaseOrderDetailNo = NextDetailNo(NewPO.PurchaseOrderNo, PODetails.Select(Function(X) X.PurchaseOrderDetailNo), i)
                D.PurchaseOrderNo = NewPO.PurchaseOrderNo
                D.Price = RoundDecimal(D.Price, 4)
                D.TotalQty = ApplyDetailUnit(Products.First(Function(P) P.ProductNo = D.ProductNo), Units, D.UnitName, D.ConvertionValue, D.Qty)
                D.QtyReceived = RoundDecimal(SelectRecord("Sum", DbTable.ReceivedItemDetail, DbColumns.TotalQty, DbColumns.PurchaseOrderDetailNo, D.PurchaseOrderDetailNo), 4)
                For Each SN In SerialsOf(POSN, D.PurchaseOrderDetailNo)
                    SNs.Add(New PurchaseOrderSN With {.PurchaseOrderNo = NewPO.PurchaseOrderNo, .PurchaseOrderDetailNo = D.PurchaseOrderDetailNo,
                            .ProductSerialNumberNo = IncomingSerialNo(SN, D.ProductNo, NewPO.PurchaseOrderNo, LastSN), .Qty = SN.Qty})
                Next
            Next
            For Each C In If(Combinations, New List(Of PurchaseOrderDetailCombination))
                C.PurchaseOrderNo = NewPO.PurchaseOrderNo
                C.Qty = RoundDecimal(C.Qty, 4)
            Next
            InsertDocumentRows(NewPO, PODetails, SNs, Combinations)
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
            BeginSaveWithSP(NewPurchase.PurchaseNo, NewPurchase.PurchaseID, EnumSource.Purchase, "Faktur Beli", OldObject, IsCommit)
            Dim ProductNos = Details.Select(Function(D) D.ProductNo).ToArray
            Dim Products = SelectProductsFromSource(ProductNos), Units = SelectProductsUnitFromSource(ProductNos)
            Dim LastSN As Integer = FirstFreeSerialNo(), i As Integer = 1
            Dim SNs As New List(Of PurchaseSN), PurchaseVouchers As New List(Of PurchaseVoucher)
            For Each D In Details
                If String.IsNullOrEmpty(D.PurchaseDetailNo) Then D.PurchaseDetailNo = NextDetailNo(NewPurchase.PurchaseNo, Details.Select(Function(X) X.PurchaseDetailNo), i)
                D.PurchaseNo = NewPurchase.PurchaseNo
                D.Price = RoundDecimal(D.Price, 4)
                D.TotalQty = ApplyDetailUnit(Products.First(Function(P) P.ProductNo = D.ProductNo), Units, D.UnitName, D.ConvertionValue, D.Qty)
                D.QtyReturn = RoundDecimal(SelectRecord("Sum", DbTable.PurchaseReturnDetail, DbColumns.TotalQty, DbColumns.PurchaseDetailNo, D.PurchaseDetailNo), 4)
                For Each SN In SerialsOf(PurchaseSNs, D.PurchaseDetailNo)
                    SNs.Add(New PurchaseSN With {.PurchaseNo = NewPurchase.PurchaseNo, .PurchaseDetailNo = D.PurchaseDetailNo,
                            .ProductSerialNumberNo = IncomingSerialNo(SN, D.ProductNo, NewPurchase.PurchaseNo, LastSN), .Qty = SN.Qty})
                Next
                For Each V In If(Vouchers, New List(Of VoucherInherit)).Where(Function(X) X.DetailNo = D.PurchaseDetailNo)
                    PurchaseVouchers.Add(New PurchaseVoucher With {.PurchaseNo = NewPurchase.PurchaseNo, .PurchaseDetailNo = D.PurchaseDetailNo, .VoucherNo = V.VoucherNo})
                Next
            Next
            For Each C In If(Combinations, New List(Of PurchaseDetailCombination))
                C.PurchaseNo = NewPurchase.PurchaseNo
                C.Qty = RoundDecimal(C.Qty, 4)
            Next
            For Each DP In If(DownPayments, New List(Of PurchaseDownPayment))
                DP.PurchaseNo = NewPurchase.PurchaseNo
            Next
            For Each Installment In If(Installments, New List(Of PurchaseInstallment))
                Installment.PurchaseNo = NewPurchase.PurchaseNo
            Next
            For Each Expense In If(Expenses, New List(Of PurchaseExpense))
                Expense.PurchaseNo = NewPurchase.PurchaseNo
            Next
            If IsCopy AndAlso SupplierDownPayments IsNot Nothing Then
                For Each SDP In SupplierDownPayments.Where(Function(X) SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, X.SupplierDownPaymentNo, "") Is Nothing)
                    AddInsertTransactionObject(SDP)
                Next
            End If
            InsertDocumentRows(NewPurchase, Details, SNs, PurchaseVouchers, Combinations, DownPayments, Installments, Expenses)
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
            BeginSaveWithSP(NewPR.PurchaseReturnNo, NewPR.PurchaseReturnID, EnumSource.PurchaseReturn, "Retur Beli", OldObject, IsCommit)
            Dim Caption As String = "Retur Beli " & NewPR.PurchaseReturnID
            Dim ProductNos = Details.Select(Function(D) D.ProductNo).ToArray
            Dim Products = SelectProductsFromSource(ProductNos), Units = SelectProductsUnitFromSource(ProductNos)
            Dim i As Integer = 1
            Dim SNs As New List(Of PurchaseReturnSN)
            For Each D In Details
                If String.IsNullOrEmpty(D.PurchaseReturnDetailNo) Then D.PurchaseReturnDetailNo = NextDetailNo(NewPR.PurchaseReturnNo, Details.Select(Function(X) X.PurchaseReturnDetailNo), i)
                D.PurchaseReturnNo = NewPR.PurchaseReturnNo
                D.Price = RoundDecimal(D.Price, 4)
                D.TotalQty = ApplyDetailUnit(Products.First(Function(P) P.ProductNo = D.ProductNo), Units, D.UnitName, D.ConvertionValue, D.Qty)
            Next
            For Each D In Details
                If Not PassQtyMinus(Products.First(Function(P) P.ProductNo = D.ProductNo), RoundDecimal(Details.Where(Function(X) X.ProductNo = D.ProductNo).Sum(Function(X) X.TotalQty), 4)) Then Return RejectSave(Caption)
                For Each SN In SerialsOf(ReturnSNs, D.PurchaseReturnDetailNo)
                    Dim SerialNo As String = Nothing
                    If Not OutgoingSerialNo(SN, ReturnSNs, SerialNo) Then Return RejectSave(Caption)
                    SNs.Add(New PurchaseReturnSN With {.PurchaseReturnNo = NewPR.PurchaseReturnNo, .PurchaseReturnDetailNo = D.PurchaseReturnDetailNo, .ProductSerialNumberNo = SerialNo, .Qty = SN.Qty})
                Next
            Next
            For Each C In If(Combinations, New List(Of PurchaseReturnDetailCombination))
                C.PurchaseReturnNo = NewPR.PurchaseReturnNo
                C.Qty = RoundDecimal(C.Qty, 4)
                If Not PassQtyMinus(C.CombinationNo, RoundDecimal(Combinations.Where(Function(X) X.CombinationNo = C.CombinationNo).Sum(Function(X) X.Qty), 4)) Then Return RejectSave(Caption)
            Next
            InsertDocumentRows(NewPR, Details, SNs, Combinations)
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
            BeginSaveWithSP(NewProduction.ProductionNo, NewProduction.ProductionID, EnumSource.Production, "Production", OldObject, IsCommit)
            Dim Caption As String = "Produksi " & NewProduction.ProductionID
            Dim ProductNos = Details.Select(Function(D) D.ProductNo).Concat(Results.Select(Function(R) R.ProductNo)).ToArray
            Dim Products = SelectProductsFromSource(ProductNos), Units = SelectProductsUnitFromSource(ProductNos)
            Dim LastSN As Integer = FirstFreeSerialNo(), i As Integer = 1
            Dim SNs As New List(Of ProductionSN), NewResultSNs As New List(Of ProductionResultSN)
            For Each D In Details
                If String.IsNullOrEmpty(D.ProductionDetailNo) Then D.ProductionDetailNo = NextDetailNo(NewProduction.ProductionNo, Details.Select(Function(X) X.ProductionDetailNo), i)
                D.ProductionNo = NewProduction.ProductionNo
                D.TotalQty = ApplyDetailUnit(Products.First(Function(P) P.ProductNo = D.ProductNo), Units, D.UnitName, D.ConvertionValue, D.Qty)
            Next
            For Each D In Details
                If Not PassQtyMinus(Products.First(Function(P) P.ProductNo = D.ProductNo), RoundDecimal(Details.Where(Function(X) X.ProductNo = D.ProductNo).Sum(Function(X) X.TotalQty), 4)) Then Return RejectSave(Caption)
                For Each SN In SerialsOf(DetailSNs, D.ProductionDetailNo)
                    Dim SerialNo As String = Nothing
                    If Not OutgoingSerialNo(SN, DetailSNs, SerialNo) Then Return RejectSave(Caption)
                    SNs.Add(New ProductionSN With {.ProductionNo = NewProduction.ProductionNo, .ProductionDetailNo = D.ProductionDetailNo, .ProductSerialNumberNo = SerialNo, .Qty = SN.Qty})
                Next
            Next
            For Each C In If(DetailCombinations, New List(Of ProductionDetailCombination))
                C.ProductionNo = NewProduction.ProductionNo
                C.Qty = RoundDecimal(C.Qty, 4)
                If Not PassQtyMinus(C.CombinationNo, RoundDecimal(DetailCombinations.Where(Function(X) X.CombinationNo = C.CombinationNo).Sum(Function(X) X.Qty), 4)) Then Return RejectSave(Caption)
            Next
            i = 1
            For Each R In Results
                If String.IsNullOrEmpty(R.ProductionResultNo) Then R.ProductionResultNo = NextDetailNo(NewProduction.ProductionNo, Results.Select(Function(X) X.ProductionResultNo), i)
                R.ProductionNo = NewProduction.ProductionNo
                R.TotalQty = ApplyDetailUnit(Products.First(Function(P) P.ProductNo = R.ProductNo), Units, R.UnitName, R.ConvertionValue, R.Qty)
                For Each SN In SerialsOf(ResultSNs, R.ProductionResultNo)
                    NewResultSNs.Add(New ProductionResultSN With {.ProductionNo = NewProduction.ProductionNo, .ProductionResultNo = R.ProductionResultNo,
                                     .ProductSerialNumberNo = IncomingSerialNo(SN, R.ProductNo, NewProduction.ProductionNo, LastSN), .Qty = SN.Qty})
                Next
            Next
            For Each C In If(ResultCombinations, New List(Of ProductionResultCombination))
                C.ProductionNo = NewProduction.ProductionNo
                C.Qty = RoundDecimal(C.Qty, 4)
            Next
            For Each Expense In If(Expenses, New List(Of ProductionExpense))
                Expense.ProductionNo = NewProduction.ProductionNo
            Next
            For Each Account In If(ResultAccounts, New List(Of ProductionResultAccount))
                Account.ProductionNo = NewProduction.ProductionNo
            Next
            InsertDocumentRows(NewProduction, Details, SNs, DetailCombinations, Results, NewResultSNs, ResultCombinations, Expenses, ResultAccounts)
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
            BeginSaveWithSP(NewPayment.SupplierPaymentNo, NewPayment.SupplierPaymentID, EnumSource.SupplierPayment, "Pembayaran", OldObject, IsCommit)
            Dim i As Integer = 1
            For Each D In Details
                If String.IsNullOrEmpty(D.SupplierPaymentDetailNo) Then D.SupplierPaymentDetailNo = NextDetailNo(NewPayment.SupplierPaymentNo, Details.Select(Function(X) X.SupplierPaymentDetailNo), i)
                D.SupplierPaymentNo = NewPayment.SupplierPaymentNo
            Next
            DownPayments = If(DownPayments, New List(Of SupplierPaymentDP))
            i = 1
            For Each DP In DownPayments
                If String.IsNullOrEmpty(DP.SupplierPaymentDPNo) Then DP.SupplierPaymentDPNo = NextDetailNo(NewPayment.SupplierPaymentNo, DownPayments.Select(Function(X) X.SupplierPaymentDPNo), i)
                DP.SupplierPaymentNo = NewPayment.SupplierPaymentNo
            Next
            For Each Discount In If(Discounts, New List(Of SupplierPaymentDiscount))
                Discount.SupplierPaymentNo = NewPayment.SupplierPaymentNo
            Next
            InsertDocumentRows(NewPayment, Details, DownPayments, Discounts)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveSupplierPaymentWithSP, {New SqlParameter("@SupplierPaymentNo", NewPayment.SupplierPaymentNo)}, True)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.TransactionFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

End Class
End Namespace
