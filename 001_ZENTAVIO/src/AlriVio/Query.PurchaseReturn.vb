' Builds purchase journal entries and deletes purchase returns, in a partial query class that
' works through SQLFramework's queued statements and transactions. CreatePurchaseAccountHistory
' clears a purchase's account history and rebuilds debits and credits from its expenses, detail
' lines, down payments, tax, payment and payable. DeletePurchaseReturn reverses a return's stock,
' serial-number, combination, receipt and purchase effects, queues deletion of its rows and
' adjusts the supplier balance. It serves both a standalone delete (IsCommit True, which checks,
' authorizes and commits) and the undo step of an edit (IsCommit False, which does not commit).
' SaveServiceWorkOrderTechnician replaces a work order's technician rows.
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Objects
Imports System.Transactions
Imports ZENTAVIO.AlriVio.Extensions
Imports System.Xml.Linq
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Declarations"
#End Region
#Region "Private Function"
    ''' <summary>
    ''' Rebuilds the journal for one purchase. Existing rows are deleted first so a re-save does not
    ''' double the entries, and new rows are gathered in listAcc through CreateAccountHistory.
    ''' Judging by the inventory, bank and payable calls below, the first amount after the three
    ''' Nothing arguments is the debit and the second is the credit.
    ''' </summary>
    Private Sub CreatePurchaseAccountHistory(ByVal Purchase As Purchase)
        DeleteAccountHistory(Purchase.PurchaseNo)
        Dim CurrRow As Integer = 1
        Dim listAcc As New List(Of AccountHistory)
        Dim PurchaseDate As DateTime?

        ' The purchase number is embedded in a SQL string literal, so single quotes are doubled to
        ' keep it inside the quotes.
        Dim listExpense As List(Of PurchaseExpense) = SelectTable(Of PurchaseExpense)(DbColumns.PurchaseNo & "='" & Purchase.PurchaseNo.Replace("'", "''") & "'", -1, "")
        Dim listDet As List(Of PurchaseDetail) = SelectTable(Of PurchaseDetail)(DbColumns.PurchaseNo & "='" & Purchase.PurchaseNo.Replace("'", "''") & "'", -1, "")
        Dim listDP As List(Of PurchaseDownPayment) = SelectTable(Of PurchaseDownPayment)(DbColumns.PurchaseNo & "='" & Purchase.PurchaseNo.Replace("'", "''") & "'", -1, "")

        Dim FreightExpense As Decimal = 0
        Dim MiscExpense As Decimal = 0
        Dim CostingExpense As Decimal = 0
        Dim ExpenseDifference As Decimal = 0

        If listExpense IsNot Nothing Then
            ' Each expense total is the 4-place rounded sum of TotalPrice over rows carrying that
            ' flag. A row with several flags counts in each sum.
            FreightExpense = RoundDecimal(listExpense _
                                          .Where(Function(element) element.DiskonExpense = True) _
                                          .Sum(Function(element) element.TotalPrice), 4)
            MiscExpense = RoundDecimal(listExpense _
                                          .Where(Function(element) element.IsMiscExpense = True) _
                                          .Sum(Function(element) element.TotalPrice), 4)
            CostingExpense = RoundDecimal(listExpense _
                                          .Where(Function(element) element.IsCosting = True) _
                                          .Sum(Function(element) element.TotalPrice), 4)
            ExpenseDifference = RoundDecimal(listExpense.Sum(Function(element) element.PPNBarang), 4)
            ' A row that goes into no item (neither misc nor costing) is debited to its own account;
            ' the payable holds it through the grand total, or on top of it as a DiskonExpense.
            For Each Expense As PurchaseExpense In listExpense
                ' Misc and costing rows are skipped here because their amounts are spread into the
                ' inventory debits below.
                If Expense.IsMiscExpense OrElse Expense.IsCosting Then Continue For
                CreateAccountHistory(Expense.AccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Nothing, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, RoundDecimal(Expense.TotalPrice * Purchase.CurrencyConvertion, 4), 0, Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
            Next
        End If
        ' Costing and misc expenses are shared equally across detail lines, whatever each line's
        ' value: costing 100 plus misc 50 over 3 lines gives 50 per line. At least one detail line
        ' is required, because a zero count makes the Decimal division throw.
        Dim PurchaseExpense As Decimal = RoundDecimal((CostingExpense + MiscExpense) / listDet.Count, 4)

        For index = 0 To listDet.Count - 1
            Dim ItemDet As PurchaseDetail = listDet(index)
            ItemDet.Total = RoundDecimal(ItemDet.Total, 4)
            ' Inventory value in local currency is (line total + expense share − discount) × rate,
            ' where the discount is what GetDiscountValue returns for the purchase discount on
            ' this line total. For example, total 1000, share 50, discount 100 at rate 1 gives
            ' 950.
            Dim InventoryTotal As Decimal = RoundDecimal(((ItemDet.Total + PurchaseExpense - GetDiscountValue(Purchase.Discount, ItemDet.Total)) * Purchase.CurrencyConvertion), 4)

            ' Shipping not applied to the item is debited to the freight account. When it is
            ' applied, the else branch below folds it into the inventory debit instead.
            If Not ItemDet.IsApplyToItem Then
                CreateAccountHistory(Purchase.FreightAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Nothing, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, ItemDet.TotalShippingCost, 0, Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
            End If
            ' Shipping not charged to the supplier is credited to the other account, offsetting
            ' the shipping debit.
            If Not ItemDet.IsApplyToSupplier Then
                CreateAccountHistory(Purchase.OtherAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Nothing, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, 0, ItemDet.TotalShippingCost, Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
            End If

            If Not ItemDet.IsApplyToItem Then
                CreateAccountHistory(ItemDet.InventoryAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Nothing, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, InventoryTotal, 0, Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
            Else
                CreateAccountHistory(ItemDet.InventoryAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Nothing, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, InventoryTotal + ItemDet.TotalShippingCost, 0, Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
            End If

        Next

        Dim TotalDP As Decimal = 0
        Dim DPCurrDifference As Decimal = 0
        If listDP IsNot Nothing Then
            ' TotalDP sums DPUsed over all linked down payments and feeds the payable below. Only
            ' rows with a positive DPUsed get their own journal line.
            TotalDP = listDP.Sum(Function(element) element.DPUsed)
            TotalDP = RoundDecimal(TotalDP, 4)
            If TotalDP > 0 Then
                For index = 0 To listDP.Count - 1
                    Dim DP As PurchaseDownPayment = listDP(index)
                    DP.DPUsed = RoundDecimal(DP.DPUsed, 4)

                    ' Each down payment's own rate is needed, because it was booked at that rate
                    ' and not at the purchase rate.
                    Dim SpD As SupplierDownPayment = SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, DP.SupplierDownPaymentNo, "")

                    If DP.DPUsed > 0 Then
                        ' The down-payment account is credited at the down payment's rate, and the
                        ' gap from the purchase rate builds up in DPCurrDifference. For example,
                        ' 100 used at 15000 against a purchase rate of 14500 adds 50000.
                        CreateAccountHistory(SpD.DPAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Purchase.SupplierNo, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, 0, RoundDecimal(DP.DPUsed * SpD.CurrencyConvertion, 4), Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
                        DPCurrDifference = RoundDecimal(DPCurrDifference + ((SpD.CurrencyConvertion - Purchase.CurrencyConvertion) * DP.DPUsed), 4)
                    End If
                Next
            End If
        End If

        Dim TaxValueCurr As Decimal = 0
        ' Tax is posted only when the purchase has a tax value, and it is debited at the purchase
        ' rate.
        If Purchase.TaxValue IsNot Nothing Then
            TaxValueCurr = RoundDecimal((Purchase.TaxValue.Value * Purchase.CurrencyConvertion), 4)
            CreateAccountHistory(Purchase.PurchaseTaxAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Nothing, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, TaxValueCurr, 0, Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
        End If

        Dim BankCurrAmount As Decimal = 0
        ' Cash paid at purchase is credited to the bank account. A zero or negative paid amount
        ' posts nothing.
        If Purchase.PaidAmount > 0 Then
            BankCurrAmount = RoundDecimal(Purchase.PaidAmount * Purchase.CurrencyConvertion, 4)
            CreateAccountHistory(Purchase.BankAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Nothing, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, 0, BankCurrAmount, Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
        End If
        ' The payable is what remains after payment and down payments, plus freight-flagged and
        ' costing expenses, at the purchase rate. For example, grand total 1000, paid 200, DP 100,
        ' freight 30 and costing 20 at rate 1 give 750.
        Dim APTotal As Decimal = RoundDecimal(((Purchase.GrandTotal - Purchase.PaidAmount - TotalDP) + FreightExpense + CostingExpense) * Purchase.CurrencyConvertion, 4)
        ' A non-negative payable is credited to the supplier's AP account. A negative one, where
        ' payments and down payments exceed the total, is passed as its signed value on the debit
        ' side.
        If APTotal >= 0 Then
            CreateAccountHistory(Purchase.APAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Purchase.SupplierNo, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, 0, APTotal, Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
        Else
            CreateAccountHistory(Purchase.APAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Purchase.SupplierNo, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, APTotal, 0, Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
        End If

        ' The down-payment rate difference balances the journal: a positive difference is debited
        ' to the realize account, and a negative one is credited with its absolute value. A zero
        ' difference posts nothing.
        If DPCurrDifference <> 0 Then
            If DPCurrDifference > 0 Then
                CreateAccountHistory(Purchase.RealizeAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Nothing, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, DPCurrDifference, 0, Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
            Else
                CreateAccountHistory(Purchase.RealizeAccountNo, Purchase.PurchaseNo, Purchase.PurchaseID, Purchase.PurchaseDate, CurrRow, Nothing, Nothing, PurchaseDate, PurchaseDate, EnumSource.PembelianAset, Nothing, Nothing, Nothing, 0, Math.Abs(DPCurrDifference), Purchase.CurrencyConvertion, listAcc, Nothing, Nothing)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Replaces a work order's technician list and saves the work order. Returns True on success;
    ''' otherwise it rolls back, reports error 37 and falls through to the default False.
    ''' </summary>
    Public Function SaveServiceWorkOrderTechnician(ByVal newtechnician As List(Of ServiceWorkOrderTechnician), ByVal swo As ServiceWorkOrder, ByVal iscommit As Boolean) As Boolean
        Try
            ' A transaction is opened here only when iscommit is True, while Commit, and RollBack
            ' on failure, run in both cases.
            If iscommit = True Then
                BeginTransaction(_TransactionIsoLevel)
            End If
            ' Deleting all existing rows first makes the new list a full replacement. A Nothing or
            ' empty list leaves the work order with no technicians.
            AddDeleteQuery(DbTable.ServiceWorkOrderTechnician, DbColumns.ServiceWorkOrderNo, swo.ServiceWorkOrderNo)
            If newtechnician IsNot Nothing AndAlso newtechnician.Count > 0 Then
                BulkInsertObject(newtechnician.ToArray)
            End If
            AddUpdateTransactionObject(swo)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#Region "PurchaseReturn"
    ''' <summary>
    ''' Removes a purchase return and undoes its effects. With IsCommit True it is a standalone
    ''' delete that checks payments and authorization, rebuilds accounts through mResult, logs and
    ''' commits. With IsCommit False it runs the same reversal inside the transaction but does not
    ''' commit, log or delete transaction-order rows. OldObject receives the XML snapshot taken
    ''' before any change, and the method returns False on any refused check or error.
    ''' </summary>
    Public Function DeletePurchaseReturn(ByVal EditedPR As PurchaseReturn, ByVal UpdatedDet As List(Of PurchaseReturnDetail), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim Pass As User = Nothing
        ' A standalone delete is refused once any supplier payment detail references the return,
        ' and it needs delete permission for ModuleItemTypes.ReturBeli.
        If IsCommit = True Then
            Dim checkSupplierPayment As Double = 0
            checkSupplierPayment = SelectRecord("Count", DbTable.SupplierPaymentDetail & _NOLOCK, DbColumns.PurchaseReturnNo, DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo)
            If checkSupplierPayment > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Retur Pembelian " & EditedPR.PurchaseReturnID & " tidak bisa dihapus karena terdapat di Pelunasan Supplier", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            Dim CanContinue As Boolean = CheckDeleteAuthorization(ModuleItemTypes.ReturBeli, Pass)

            If CanContinue = False Then
                Return False
            End If
        Else
            ' In the edit path, the supplier-payment check applies only to pending returns.
            If EditedPR.IsPending Then
                Dim checkSupplierPayment As Double = 0
                checkSupplierPayment = SelectRecord("Count", DbTable.SupplierPaymentDetail & _NOLOCK, DbColumns.PurchaseReturnNo, DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo)
                If checkSupplierPayment > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(1, "Retur Pembelian " & EditedPR.PurchaseReturnID & " tidak bisa diEdit karena terdapat di Pelunasan Supplier", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            End If
        End If

        ' A validated return can be changed only by the user who validated it.
        If EditedPR.HasValidate AndAlso EditedPR.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If
        Try
            BeginTransaction()
            ' The snapshot is taken before the reload and before any change, so the log records
            ' the stored state.
            OldObject = GetOldObjectXML(EditedPR.PurchaseReturnNo, EnumSource.PurchaseReturn)
            ' The return is reloaded under an exclusive lock so that IsPending, SupplierNo and
            ' TotalReturn come from the database rather than the caller's copy. Because the
            ' parameter is ByVal, the caller's reference stays unchanged.
            EditedPR = SelectObject(Of PurchaseReturn)(DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo, _XLOCK)
            Dim BPRSupplier As Supplier = SelectObject(Of Supplier)(DbColumns.SupplierNo, EditedPR.SupplierNo, _XLOCK)
            Dim UpdatedRI As New List(Of String)
            ' Recounted inside the transaction; the result decides below whether the supplier
            ' balance is restored.
            Dim checkSupplierPayment As Double = SelectRecord("COUNT", DbTable.SupplierPaymentDetail & _NOLOCK, "*", DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo)
            Dim ListDet As List(Of PurchaseReturnDetail) = SelectTable(Of PurchaseReturnDetail)(DbColumns.PurchaseReturnNo & "='" & EditedPR.PurchaseReturnNo.Replace("'", "''") & "'", -1, "")
            Dim ListDetCombination As List(Of PurchaseReturnDetailCombination) = SelectTable(Of PurchaseReturnDetailCombination)(DbColumns.PurchaseReturnNo & "='" & EditedPR.PurchaseReturnNo.Replace("'", "''") & "'", -1, "")
            'Update Qty PurchaseReturnDetail & ReceivedItemDetail Qty
            For Each ItemDet In ListDet
                Dim _ItemDet = ItemDet
                Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, _ItemDet.ProductNo, _XLOCK)
                _ItemDet.TotalQty = RoundDecimal(_ItemDet.TotalQty, 4)
                Dim ReceiveDet As ReceivedItemDetail = Nothing
                If _ItemDet.ReceiptDetailNo IsNot Nothing AndAlso _ItemDet.ReceiptDetailNo <> "" Then
                    ReceiveDet = SelectObject(Of ReceivedItemDetail)(DbColumns.ReceiptDetailNo, _ItemDet.ReceiptDetailNo, "")
                    ' The receipt line's returned quantity is reduced by this line's quantity, and
                    ' its receipt is recorded in UpdatedRI so its status is recomputed after the
                    ' loop.
                    ReceiveDet = UpdateRIDetail(ReceiveDet, _ItemDet.ProductNo, -_ItemDet.TotalQty, _ItemDet.WarehouseNo, UpdatedRI, Nothing, Nothing, False)
                End If
                ' The returned quantity is added back to warehouse and product stock, since the
                ' return had removed it.
                UpdateWarehouseItem(_ItemDet.ProductNo, _ItemDet.WarehouseNo, _ItemDet.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                UpdateProductQty(_ItemDet.ProductNo, _ItemDet.TotalQty, 0, 0, 0, 0, 0, 0, 0, Nothing, Nothing)

                If _ItemDet.PurchaseNo IsNot Nothing AndAlso _ItemDet.PurchaseNo <> "" Then
                    ' The source purchase line's returned quantity drops by the same amount.
                    AddIncrementUpdate(DbTable.PurchaseDetail, DbColumns.QtyReturn, DbColumns.PurchaseDetailNo, _ItemDet.PurchaseDetailNo, -_ItemDet.TotalQty)

                    ' Only a posted return had reduced the purchase's amount due, so only then is
                    ' it restored. For example, grand total 1000, paid 300, returned 200 and line
                    ' total 50 give returned 150 and must-pay 550, after which the invoice status
                    ' is recalculated.
                    If EditedPR.IsPending = False Then
                        Dim PurchaseRefTr As Purchase = SelectObject(Of Purchase)(DbColumns.PurchaseNo, _ItemDet.PurchaseNo, "")
                        PurchaseRefTr.TotalReturn = RoundDecimal(PurchaseRefTr.TotalReturn, 4)
                        _ItemDet.Total = RoundDecimal(_ItemDet.Total, 4)
                        PurchaseRefTr.GrandTotal = RoundDecimal(PurchaseRefTr.GrandTotal, 4)
                        PurchaseRefTr.TotalPaid = RoundDecimal(PurchaseRefTr.TotalPaid, 4)
                        PurchaseRefTr.TotalReturn -= _ItemDet.Total
                        PurchaseRefTr.MustPay = PurchaseRefTr.GrandTotal - PurchaseRefTr.TotalPaid - PurchaseRefTr.TotalReturn
                        PurchaseRefTr.InvoiceStatusNo = SetPurchaseInvoiceStatus(PurchaseRefTr)
                        AddUpdateTransactionObject(PurchaseRefTr)
                    End If
                End If
                If Product IsNot Nothing Then
                    If Product.ProductTypeNo = EnumProductType.Inventory Then
                        ' Cost-of-goods entries are removed only for inventory products under
                        ' perpetual costing. A standalone delete removes them for every line. An
                        ' edit removes them only for lines missing from UpdatedDet or present
                        ' there only with RowStatus -1 or lower, and removes none when UpdatedDet
                        ' is Nothing.
                        If _TransactionType = TransactionTypes.Perpetual And IsCommit = True Then
                            If _COGSMethod = EnumCOGSMethod.AVG Then
                                DeleteAvgCogs(_ItemDet.PurchaseReturnDetailNo, mResult)
                            ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                DeleteFifoCOGS(_ItemDet.PurchaseReturnDetailNo, mResult)
                            End If
                        ElseIf _TransactionType = TransactionTypes.Perpetual And IsCommit = False Then
                            If UpdatedDet IsNot Nothing Then
                                Dim _check = From result In UpdatedDet
                                             Where result.RowStatus > -1 And result.PurchaseReturnDetailNo = _ItemDet.PurchaseReturnDetailNo
                                             Select result
                                If _check.Count = 0 Then
                                    If _COGSMethod = EnumCOGSMethod.AVG Then
                                        DeleteAvgCogs(_ItemDet.PurchaseReturnDetailNo, mResult)
                                    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                        DeleteFifoCOGS(_ItemDet.PurchaseReturnDetailNo, mResult)
                                    End If
                                End If
                            End If

                        End If
                    End If
                End If

                Dim listRetSN As List(Of PurchaseReturnSN) = SelectTable(Of PurchaseReturnSN)(DbColumns.PurchaseReturnDetailNo & "='" & _ItemDet.PurchaseReturnDetailNo.Replace("'", "''") & "'", -1, "")
                For i = 0 To listRetSN.Count - 1
                    Dim RetSN As PurchaseReturnSN = listRetSN(i)
                    RetSN.Qty = RoundDecimal(RetSN.Qty, 4)
                    DeleteSNHistory(_ItemDet.PurchaseReturnNo, RetSN.ProductSerialNumberNo)
                    ' Serial quantities are scaled by the line's conversion value: 2 units at 12
                    ' each gives 24.
                    Dim SNQty As Decimal = RoundDecimal(RetSN.Qty * _ItemDet.ConvertionValue, 4)
                    ' When ReceiptDetailNo is Nothing, only serial stock is restored. Otherwise
                    ' the receipt serial's returned quantity is also reduced, and the second
                    ' quantity argument gets the same amount.
                    If _ItemDet.ReceiptDetailNo Is Nothing Then
                        UpdateSNQty(RetSN.ProductSerialNumberNo, SNQty, 0, 0, 0, 0, 0, 0, 0, Nothing, Nothing)
                        UpdateProductSNWarehouse(RetSN.ProductSerialNumberNo, _ItemDet.WarehouseNo, SNQty, 0, 0, 0, 0, 0, 0, 0)
                    Else
                        AddIncrementUpdate(DbTable.ReceivedItemSN, DbColumns.QtyReturn, DbColumns.ReceiptDetailNo, DbColumns.ProductSerialNumberNo, _ItemDet.ReceiptDetailNo, RetSN.ProductSerialNumberNo, -RetSN.Qty)
                        UpdateSNQty(RetSN.ProductSerialNumberNo, SNQty, SNQty, 0, 0, 0, 0, 0, 0, Nothing, Nothing)
                        UpdateProductSNWarehouse(RetSN.ProductSerialNumberNo, _ItemDet.WarehouseNo, SNQty, SNQty, 0, 0, 0, 0, 0, 0)
                    End If
                Next
                If ListDetCombination IsNot Nothing Then
                    ' Only combinations that belong to this detail line are reversed.
                    Dim ListDetCom As List(Of PurchaseReturnDetailCombination) = ListDetCombination.Where(Function(element) element.PurchaseReturnDetailNo = _ItemDet.PurchaseReturnDetailNo) _
                                                                                                                                 .Select(Function(element) element) _
                                                                                                                                 .ToList
                    For j = 0 To ListDetCom.Count - 1
                        Dim _ReturnDetailCombination = ListDetCom(j)

                        If _ItemDet.ReceiptDetailNo IsNot Nothing AndAlso _ItemDet.ReceiptDetailNo <> "" Then
                            AddIncrementUpdate(DbTable.ReceivedItemDetailCombination, DbColumns.QtyReturn, DbColumns.ReceiptDetailNo, DbColumns.CombinationNo, _ItemDet.ReceiptDetailNo, _ReturnDetailCombination.CombinationNo, -_ReturnDetailCombination.Qty)
                            ' When the return's warehouse differs from the receipt's, the quantity
                            ' goes back to the return's warehouse in the first quantity slot and
                            ' to the receipt's warehouse in the fourth. In the same warehouse,
                            ' both slots are set in one call. ReceiveDet is loaded here because
                            ' the same receipt condition held above.
                            If ReceiveDet.WarehouseNo <> _ItemDet.WarehouseNo Then
                                UpdateCombinationQty(_ReturnDetailCombination.CombinationNo, _ItemDet.ProductNo, _ReturnDetailCombination.Qty, 0, 0, 0, 0, 0, 0, 0, _ItemDet.WarehouseNo, Nothing, Nothing)
                                UpdateCombinationQty(_ReturnDetailCombination.CombinationNo, _ItemDet.ProductNo, 0, 0, 0, _ReturnDetailCombination.Qty, 0, 0, 0, 0, ReceiveDet.WarehouseNo, Nothing, Nothing)
                            Else
                                UpdateCombinationQty(_ReturnDetailCombination.CombinationNo, _ItemDet.ProductNo, _ReturnDetailCombination.Qty, 0, 0, _ReturnDetailCombination.Qty, 0, 0, 0, 0, _ItemDet.WarehouseNo, Nothing, Nothing)
                            End If
                        Else
                            ' Without a receipt line, only the combination stock in the return's
                            ' warehouse is restored.
                            UpdateCombinationQty(_ReturnDetailCombination.CombinationNo, _ItemDet.ProductNo, _ReturnDetailCombination.Qty, 0, 0, 0, 0, 0, 0, 0, _ItemDet.WarehouseNo, Nothing, Nothing)
                        End If
                    Next
                End If
            Next
            ' The return's rows are queued for deletion only after the per-line reversals, which
            ' first read the detail, serial and combination rows.
            DeleteAccountHistory(EditedPR.PurchaseReturnNo)
            AddDeleteQuery(DbTable.PurchaseReturnDetail, DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo)
            AddDeleteQuery(DbTable.PurchaseReturnSN, DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo)
            AddDeleteQuery(DbTable.PurchaseReturnDetailCombination, DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo)
            AddDeleteQuery(DbTable.ProductCombinationHistory, DbColumns.RefNo, EditedPR.PurchaseReturnNo)
            AddDeleteTransactionObject(EditedPR)

            ' The supplier balance is increased by the return total when the return was posted or
            ' when a supplier payment references it.
            If EditedPR.IsPending = False Or checkSupplierPayment > 0 Then
                AddIncrementUpdate(DbTable.Supplier, DbColumns.Balance, DbColumns.SupplierNo, EditedPR.SupplierNo, EditedPR.TotalReturn)
            End If
            ' Each touched receipt's status is recomputed now that the detail quantities have
            ' changed.
            For i = 0 To UpdatedRI.Count - 1
                UpdateRIStatus(UpdatedRI(i))
            Next
            DeletePeriodicCOGS(EditedPR.PurchaseReturnNo)

            ' Only a standalone delete rebuilds the accounts of entries gathered in mResult,
            ' clears the transaction order, writes the log and commits.
            If IsCommit = True Then
                ReCreateAccount(mResult)
                AddDeleteQuery(DbTable.TransactionOrder, DbColumns.RefNo, EditedPR.PurchaseReturnNo)
                InsertLog(EnumActionType.Delete, EditedPR.PurchaseReturnNo, EditedPR.PurchaseReturnID, EnumSource.PurchaseReturn, "Retur Beli", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            ' Any failure rolls back the whole transaction, reports error 56 and returns the
            ' default False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(56, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
End Class
End Namespace
