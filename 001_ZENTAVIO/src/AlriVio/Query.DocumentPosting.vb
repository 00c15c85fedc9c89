Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Posting of the documents saved and deleted with SP"

    ''' <summary>
    ''' Moves a saved document's stock (Sign 1), or takes it back before its rows are deleted
    ''' (Sign -1), from its detail, serial and combination rows (TDetail, TSN, TComb) read by
    ''' DocNoName. Each line of a stocked product (type 1) that Skip doesn't name moves Direction (1
    ''' in, -1 out) times its TotalQty in its warehouse (or in Warehouse), as DeleteSalesReturn and
    ''' DeletePOSSales move a line: on hand of the warehouse item and of the product, its serials
    ''' (their Qty in the line's unit) and its combinations. With a Value (the line's incoming value
    ''' in the book's currency) a perpetual book gives each line its cost row under the detail number,
    ''' CreateAVGCogs or CreateCOGSFifo as _COGSMethod says, which the take-back deletes with
    ''' DeleteAvgCogs/DeleteFifoCOGS, and the document its TransactionOrder row, which ClosePeriod and
    ''' UpdateCOGSByTransactioNo walk (not a POS sale: the walk would drop its journal and rebuild none). With a CostTable each line posted gets its unit cost (its cost
    ''' over its TotalQty) in that table's COGSPrice. Returns the cost of each line posted, by detail
    ''' number. Without MoveWarehouse the warehouse quantities stay (a POS sale has moved them);
    ''' TComb Object stands for a document with no combinations.
    ''' </summary>
    Private Function PostStock(Of TDetail As {New, Class}, TSN As {New, Class}, TComb As {New, Class})(Source As EnumSource, RefNo As String, RefID As String, RefDate As Date,
                               DocNoName As String, DetailNoName As String, Direction As Integer, Sign As Integer, Value As Func(Of Object, Decimal),
                               ByRef mResult As List(Of RefProcess), Optional Skip As Func(Of Object, Boolean) = Nothing, Optional Warehouse As String = Nothing, Optional CostTable As String = Nothing, Optional MoveWarehouse As Boolean = True) As Dictionary(Of String, Decimal)
        Dim Costs As New Dictionary(Of String, Decimal)
        If mResult Is Nothing Then mResult = New List(Of RefProcess)
        Dim SNs = SelectTable(Of TSN)(DocNoName, RefNo, "").Cast(Of Object).ToList
        Dim Combs As List(Of Object) = If(GetType(TComb) Is GetType(Object), New List(Of Object), SelectTable(Of TComb)(DocNoName, RefNo, "").Cast(Of Object).ToList)
        For Each D As Object In SelectTable(Of TDetail)(DocNoName, RefNo, "")
            Dim P As Product = SelectObject(Of Product)(DbColumns.ProductNo, CStr(D.ProductNo), "")
            If P Is Nothing OrElse P.ProductTypeNo <> EnumProductType.Inventory OrElse (Skip IsNot Nothing AndAlso Skip(D)) Then Continue For
            Dim DetailNo As String = CStr(CallByName(D, DetailNoName, CallType.Get))
            Dim WarehouseNo As String = If(Warehouse, CStr(D.WarehouseNo))
            Dim Qty As Decimal = RoundDecimal(Direction * CDec(D.TotalQty), 4)
            If Qty = 0 Then Continue For
            If MoveWarehouse Then UpdateWarehouseItem(P.ProductNo, WarehouseNo, Sign * Qty)
            UpdateProductQty(P.ProductNo, Sign * Qty)
            For Each S In SNs.Where(Function(X) CStr(CallByName(X, DetailNoName, CallType.Get)) = DetailNo)
                Dim SNQty As Decimal = RoundDecimal(Sign * Direction * CDec(S.Qty) * CDec(D.ConvertionValue), 4)
                UpdateSNQty(CStr(S.ProductSerialNumberNo), SNQty)
                If MoveWarehouse Then UpdateProductSNWarehouse(CStr(S.ProductSerialNumberNo), WarehouseNo, SNQty)
            Next
            For Each C In Combs.Where(Function(X) CStr(CallByName(X, DetailNoName, CallType.Get)) = DetailNo)
                UpdateCombinationQty(CLng(C.CombinationNo), P.ProductNo, RoundDecimal(Sign * Direction * CDec(C.Qty), 4), WarehouseNo:=WarehouseNo)
            Next
            If Value Is Nothing OrElse _TransactionType <> TransactionTypes.Perpetual Then Continue For
            If Sign < 0 Then
                If _COGSMethod = EnumCOGSMethod.AVG Then
                    DeleteAvgCogs(DetailNo, mResult)
                ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                    DeleteFifoCOGS(DetailNo, mResult)
                End If
            ElseIf _COGSMethod = EnumCOGSMethod.AVG Then
                Dim Avg = CreateAVGCogs(0, Qty, Value(D), P.ProductNo, RefDate, RefNo, RefID, DetailNo, Source, Nothing, WarehouseNo, mResult, Nothing, Nothing)
                Costs(DetailNo) = If(Qty > 0, Avg.TotalIn, RoundDecimal(Avg.COGS * Avg.QtyOut, 4))
            ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                Dim Fifo = CreateCOGSFifo(GenerateCOGSNo, Qty, Value(D), P.ProductNo, RefDate, RefNo, RefID, DetailNo, WarehouseNo, Nothing, Source, mResult, Nothing, Nothing)
                Costs(DetailNo) = If(Qty > 0, Fifo.TotalIn, Fifo.TotalOut)
            End If
            If CostTable IsNot Nothing AndAlso Costs.ContainsKey(DetailNo) Then
                AddUpdateQuery(CostTable, DbColumns.COGSPrice, DetailNoName, DetailNo, RoundDecimal(Costs(DetailNo) / Math.Abs(Qty), 4))
            End If
        Next
        If Value IsNot Nothing AndAlso Source <> EnumSource.POSSales Then
            If Sign > 0 Then
                CheckTransactionOrder(RefNo, RefID, RefDate, Source, Nothing)
            Else
                AddDeleteQuery(DbTable.TransactionOrder, DbColumns.RefNo, RefNo)
            End If
        End If
        Return Costs
    End Function

    ''' <summary>
    ''' What a sales return does to the invoices it returns from and to the customer, as
    ''' DeleteSalesReturn takes it back (Sign -1) and the save posts it (Sign 1): a return that is
    ''' not pending adds each line's total, less the return's discount on it, to its invoice's
    ''' TotalReturn and works out MustPay and the invoice status again; every line adds its quantity
    ''' to the sales line's QtyReturn; the customer's balance goes down by the return's total.
    ''' </summary>
    Private Sub ApplySalesReturn(SR As SalesReturn, Sign As Integer)
        For Each D In SelectTable(Of SalesReturnDetail)(DbColumns.SalesReturnNo, SR.SalesReturnNo, "").Where(Function(X) Not String.IsNullOrEmpty(X.SalesNo))
            AddIncrementUpdate(DbTable.SalesDetail, DbColumns.QtyReturn, DbColumns.SalesDetailNo, D.SalesDetailNo, Sign * RoundDecimal(D.TotalQty, 4))
            If SR.IsPending Then Continue For
            Dim SI As Sales = SelectObject(Of Sales)(DbColumns.SalesNo, D.SalesNo, _XLOCK)
            SI.TotalReturn = RoundDecimal(SI.TotalReturn + Sign * (RoundDecimal(D.Total, 4) - RoundDecimal(GetDiscountValue(SR.Discount, D.Total), 4)), 4)
            SI.MustPay = RoundDecimal(SI.GrandTotal - SI.TotalPaid - SI.TotalReturn, 4)
            SI.InvoiceStatusNo = SetSalesInvoiceStatus(SI)
            AddUpdateTransactionObject(SI)
        Next
        If Not SR.IsPending Then AddIncrementUpdate(DbTable.Customer, DbColumns.Balance, DbColumns.CustomerNo, SR.CustomerNo, -Sign * RoundDecimal(SR.TotalReturn, 4))
    End Sub

    ''' <summary>The purchase side of ApplySalesReturn, as DeletePurchaseReturn takes it back: each line's total goes to its purchase's TotalReturn.</summary>
    Private Sub ApplyPurchaseReturn(PR As PurchaseReturn, Sign As Integer)
        For Each D In SelectTable(Of PurchaseReturnDetail)(DbColumns.PurchaseReturnNo, PR.PurchaseReturnNo, "").Where(Function(X) Not String.IsNullOrEmpty(X.PurchaseNo))
            AddIncrementUpdate(DbTable.PurchaseDetail, DbColumns.QtyReturn, DbColumns.PurchaseDetailNo, D.PurchaseDetailNo, Sign * RoundDecimal(D.TotalQty, 4))
            If PR.IsPending Then Continue For
            Dim PI As Purchase = SelectObject(Of Purchase)(DbColumns.PurchaseNo, D.PurchaseNo, _XLOCK)
            PI.TotalReturn = RoundDecimal(PI.TotalReturn + Sign * RoundDecimal(D.Total, 4), 4)
            PI.MustPay = RoundDecimal(PI.GrandTotal - PI.TotalPaid - PI.TotalReturn, 4)
            PI.InvoiceStatusNo = SetPurchaseInvoiceStatus(PI)
            AddUpdateTransactionObject(PI)
        Next
        If Not PR.IsPending Then AddIncrementUpdate(DbTable.Supplier, DbColumns.Balance, DbColumns.SupplierNo, PR.SupplierNo, -Sign * RoundDecimal(PR.TotalReturn, 4))
    End Sub

    ''' <summary>
    ''' The journal and balances of a down payment, as SaveCustomerDP/SaveSupplierDP post them: the
    ''' bank takes TotalDP at the DP's rate on one side and the DP account on the other (a customer's
    ''' DP comes into the bank, a supplier's goes out of it), the party's DP rises by TotalDP and its
    ''' balance falls by what is already used. Sign -1 takes it back, as DeleteCustomerDP and
    ''' DeleteSupplierDP do. A voided cheque posts nothing.
    ''' </summary>
    Private Sub PostDownPayment(DP As Object, IsCustomer As Boolean, Sign As Integer)
        If DP Is Nothing OrElse CBool(DP.IsChequeVoid) Then Exit Sub
        Dim No As String = If(IsCustomer, DP.CustomerDownPaymentNo, DP.SupplierDownPaymentNo)
        Dim Used As Decimal = RoundDecimal(CDec(DP.TotalDP) - CDec(DP.DPLeft), 4)
        If IsCustomer Then
            UpdateBalanceAndDP(DbTable.Customer, Sign * CDec(DP.TotalDP), -Sign * Used, DbColumns.CustomerNo, CStr(DP.CustomerNo))
        Else
            UpdateBalanceAndDP(DbTable.Supplier, Sign * CDec(DP.TotalDP), -Sign * Used, DbColumns.SupplierNo, CStr(DP.SupplierNo))
        End If
        DeleteAccountHistory(No)
        If Sign < 0 Then Exit Sub
        Dim Value As Decimal = RoundDecimal(CDec(DP.TotalDP) * CDec(DP.CurrencyConvertion), 4)
        Dim Source As EnumSource = If(IsCustomer, EnumSource.SalesDP, EnumSource.PurchaseDP)
        Dim ID As String = If(IsCustomer, DP.CustomerDownPaymentID, DP.SupplierDownPaymentID)
        Dim Idx As Integer = 1
        CreateAccountHistory(DP.DPAccountNo, No, ID, DP.DownPaymentDate, Idx, If(IsCustomer, DP.CustomerNo, DP.SupplierNo), , , , Source, , , DP.Description,
                             If(IsCustomer, 0D, Value), If(IsCustomer, Value, 0D), DP.CurrencyConvertion)
        CreateAccountHistory(DP.BankAccountNo, No, ID, DP.DownPaymentDate, Idx, , DP.ChequeNo, DP.ChequeDate, DP.ReconciledDate, Source, , , DP.Description,
                             If(IsCustomer, Value, 0D), If(IsCustomer, 0D, Value), DP.CurrencyConvertion)
    End Sub

    ''' <summary>What a customer payment line pays its invoice: its amount less the fine it pays, its term discount,
    ''' down payments and other discounts.</summary>
    Private Function PaidOnInvoice(D As CustomerPaymentDetail) As Decimal
        Return D.Amount - D.FinePaid + D.TermDiscountValue + D.TotalDP + D.TotalOtherDiscount
    End Function

    ''' <summary>What a supplier payment line pays its purchase: its amount, term discount, down payments and other discounts.</summary>
    Private Function PaidOnInvoice(D As SupplierPaymentDetail) As Decimal
        Return D.Amount + D.TermDiscountValue + D.TotalDP + D.TotalOtherDiscount
    End Function

    ''' <summary>
    ''' The journal and balance of a customer payment, as DeleteCustomerPayment takes them back. Each
    ''' invoice line pays its invoice its amount (less the fine it pays, FinePaid), term discount,
    ''' down payments and other discounts, and its receivable is credited with all four; an
    ''' installment line takes them off its installment's MustPay, and its FineLeft gains the new
    ''' fine and loses the fine discount and FinePaid (which SaveCustomerPaymentWithSP works out).
    ''' The fine paid and the fine discount are credited to the fine account and the fine discount
    ''' debited to its own. What the lines pay is met, as the form's remainder to pay (CalcSisa)
    ''' counts it, by the down payments of the DP grid (rows with no invoice), by the returns taken
    ''' (each return is marked processed and its journal written, and its receivable debited here)
    ''' and by the cash on the payment's account; the term discount, other discount and DP accounts
    ''' are debited. The customer's balance falls by what the invoices are paid (not their fines)
    ''' and its DP by the down payments used. Each invoice's receivable (and each return's) is
    ''' cleared at its own rate, and what that leaves against the payment's rate goes to the
    ''' payment's realize account, as CreateSalesAccountHistory posts a sale's down payments.
    ''' Sign -1 takes it back. A voided cheque posts nothing.
    ''' </summary>
    Private Sub PostCustomerPayment(CP As CustomerPayment, Sign As Integer)
        DeleteAccountHistory(CP.CustomerPaymentNo)
        If CP.IsChequeVoid Then Exit Sub
        Dim All = SelectTable(Of CustomerPaymentDetail)(DbColumns.CustomerPaymentNo, CP.CustomerPaymentNo, "")
        Dim Details = All.Where(Function(D) Not String.IsNullOrEmpty(D.SalesNo)).ToList
        Dim Returns = All.Where(Function(D) Not String.IsNullOrEmpty(D.SalesReturnNo)).ToList
        Dim DPs = SelectTable(Of CustomerPaymentDP)(DbColumns.CustomerPaymentNo, CP.CustomerPaymentNo, "")
        Dim Paid As Decimal = RoundDecimal(Details.Sum(Function(D) PaidOnInvoice(D)), 4)
        UpdateBalanceAndDP(DbTable.Customer, -Sign * DPs.Sum(Function(D) D.DPInput), -Sign * Paid, DbColumns.CustomerNo, CP.CustomerNo)
        For Each D In Details.Where(Function(X) Not String.IsNullOrEmpty(X.SalesInstallmentNo))
            AddIncrementUpdate(DbTable.SalesInstallment, DbColumns.MustPay, DbColumns.SalesInstallmentNo, D.SalesInstallmentNo, -Sign * RoundDecimal(PaidOnInvoice(D), 4))
            AddIncrementUpdate(DbTable.SalesInstallment, NameOf(SalesInstallment.FineLeft), DbColumns.SalesInstallmentNo, D.SalesInstallmentNo, Sign * RoundDecimal(D.Fine - D.FineDiscount - D.FinePaid, 4))
        Next
        For Each D In Returns
            AddUpdateQuery(DbTable.SalesReturn, DbColumns.IsProcess, DbColumns.SalesReturnNo, D.SalesReturnNo, Sign > 0)
            If Sign < 0 Then DeleteAccountHistory(D.SalesReturnNo)
        Next
        If Sign < 0 Then Exit Sub
        Dim Rate As Decimal = CP.CurrencyConvertion, Idx As Integer = 1, Lines As New List(Of AccountHistory)
        Dim Cash As Decimal = Details.Sum(Function(D) D.Amount) - DPs.Where(Function(D) String.IsNullOrEmpty(D.SalesNo)).Sum(Function(D) D.DPInput) - Returns.Sum(Function(D) D.Amount)
        CreateAccountHistory(CP.AccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Idx, CP.CustomerNo, CP.ChequeNo, CP.ChequeDate, CP.ReconciledDate, EnumSource.CustomerPayment, , , CP.Description,
                             RoundDecimal(Cash * Rate, 4), 0, Rate, Lines, , CP.BranchNo)
        CreateAccountHistory(CP.SalesTermDiscountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Idx, CP.CustomerNo, , , , EnumSource.CustomerPayment, , , CP.Description,
                             RoundDecimal(Details.Sum(Function(D) D.TermDiscountValue) * Rate, 4), 0, Rate, Lines, , CP.BranchNo)
        CreateAccountHistory(CP.FineDiscountAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Idx, CP.CustomerNo, , , , EnumSource.CustomerPayment, , , CP.Description,
                             RoundDecimal(Details.Sum(Function(D) D.FineDiscount) * Rate, 4), 0, Rate, Lines, , CP.BranchNo)
        CreateAccountHistory(CP.FineAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Idx, CP.CustomerNo, , , , EnumSource.CustomerPayment, , , CP.Description,
                             0, RoundDecimal(Details.Sum(Function(D) D.FinePaid + D.FineDiscount) * Rate, 4), Rate, Lines, , CP.BranchNo)
        For Each Discount In SelectTable(Of CustomerPaymentDiscount)(DbColumns.CustomerPaymentNo, CP.CustomerPaymentNo, "")
            CreateAccountHistory(Discount.DiscountAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Idx, CP.CustomerNo, , , , EnumSource.CustomerPayment, , , CP.Description,
                                 RoundDecimal(Discount.Amount * Rate, 4), 0, Rate, Lines, , CP.BranchNo)
        Next
        For Each DP In DPs
            Dim Down As CustomerDownPayment = SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, DP.CustomerDownPaymentNo, "")
            If Down IsNot Nothing Then CreateAccountHistory(Down.DPAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Idx, CP.CustomerNo, , , , EnumSource.CustomerPayment, , , CP.Description,
                                                            RoundDecimal(DP.DPInput * Rate, 4), 0, Rate, Lines, , CP.BranchNo)
        Next
        Dim Realize As Decimal = 0
        For Each D In Returns
            Dim SR As SalesReturn = SelectObject(Of SalesReturn)(DbColumns.SalesReturnNo, D.SalesReturnNo, "")
            CreateSalesReturnHistory(SR, True, Nothing, SR.CurrencyConvertion)
            Dim AtReturn As Decimal = RoundDecimal(D.Amount * SR.CurrencyConvertion, 4)
            Realize -= RoundDecimal(D.Amount * Rate, 4) - AtReturn
            CreateAccountHistory(SR.ARAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Idx, CP.CustomerNo, , , , EnumSource.CustomerPayment, , , CP.Description,
                                 AtReturn, 0, Rate, Lines, , CP.BranchNo)
        Next
        For Each D In Details
            Dim SI As Sales = SelectObject(Of Sales)(DbColumns.SalesNo, D.SalesNo, "")
            Dim LinePaid As Decimal = PaidOnInvoice(D)
            Dim AtInvoice As Decimal = RoundDecimal(LinePaid * SI.CurrencyConvertion, 4)
            Realize += RoundDecimal(LinePaid * Rate, 4) - AtInvoice
            CreateAccountHistory(SI.ARAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Idx, CP.CustomerNo, , , , EnumSource.CustomerPayment, , , CP.Description,
                                 0, AtInvoice, Rate, Lines, , CP.BranchNo)
        Next
        CreateAccountHistory(CP.RealizeAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Idx, CP.CustomerNo, , , , EnumSource.CustomerPayment, , , CP.Description,
                             0, Realize, Rate, Lines, , CP.BranchNo)
    End Sub

    ''' <summary>
    ''' The supplier side of PostCustomerPayment, as DeleteSupplierPayment takes it back: each
    ''' purchase's payable is debited with what its line pays, and the cash (what the DP grid's down
    ''' payments and the purchase returns taken leave to pay), term discount, other discount and DP
    ''' accounts and each return's payable are credited; each return taken is marked processed and
    ''' its journal written. Each purchase's payable (and each return's) is cleared at its own rate,
    ''' and what that leaves against the payment's rate goes to the payment's realize account.
    ''' </summary>
    Private Sub PostSupplierPayment(SP As SupplierPayment, Sign As Integer)
        DeleteAccountHistory(SP.SupplierPaymentNo)
        If SP.IsChequeVoid Then Exit Sub
        Dim All = SelectTable(Of SupplierPaymentDetail)(DbColumns.SupplierPaymentNo, SP.SupplierPaymentNo, "")
        Dim Details = All.Where(Function(D) Not String.IsNullOrEmpty(D.PurchaseNo)).ToList
        Dim Returns = All.Where(Function(D) Not String.IsNullOrEmpty(D.PurchaseReturnNo)).ToList
        Dim DPs = SelectTable(Of SupplierPaymentDP)(DbColumns.SupplierPaymentNo, SP.SupplierPaymentNo, "")
        Dim Paid As Decimal = RoundDecimal(Details.Sum(Function(D) PaidOnInvoice(D)), 4)
        UpdateBalanceAndDP(DbTable.Supplier, -Sign * DPs.Sum(Function(D) D.DPInput), -Sign * Paid, DbColumns.SupplierNo, SP.SupplierNo)
        For Each D In Returns
            AddUpdateQuery(DbTable.PurchaseReturn, DbColumns.IsProcess, DbColumns.PurchaseReturnNo, D.PurchaseReturnNo, Sign > 0)
            If Sign < 0 Then DeleteAccountHistory(D.PurchaseReturnNo)
        Next
        If Sign < 0 Then Exit Sub
        Dim Rate As Decimal = SP.CurrencyConvertion, Idx As Integer = 1, Lines As New List(Of AccountHistory)
        Dim Cash As Decimal = Details.Sum(Function(D) D.Amount) - DPs.Where(Function(D) String.IsNullOrEmpty(D.PurchaseNo)).Sum(Function(D) D.DPInput) - Returns.Sum(Function(D) D.Amount)
        CreateAccountHistory(SP.AccountNo, SP.SupplierPaymentNo, SP.SupplierPaymentID, SP.SupplierPaymentDate, Idx, SP.SupplierNo, SP.ChequeNo, SP.ChequeDate, SP.ReconciledDate, EnumSource.SupplierPayment, , , SP.Description,
                             0, RoundDecimal(Cash * Rate, 4), Rate, Lines, , SP.BranchNo)
        CreateAccountHistory(SP.PurchaseTermDiscountNo, SP.SupplierPaymentNo, SP.SupplierPaymentID, SP.SupplierPaymentDate, Idx, SP.SupplierNo, , , , EnumSource.SupplierPayment, , , SP.Description,
                             0, RoundDecimal(Details.Sum(Function(D) D.TermDiscountValue) * Rate, 4), Rate, Lines, , SP.BranchNo)
        For Each Discount In SelectTable(Of SupplierPaymentDiscount)(DbColumns.SupplierPaymentNo, SP.SupplierPaymentNo, "")
            CreateAccountHistory(Discount.DiscountAccountNo, SP.SupplierPaymentNo, SP.SupplierPaymentID, SP.SupplierPaymentDate, Idx, SP.SupplierNo, , , , EnumSource.SupplierPayment, , , SP.Description,
                                 0, RoundDecimal(Discount.Amount * Rate, 4), Rate, Lines, , SP.BranchNo)
        Next
        For Each DP In DPs
            Dim Down As SupplierDownPayment = SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, DP.SupplierDownPaymentNo, "")
            If Down IsNot Nothing Then CreateAccountHistory(Down.DPAccountNo, SP.SupplierPaymentNo, SP.SupplierPaymentID, SP.SupplierPaymentDate, Idx, SP.SupplierNo, , , , EnumSource.SupplierPayment, , , SP.Description,
                                                            0, RoundDecimal(DP.DPInput * Rate, 4), Rate, Lines, , SP.BranchNo)
        Next
        Dim Realize As Decimal = 0
        For Each D In Returns
            Dim PR As PurchaseReturn = SelectObject(Of PurchaseReturn)(DbColumns.PurchaseReturnNo, D.PurchaseReturnNo, "")
            CreatePurchaseReturnHistory(PR, True, Nothing, PR.CurrencyConvertion)
            Dim AtReturn As Decimal = RoundDecimal(D.Amount * PR.CurrencyConvertion, 4)
            Realize -= RoundDecimal(D.Amount * Rate, 4) - AtReturn
            CreateAccountHistory(PR.APAccountNo, SP.SupplierPaymentNo, SP.SupplierPaymentID, SP.SupplierPaymentDate, Idx, SP.SupplierNo, , , , EnumSource.SupplierPayment, , , SP.Description,
                                 0, AtReturn, Rate, Lines, , SP.BranchNo)
        Next
        For Each D In Details
            Dim PI As Purchase = SelectObject(Of Purchase)(DbColumns.PurchaseNo, D.PurchaseNo, "")
            Dim LinePaid As Decimal = PaidOnInvoice(D)
            Dim AtInvoice As Decimal = RoundDecimal(LinePaid * PI.CurrencyConvertion, 4)
            Realize += RoundDecimal(LinePaid * Rate, 4) - AtInvoice
            CreateAccountHistory(PI.APAccountNo, SP.SupplierPaymentNo, SP.SupplierPaymentID, SP.SupplierPaymentDate, Idx, SP.SupplierNo, , , , EnumSource.SupplierPayment, , , SP.Description,
                                 AtInvoice, 0, Rate, Lines, , SP.BranchNo)
        Next
        CreateAccountHistory(SP.RealizeAccountNo, SP.SupplierPaymentNo, SP.SupplierPaymentID, SP.SupplierPaymentDate, Idx, SP.SupplierNo, , , , EnumSource.SupplierPayment, , , SP.Description,
                             Realize, 0, Rate, Lines, , SP.BranchNo)
    End Sub

    ''' <summary>DPLeft of a supplier's down payment, as UpdateCustomerDPLeft works out a customer's: the total less what purchases and supplier payments have used; a voided cheque leaves nothing.</summary>
    Private Sub UpdateSupplierDPLeft(DP As SupplierDownPayment)
        If DP Is Nothing Then Exit Sub
        If DP.IsChequeVoid Then
            DP.DPLeft = Decimal.Zero
        Else
            Dim Taken As Double = SelectRecord("Sum", DbTable.PurchaseDownPayment, DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, DP.SupplierDownPaymentNo)
            Dim Used As Double = SelectRecord("Sum", DbTable.SupplierPaymentDP, DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, DP.SupplierDownPaymentNo)
            DP.DPLeft = RoundDecimal(DP.TotalDP - Used - Taken, 4)
        End If
        AddUpdateTransactionObject(DP)
    End Sub

    ''' <summary>
    ''' Posts a saved sale (Sign 1): the lines not taken from a delivery order leave stock and get
    ''' their cost, a line from a delivery order takes the cost its delivery line got, and
    ''' RecalculateSales works out TotalPaid, MustPay and the status and writes the journal
    ''' (CreateSalesAccountHistory); the customer's balance rises by what the sale leaves owing, as a
    ''' payment or a return lowers it, and its DP total falls by the down payments the sale uses, as
    ''' their DPLeft does. Sign -1 takes the stock, cost, balance, DP and journal back before
    ''' the rows are deleted, and with AutoCalcPoin the points the sale gave. Returns the customer
    ''' down payments the sale uses, whose DPLeft is worked out again once its rows have changed.
    ''' </summary>
    Private Function PostSales(SalesNo As String, Sign As Integer, ByRef mResult As List(Of RefProcess)) As List(Of String)
        Dim S As Sales = SelectObject(Of Sales)(DbColumns.SalesNo, SalesNo, "")
        If S Is Nothing Then Return New List(Of String)
        PostStock(Of SalesDetail, SalesSN, SalesDetailCombination)(EnumSource.Sales, S.SalesNo, S.SalesID, S.SalesDate, DbColumns.SalesNo, DbColumns.SalesDetailNo, -1, Sign,
                                                                  Function(D) CDec(D.Total), mResult, Function(D) Not String.IsNullOrEmpty(D.DeliveryOrderDetailNo), , DbTable.SalesDetail)
        Dim DPs = SelectTable(Of SalesDownPayment)(DbColumns.SalesNo, SalesNo, "")
        UpdateBalanceAndDP(DbTable.Customer, -Sign * DPs.Sum(Function(D) D.DPInput), Sign * RoundDecimal(S.GrandTotal - S.PaidAmount - S.DP, 4), DbColumns.CustomerNo, S.CustomerNo)
        If Sign > 0 Then
            For Each D In SelectTable(Of SalesDetail)(DbColumns.SalesNo, SalesNo, "").Where(Function(X) Not String.IsNullOrEmpty(X.DeliveryOrderDetailNo))
                Dim DOD As DeliveryOrderDetail = SelectObject(Of DeliveryOrderDetail)(DbColumns.DeliveryOrderDetailNo, D.DeliveryOrderDetailNo, "")
                If DOD IsNot Nothing Then AddUpdateQuery(DbTable.SalesDetail, DbColumns.COGSPrice, DbColumns.SalesDetailNo, D.SalesDetailNo, DOD.COGSPrice)
            Next
            RecalculateSales(SalesNo)
        Else
            DeleteAccountHistory(SalesNo)
            If _AutoCalcPoin Then DeletePoinHistory(SalesNo)
            AddDeleteQuery(DbTable.Lottery, DbColumns.SalesNo, SalesNo)
        End If
        Return DPs.Select(Function(D) D.CustomerDownPaymentNo).ToList
    End Function

    ''' <summary>Works out again the DPLeft of each customer down payment named, once the rows that use it have changed.</summary>
    Private Sub RefreshCustomerDPs(DPNos As IEnumerable(Of String))
        For Each No In DPNos.Distinct.ToList
            Dim DP As CustomerDownPayment = SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, No, _XLOCK)
            If DP IsNot Nothing Then UpdateCustomerDPLeft(DP)
        Next
    End Sub

    ''' <summary>Works out again the DPLeft of each supplier down payment named, as RefreshCustomerDPs does.</summary>
    Private Sub RefreshSupplierDPs(DPNos As IEnumerable(Of String))
        For Each No In DPNos.Distinct.ToList
            UpdateSupplierDPLeft(SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, No, _XLOCK))
        Next
    End Sub

    ''' <summary>
    ''' Posts a saved purchase (Sign 1): the lines not received by a receipt come into stock at what
    ''' CreatePurchaseAccountHistory debits to inventory for them (InventoryTotal: the total with its
    ''' even share of the costing and misc expenses, less the purchase's discount on it, at the
    ''' purchase's rate, and the shipping applied to the item), and RecalculatePurchase works out
    ''' TotalPaid, MustPay and the status and writes that journal; the supplier's balance rises by
    ''' what the purchase leaves owing and its DP total falls by the down payments the purchase uses.
    ''' Sign -1 takes the stock, cost, balance, DP and journal back. Returns the supplier down
    ''' payments the purchase uses.
    ''' </summary>
    Private Function PostPurchase(PurchaseNo As String, Sign As Integer, ByRef mResult As List(Of RefProcess)) As List(Of String)
        Dim P As Purchase = SelectObject(Of Purchase)(DbColumns.PurchaseNo, PurchaseNo, "")
        If P Is Nothing Then Return New List(Of String)
        Dim Expenses = SelectTable(Of PurchaseExpense)(DbColumns.PurchaseNo, PurchaseNo, "")
        Dim Lines As Integer = SelectTable(Of PurchaseDetail)(DbColumns.PurchaseNo, PurchaseNo, "").Count
        Dim Share As Decimal = If(Lines = 0, 0D, RoundDecimal((RoundDecimal(Expenses.Where(Function(E) E.IsCosting).Sum(Function(E) E.TotalPrice), 4) +
                                                               RoundDecimal(Expenses.Where(Function(E) E.IsMiscExpense).Sum(Function(E) E.TotalPrice), 4)) / Lines, 4))
        PostStock(Of PurchaseDetail, PurchaseSN, PurchaseDetailCombination)(EnumSource.Purchase, P.PurchaseNo, P.PurchaseID, P.PurchaseDate, DbColumns.PurchaseNo, DbColumns.PurchaseDetailNo, 1, Sign,
                                                                       Function(D) RoundDecimal((RoundDecimal(CDec(D.Total), 4) + Share - GetDiscountValue(P.Discount, RoundDecimal(CDec(D.Total), 4))) * P.CurrencyConvertion, 4) +
                                                                                   If(CBool(D.IsApplyToItem), CDec(D.TotalShippingCost), 0D),
                                                                       mResult, Function(D) Not String.IsNullOrEmpty(D.ReceiptDetailNo))
        Dim DPs = SelectTable(Of PurchaseDownPayment)(DbColumns.PurchaseNo, PurchaseNo, "")
        UpdateBalanceAndDP(DbTable.Supplier, -Sign * DPs.Sum(Function(D) D.DPInput), Sign * RoundDecimal(P.GrandTotal - P.PaidAmount - P.DP, 4), DbColumns.SupplierNo, P.SupplierNo)
        If Sign > 0 Then RecalculatePurchase(PurchaseNo) Else DeleteAccountHistory(PurchaseNo)
        Return DPs.Select(Function(D) D.SupplierDownPaymentNo).ToList
    End Function

    ''' <summary>A delivery order's lines leave stock and get their cost (Sign 1), or come back (Sign -1).</summary>
    Private Sub PostDO(DONo As String, Sign As Integer, ByRef mResult As List(Of RefProcess))
        Dim D As DeliveryOrder = SelectObject(Of DeliveryOrder)(DbColumns.DeliveryOrderNo, DONo, "")
        If D Is Nothing Then Exit Sub
        PostStock(Of DeliveryOrderDetail, DeliveryOrderSN, DeliveryOrderDetailCombination)(EnumSource.DeliveryOrder, D.DeliveryOrderNo, D.DeliveryOrderID, D.DeliveryDate, DbColumns.DeliveryOrderNo, DbColumns.DeliveryOrderDetailNo, -1, Sign,
                                                                                      Function(X) 0D, mResult, , , DbTable.DeliveryOrderDetail)
    End Sub

    ''' <summary>A receipt's lines come into stock at their price in the book's currency (Sign 1), or go back out (Sign -1); the price is per base unit, so a line is valued on its TotalQty.</summary>
    Private Sub PostRI(RINo As String, Sign As Integer, ByRef mResult As List(Of RefProcess))
        Dim R As ReceivedItem = SelectObject(Of ReceivedItem)(DbColumns.ReceiptNo, RINo, "")
        If R Is Nothing Then Exit Sub
        PostStock(Of ReceivedItemDetail, ReceivedItemSN, ReceivedItemDetailCombination)(EnumSource.RI, R.ReceiptNo, R.ReceiptID, R.ReceivedDate, DbColumns.ReceiptNo, DbColumns.ReceiptDetailNo, 1, Sign,
                                                                                   Function(X) RoundDecimal(CDec(X.Price) * CDec(X.TotalQty) * CDec(X.CurrencyConvertion), 4), mResult)
    End Sub

    ''' <summary>
    ''' A sales return's goods come back into stock at the cost they left at (the COGSPrice the
    ''' return save gives each line: its sale line's, or the product's), ApplySalesReturn moves its
    ''' invoices and customer, and CreateSalesReturnHistory writes its journal, debiting inventory
    ''' and crediting COGS with that cost (Sign 1); Sign -1 takes all of it back.
    ''' </summary>
    Private Sub PostSalesReturn(SRNo As String, Sign As Integer, ByRef mResult As List(Of RefProcess))
        Dim R As SalesReturn = SelectObject(Of SalesReturn)(DbColumns.SalesReturnNo, SRNo, "")
        If R Is Nothing Then Exit Sub
        PostStock(Of SalesReturnDetail, SalesReturnSN, SalesReturnDetailCombination)(EnumSource.SalesReturn, R.SalesReturnNo, R.SalesReturnID, R.SalesReturnDate, DbColumns.SalesReturnNo, DbColumns.SalesReturnDetailNo, 1, Sign,
                                                                                Function(X) RoundDecimal(CDec(X.COGSPrice) * CDec(X.TotalQty), 4), mResult)
        ApplySalesReturn(R, Sign)
        If Sign > 0 Then CreateSalesReturnHistory(R, False, Nothing, R.CurrencyConvertion) Else DeleteAccountHistory(SRNo)
    End Sub

    ''' <summary>The purchase side of PostSalesReturn: the goods leave stock at their cost, which the lines keep as COGSPrice, and CreatePurchaseReturnHistory writes the journal.</summary>
    Private Sub PostPurchaseReturn(PRNo As String, Sign As Integer, ByRef mResult As List(Of RefProcess))
        Dim R As PurchaseReturn = SelectObject(Of PurchaseReturn)(DbColumns.PurchaseReturnNo, PRNo, "")
        If R Is Nothing Then Exit Sub
        PostStock(Of PurchaseReturnDetail, PurchaseReturnSN, PurchaseReturnDetailCombination)(EnumSource.PurchaseReturn, R.PurchaseReturnNo, R.PurchaseReturnID, R.PurchaseReturnDate, DbColumns.PurchaseReturnNo, DbColumns.PurchaseReturnDetailNo, -1, Sign,
                                                                                         Function(X) RoundDecimal(CDec(X.Total) * R.CurrencyConvertion, 4), mResult, , , DbTable.PurchaseReturnDetail)
        ApplyPurchaseReturn(R, Sign)
        If Sign > 0 Then CreatePurchaseReturnHistory(R, False, Nothing, R.CurrencyConvertion) Else DeleteAccountHistory(PRNo)
    End Sub

    ''' <summary>
    ''' An adjustment's lines come into stock at their total (plus) or leave it at their cost
    ''' (minus), which becomes a minus line's Total as UpdateCOGSByTransactioNo prices it, and
    ''' CreateAdjustmentAccountHistory writes the journal (Sign 1); Sign -1 takes it back.
    ''' </summary>
    Private Sub PostAdjustment(AdjNo As String, Sign As Integer, ByRef mResult As List(Of RefProcess))
        Dim A As Adjustment = SelectObject(Of Adjustment)(DbColumns.AdjustmentNo, AdjNo, "")
        If A Is Nothing Then Exit Sub
        Dim Costs = PostStock(Of AdjustmentDetail, AdjustmentSN, AdjustmentDetailCombination)(If(A.IsPositive, EnumSource.AdjPlus, EnumSource.AdjMin), A.AdjustmentNo, A.AdjustmentID, A.AdjustmentDate, DbColumns.AdjustmentNo, DbColumns.AdjustmentDetailNo,
                                                                                         If(A.IsPositive, 1, -1), Sign, Function(X) CDec(X.Total), mResult)
        If Sign < 0 Then
            DeleteAccountHistory(AdjNo)
            Exit Sub
        End If
        If Not A.IsPositive Then
            For Each C In Costs
                AddUpdateQuery(DbTable.AdjustmentDetail, DbColumns.Total, DbColumns.AdjustmentDetailNo, C.Key, C.Value)
            Next
        End If
        CreateAdjustmentAccountHistory(A)
    End Sub

    ''' <summary>A warehouse transfer's lines leave its From warehouse and come into its To warehouse (Sign 1), or go back (Sign -1); the product's own quantity and cost stay.</summary>
    Private Sub PostWarehouseTransfer(TransferNo As String, Sign As Integer)
        Dim T As WarehouseTransfer = SelectObject(Of WarehouseTransfer)(DbColumns.WarehouseTransferNo, TransferNo, "")
        If T Is Nothing Then Exit Sub
        For Each Direction In {-1, 1}
            PostStock(Of WarehouseTransferDetail, WarehouseTransferSN, WarehouseTransferDetailCombination)(Nothing, T.WarehouseTransferNo, T.WarehouseTransferID, T.WarehouseTransferDate, DbColumns.WarehouseTransferNo, DbColumns.WarehouseTransferDetailNo,
                                                                                                      Direction, Sign, Nothing, Nothing, , If(Direction < 0, T.FromWarehouseNo, T.ToWarehouseNo))
        Next
    End Sub

    ''' <summary>
    ''' Takes back a customer payment before its rows are deleted (PostCustomerPayment, Sign -1) and
    ''' returns what is left to do once they are gone: its invoices' TotalPaid and MustPay worked out
    ''' again (RecalculateSales) and its down payments' DPLeft.
    ''' </summary>
    Private Function UnpostCustomerPayment(CP As CustomerPayment) As System.Action
        If CP Is Nothing Then Return Sub()
                                     End Sub
        PostCustomerPayment(CP, -1)
        Dim Paid = SelectTable(Of CustomerPaymentDetail)(DbColumns.CustomerPaymentNo, CP.CustomerPaymentNo, "").Where(Function(D) Not String.IsNullOrEmpty(D.SalesNo)).Select(Function(D) D.SalesNo).Distinct.ToList
        Dim UsedDPs = SelectTable(Of CustomerPaymentDP)(DbColumns.CustomerPaymentNo, CP.CustomerPaymentNo, "").Select(Function(D) D.CustomerDownPaymentNo).ToList
        Return Sub()
                   Paid.ForEach(Sub(No) RecalculateSales(No))
                   RefreshCustomerDPs(UsedDPs)
               End Sub
    End Function

    ''' <summary>The supplier side of UnpostCustomerPayment: RecalculatePurchase for its purchases and the supplier down payments' DPLeft.</summary>
    Private Function UnpostSupplierPayment(SP As SupplierPayment) As System.Action
        If SP Is Nothing Then Return Sub()
                                     End Sub
        PostSupplierPayment(SP, -1)
        Dim Paid = SelectTable(Of SupplierPaymentDetail)(DbColumns.SupplierPaymentNo, SP.SupplierPaymentNo, "").Where(Function(D) Not String.IsNullOrEmpty(D.PurchaseNo)).Select(Function(D) D.PurchaseNo).Distinct.ToList
        Dim UsedDPs = SelectTable(Of SupplierPaymentDP)(DbColumns.SupplierPaymentNo, SP.SupplierPaymentNo, "").Select(Function(D) D.SupplierDownPaymentNo).ToList
        Return Sub()
                   Paid.ForEach(Sub(No) RecalculatePurchase(No))
                   RefreshSupplierDPs(UsedDPs)
               End Sub
    End Function

    ''' <summary>
    ''' A production's materials leave stock at their cost (kept as their COGSPrice) and its results
    ''' come in sharing, by quantity, that cost and the expenses applied to the item, less what its
    ''' other accounts take (as the recalculation values them); CreateProductionAccountHistory
    ''' writes the journal (Sign 1). Sign -1 takes it all back.
    ''' </summary>
    Private Sub PostProduction(ProductionNo As String, Sign As Integer, ByRef mResult As List(Of RefProcess))
        Dim P As Production = SelectObject(Of Production)(DbColumns.ProductionNo, ProductionNo, "")
        If P Is Nothing Then Exit Sub
        Dim Used = PostStock(Of ProductionDetail, ProductionSN, ProductionDetailCombination)(EnumSource.Production, P.ProductionNo, P.ProductionID, P.ProductionDate, DbColumns.ProductionNo, DbColumns.ProductionDetailNo, -1, Sign,
                                                                                       Function(X) 0D, mResult, , , DbTable.ProductionDetail)
        Dim Cost As Decimal = Used.Values.Sum + SelectTable(Of ProductionExpense)(DbColumns.ProductionNo, ProductionNo, "").Where(Function(E) E.IsApplyToItem).Sum(Function(E) E.Amount) -
                              SelectTable(Of ProductionResultAccount)(DbColumns.ProductionNo, ProductionNo, "").Sum(Function(A) A.Amount)
        Dim Made As Decimal = SelectTable(Of ProductionResult)(DbColumns.ProductionNo, ProductionNo, "").Sum(Function(R) R.TotalQty)
        PostStock(Of ProductionResult, ProductionResultSN, ProductionResultCombination)(EnumSource.Production, P.ProductionNo, P.ProductionID, P.ProductionDate, DbColumns.ProductionNo, DbColumns.ProductionResultNo, 1, Sign,
                                                                                   Function(X) If(Made = 0, 0D, RoundDecimal(Cost * CDec(X.TotalQty) / Made, 4)), mResult, , , DbTable.ProductionResult)
        If Sign > 0 Then CreateProductionAccountHistory(P) Else DeleteAccountHistory(ProductionNo)
    End Sub

    ''' <summary>
    ''' A material release's lines leave stock at their cost, kept as their COGSPrice and Total, and
    ''' CreateMaterialReleaseAccountHistory moves it to production; each result already on its work
    ''' order's lines is posted again at its new share of what is released, its journal and its cost
    ''' rows alike (Sign 1). The work order's materials take what is released (QtyTaken) and its
    ''' lines and status follow, as DeleteMaterialRelease takes them back; a line or work order that
    ''' is gone (deleted, or its lines saved again under new numbers) is skipped. Sign -1 takes it back.
    ''' </summary>
    Private Sub PostMaterialRelease(ReleaseNo As String, Sign As Integer, ByRef mResult As List(Of RefProcess))
        Dim R As MaterialRelease = SelectObject(Of MaterialRelease)(DbColumns.MaterialReleaseNo, ReleaseNo, "")
        If R Is Nothing Then Exit Sub
        Dim Costs = PostStock(Of MaterialReleaseDetail, MaterialReleaseSN, MaterialReleaseDetailCombination)(EnumSource.MaterialRelease, R.MaterialReleaseNo, R.MaterialReleaseID, R.ReleaseDate, DbColumns.MaterialReleaseNo, DbColumns.MaterialReleaseDetailNo, -1, Sign,
                                                                                                       Function(X) 0D, mResult, , , DbTable.MaterialReleaseDetail)
        For Each D In SelectTable(Of MaterialReleaseDetail)(DbColumns.MaterialReleaseNo, ReleaseNo, "")
            AddIncrementUpdate(DbTable.WorkOrderMaterial, DbColumns.QtyTaken, DbColumns.WorkOrderDetailNo, DbColumns.ProductNo, D.WorkOrderDetailNo, D.ProductNo, Sign * RoundDecimal(D.TotalQty, 4))
            If SelectObject(Of WorkOrderDetail)(DbColumns.WorkOrderDetailNo, D.WorkOrderDetailNo, "") IsNot Nothing Then UpdateWODetailStatus(D.WorkOrderDetailNo, False)
        Next
        If SelectObject(Of WorkOrder)(DbColumns.WorkOrderNo, R.WorkOrderNo, "") IsNot Nothing Then UpdateWOStatus(R.WorkOrderNo)
        If Sign < 0 Then
            DeleteAccountHistory(ReleaseNo)
            Exit Sub
        End If
        For Each C In Costs
            AddUpdateQuery(DbTable.MaterialReleaseDetail, DbColumns.Total, DbColumns.MaterialReleaseDetailNo, C.Key, C.Value)
        Next
        Dim Results As New List(Of MaterialResult)
        CreateMaterialReleaseAccountHistory(R, Results)
        For Each MR In Results
            PostMaterialResult(MR.MaterialResultNo, -1, mResult, False)
            PostMaterialResult(MR.MaterialResultNo, 1, mResult, False)
        Next
    End Sub

    ''' <summary>
    ''' A material result's lines take their share (Portion) of what was released to their work order
    ''' line and come into stock at it, and CreateMaterialResultAccountHistory moves it from
    ''' production to inventory (Sign 1). With MoveWorkOrder its work order's lines close as their
    ''' results reach their quantity and its status follows, those still there. Sign -1 takes it back; as
    ''' DeleteMaterialResult does, the result's lines go first, so its work order's lines reopen
    ''' without them.
    ''' </summary>
    Private Sub PostMaterialResult(ResultNo As String, Sign As Integer, ByRef mResult As List(Of RefProcess), Optional MoveWorkOrder As Boolean = True)
        Dim R As MaterialResult = SelectObject(Of MaterialResult)(DbColumns.MaterialResultNo, ResultNo, "")
        If R Is Nothing Then Exit Sub
        If Sign > 0 Then CreateMaterialResultAccountHistory(R, True) Else DeleteAccountHistory(ResultNo)
        PostStock(Of MaterialResultDetail, MaterialResultSN, MaterialResultDetailCombination)(EnumSource.MaterialResult, R.MaterialResultNo, R.MaterialResultID, R.ResultDate, DbColumns.MaterialResultNo, DbColumns.MaterialResultDetailNo, 1, Sign,
                                                                                         Function(X) CDec(X.Total), mResult, , , DbTable.MaterialResultDetail)
        If Not MoveWorkOrder Then Exit Sub
        Dim Lines = SelectTable(Of MaterialResultDetail)(DbColumns.MaterialResultNo, ResultNo, "")
        If Sign < 0 Then AddDeleteQuery(DbTable.MaterialResultDetail, DbColumns.MaterialResultNo, ResultNo)
        For Each D In Lines
            If SelectObject(Of WorkOrderDetail)(DbColumns.WorkOrderDetailNo, D.WorkOrderDetailNo, "") IsNot Nothing Then UpdateWODetailStatus(D.WorkOrderDetailNo, Sign < 0)
        Next
        If SelectObject(Of WorkOrder)(DbColumns.WorkOrderNo, R.WorkOrderNo, "") IsNot Nothing Then UpdateWOStatus(R.WorkOrderNo)
    End Sub

    ''' <summary>
    ''' Posts one POS sale into the books, as the POS export claims, and closes it. What the POS left
    ''' of its stock leaves now, as DeletePOSSales reads UpdatePOSTypeNo: with 3 the POS moved it
    ''' all and took its cost, with 2 it moved the warehouse only, otherwise nothing. The journal is
    ''' a sale's, as CreateSalesAccountHistory writes it: each line credits its product's sales
    ''' account and moves its cost from inventory to COGS; the two order discounts are debited, the
    ''' tax, the service and the delivery credited; each payment, the sale's own (what it paid less
    ''' the change it gave) and each split payment, is debited less its fee to its method's bank and
    ''' its fee to the fee account, and what that leaves goes to the customer's receivable. An
    ''' account the sale or a split payment lacks is taken from its customer, payment method, tax or
    ''' the settings.
    ''' The sale is then marked 3, all moved, so DeletePOSSales takes back its stock and cost with
    ''' its journal.
    ''' </summary>
    Private Sub PostPOSSales(S As POSSales, ByRef mResult As List(Of RefProcess))
        Dim Costs As New Dictionary(Of String, Decimal)
        If S.UpdatePOSTypeNo <> EnumUpdatePOSType.UpdateWarehouseAndMaster Then
            Costs = PostStock(Of POSSalesDetail, POSSN, Object)(EnumSource.POSSales, S.SalesNo, S.SalesNo, S.SalesDate, DbColumns.SalesNo, DbColumns.SalesDetailNo, -1, 1, Function(D) CDec(D.Total), mResult, , , , S.UpdatePOSTypeNo <> EnumUpdatePOSType.UpdateWarehouse)
        End If
        Dim Idx As Integer = 1, Lines As New List(Of AccountHistory), Rate As Decimal = S.CurrencyConvertion
        Dim Details As List(Of POSSalesDetail) = SelectTable(Of POSSalesDetail)(DbColumns.SalesNo, S.SalesNo, "")
        For Each D In Details
            Dim P As Product = SelectObject(Of Product)(DbColumns.ProductNo, D.ProductNo, "")
            If P Is Nothing Then Continue For
            CreateAccountHistory(P.SalesAccountNo, S.SalesNo, S.SalesNo, S.SalesDate, Idx, S.CustomerNo, , , , EnumSource.POSSales, , , , 0, RoundDecimal(D.Total * Rate, 4), Rate, Lines, , S.BranchNo)
            Dim Cost As Decimal = 0
            If Costs.ContainsKey(D.SalesDetailNo) Then
                Cost = Costs(D.SalesDetailNo)
            ElseIf _COGSMethod = EnumCOGSMethod.AVG Then
                Dim Avg As COGSAverage = SelectObject(Of COGSAverage)(DbColumns.RefDetailNo, D.SalesDetailNo, "")
                If Avg IsNot Nothing Then Cost = RoundDecimal(Avg.COGS * Avg.QtyOut, 4)
            Else
                Cost = CDec(SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalOut, DbColumns.RefDetailNo, D.SalesDetailNo))
            End If
            CreateAccountHistory(P.COGSAccountNo, S.SalesNo, S.SalesNo, S.SalesDate, Idx, , , , , EnumSource.POSSales, , , , Cost, 0, 1, Lines, , S.BranchNo)
            CreateAccountHistory(P.InventoryAccountNo, S.SalesNo, S.SalesNo, S.SalesDate, Idx, , , , , EnumSource.POSSales, , , , 0, Cost, 1, Lines, , S.BranchNo)
        Next
        Dim Cust As Customer = If(SelectObject(Of Customer)(DbColumns.CustomerNo, If(S.CustomerNo, CObj(DBNull.Value)), ""), New Customer)
        Dim Method As PaymentMethod = If(SelectObject(Of PaymentMethod)(DbColumns.PaymentMethodNo, If(S.PaymentMethodNo, CObj(DBNull.Value)), ""), New PaymentMethod)
        ' The tax is the sale's, taken after the order discount (or, where each line has its own tax, the first taxed line's account).
        Dim TaxNo As Integer? = If(S.TaxNo, Details.Select(Function(D) D.TaxNo).FirstOrDefault(Function(No) No IsNot Nothing))
        Dim SalesTax As Tax = If(SelectObject(Of Tax)(DbColumns.TaxNo, If(TaxNo, CObj(DBNull.Value)), ""), New Tax)
        Dim ServiceTax As Tax = If(SelectObject(Of Tax)(DbColumns.TaxNo, If(S.ServiceTaxNo, CObj(DBNull.Value)), ""), New Tax)
        CreateAccountHistory(If(S.SalesDiscountAccountNo, If(Cust.SalesDiscountAccountNo, GetSetting(EnumSettings.AkunDiscPenjualan))), S.SalesNo, S.SalesNo, S.SalesDate, Idx, , , , , EnumSource.POSSales, , , , RoundDecimal((S.DiscountValue.GetValueOrDefault + S.Discount2) * Rate, 4), 0, Rate, Lines, , S.BranchNo)
        CreateAccountHistory(If(SalesTax.SalesTaxAccountNo, GetSetting(EnumSettings.TaxAccount)), S.SalesNo, S.SalesNo, S.SalesDate, Idx, , , , , EnumSource.POSSales, , , , 0, RoundDecimal(S.TaxValue.GetValueOrDefault * Rate, 4), Rate, Lines, , S.BranchNo)
        CreateAccountHistory(If(ServiceTax.SalesTaxAccountNo, If(S.IncomeAccountNo, Method.IncomeAccountNo)), S.SalesNo, S.SalesNo, S.SalesDate, Idx, , , , , EnumSource.POSSales, , , , 0, RoundDecimal(S.ServiceTaxValue.GetValueOrDefault * Rate, 4), Rate, Lines, , S.BranchNo)
        CreateAccountHistory(If(S.DeliveryAccountNo, GetSetting(EnumSettings.DeliveryAccount)), S.SalesNo, S.SalesNo, S.SalesDate, Idx, , , , , EnumSource.POSSales, , , , 0, RoundDecimal(S.DeliveryCost.GetValueOrDefault * Rate, 4), Rate, Lines, , S.BranchNo)
        CreateAccountHistory(If(S.BankAccountNo, Method.BankAccountNo), S.SalesNo, S.SalesNo, S.SalesDate, Idx, S.CustomerNo, , , , EnumSource.POSSales, , , , RoundDecimal((S.PaidAmount - Math.Max(S.ChangeAmount, 0) - S.FeeValue) * Rate, 4), 0, Rate, Lines, , S.BranchNo)
        CreateAccountHistory(If(S.FeeAccountNo, Method.FeeAccountNo), S.SalesNo, S.SalesNo, S.SalesDate, Idx, , , , , EnumSource.POSSales, , , , RoundDecimal(S.FeeValue * Rate, 4), 0, Rate, Lines, , S.BranchNo)
        For Each Payment In SelectTable(Of POSMultiPayment)(DbColumns.SalesNo, S.SalesNo, "")
            Dim PaidBy As PaymentMethod = If(SelectObject(Of PaymentMethod)(DbColumns.PaymentMethodNo, Payment.PaymentMethodNo, ""), New PaymentMethod)
            CreateAccountHistory(If(Payment.BankAccountNo, PaidBy.BankAccountNo), S.SalesNo, S.SalesNo, S.SalesDate, Idx, S.CustomerNo, , , , EnumSource.POSSales, , , , RoundDecimal((Payment.Amount - Payment.FeeValue) * Rate, 4), 0, Rate, Lines, , S.BranchNo)
            CreateAccountHistory(If(Payment.FeeAccountNo, PaidBy.FeeAccountNo), S.SalesNo, S.SalesNo, S.SalesDate, Idx, , , , , EnumSource.POSSales, , , , RoundDecimal(Payment.FeeValue * Rate, 4), 0, Rate, Lines, , S.BranchNo)
        Next
        ' What the payment leaves owing (a credit where it paid more) is the customer's, as a sale's receivable.
        Dim Receivable As Decimal = 0
        For Each L In Lines
            Receivable += L.Credit - L.Debit
        Next
        CreateAccountHistory(If(Cust.ARAccountNo, GetSetting(EnumSettings.AkunAR)), S.SalesNo, S.SalesNo, S.SalesDate, Idx, S.CustomerNo, , , , EnumSource.POSSales, , , , Math.Max(Receivable, 0), Math.Max(-Receivable, 0), Rate, Lines, , S.BranchNo)
        AddUpdateQuery(DbTable.POSSales, DbColumns.IsClosed, DbColumns.UpdatePOSTypeNo, DbColumns.SalesNo, S.SalesNo, True, 3)
    End Sub

#End Region

End Class
End Namespace
