' Rebuilds inventory cost records and journal entries for every transaction order dated on or
' after a given one, replaying each document in date and order sequence. Each document's cost
' depends on the stock and layers left by the documents before it. UpdateCOGSByTransactioNo reads
' each purchase, purchase return, sale, sales return, adjustment, material release, material
' result and production. It writes average-cost records through CreateAVGCogs or FIFO/LIFO records
' through CreateCOGSFifo, stores the derived prices and totals back on the detail rows, and then
' rebuilds the document's journal. All reads and writes share _SQLCon and _Transac, so rows
' written earlier in the run can be queried again by the later documents.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports IxroRel.AdoNetOOP
Imports IxroRel.LinqSql
Imports IxroRel.UtilityFramework

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Transaction Order"

    ''' <summary>
    ''' Replays costing from TransactionOrder.RefDate forward. With OnlyJournal set, existing cost
    ''' records are left in place and only each document's journal is deleted and rebuilt; otherwise
    ''' cost records are cleared and recreated before the journals are rebuilt.
    ''' </summary>
    Public Function UpdateCOGSByTransactioNo(ByVal TransactionOrder As TransactionOrder, Optional OnlyJournal As Boolean = False) As Boolean
        Dim Results As Boolean
        ' The old cost records must go before the replay, or the new records created below would
        ' be stacked on top of them.
        If Not OnlyJournal Then
            ' Only the table of the configured method is cleared, matching the single method used
            ' to write records in the loop.
            If _COGSMethod = EnumCOGSMethod.AVG Then
                DeleteAllCOGSAverage(TransactionOrder)
            Else
                DeleteAllCOGSFifo(TransactionOrder)
            End If
        End If
        ' The context is opened on the shared connection and enlisted in the current transaction,
        ' so its queries see the cost rows and detail updates already written in this run.
        Using Conn As New BisDataContext(_SQLCon)
            ' With tracking off, the context only reads. Every change is written through
            ' AddUpdateTransactionObject and the Create helpers rather than through the context.
            Conn.ObjectTrackingEnabled = False
            Conn.Transaction = _Transac
            Conn.CommandTimeout = _TimeOut

            ' Ordering by RefDate and then OrderNo replays documents in the sequence stock moved,
            ' so withdrawals draw on the layers and averages built by earlier receipts.
            Dim TransOrders = (From p In Conn.TransactionOrders Where p.RefDate >= TransactionOrder.RefDate Order By p.RefDate, p.OrderNo).ToList
            ' One running sequence number is used for every cost record in this run; each Create
            ' call is followed by an increment so numbers stay distinct.
            Dim COGSNo As Long = GenerateCOGSNo()
            Dim RefProcesses As New List(Of RefProcess)
            ' Each branch handles one source type. A SourceNo that matches no branch only has its
            ' journal deleted by the next line.
            For Each trans In TransOrders
                ' The journal is cleared before the branch rebuilds it. When the document itself
                ' is no longer found, the branch skips it and its journal stays deleted.
                DeleteAccountHistory(trans.RefNo)
                If trans.SourceNo = EnumSource.Purchase Then
                    ' FirstOrDefault returns Nothing for a purchase that no longer exists, which
                    ' is handled by the Else branch below.
                    Dim Doc As Purchase = (From p In Conn.Purchases Where p.PurchaseNo = trans.RefNo).FirstOrDefault
                    If Doc IsNot Nothing Then
                        If OnlyJournal Then
                            CreatePurchaseAccountHistory(Doc)
                        Else
                            ' The supplier is read only for its name, which is stored on each cost
                            ' record as RefName.
                            Dim Supplier As Supplier = SelectObject(Of Supplier)(DbColumns.SupplierNo, Doc.SupplierNo, "")
                            Dim TotalQuademex As Decimal = 0
                            Dim totalExpenseApplyToSupplier As Decimal = 0
                            Dim totalExpense As Decimal = 0
                            Dim totalExpenseApplyToItem As Decimal = 0
                            Dim totalExpenseNonInventory As Decimal = 0
                            Dim Expenses = (From p In Conn.PurchaseExpenses Where p.PurchaseNo = Doc.PurchaseNo).ToList
                            ' Every expense total stays 0 when the purchase has no expenses, so
                            ' the later additions add nothing.
                            If (Expenses IsNot Nothing) AndAlso (Expenses.Count > 0) Then
                                TotalQuademex = (From p In Expenses Where p.AccountNo = "1-11003" Select p.Amount).Sum()
                                ' Only expenses flagged for both the supplier and the item count
                                ' here; the result is spread across the lines together with
                                ' totalExpense.
                                totalExpenseApplyToSupplier = (From p In Expenses Where p.IsApplyToSupplier = True And p.IsApplyToItem = True).Sum(Function(p) p.Amount)
                                totalExpense = (From p In Expenses Where p.TypeExpense = EnumTypeExpense.Expense Select p.Amount).Sum()
                                totalExpenseApplyToItem = (From p In Expenses Select p.Amount).Sum()
                                ' Non-inventory expenses are added per line below, separately from
                                ' ExpensePerItem.
                                totalExpenseNonInventory = (From p In Expenses Where p.TypeExpense = EnumTypeExpense.NonInventory Select p.Amount).Sum()
                            End If
                            Dim DocDetails = (From p In Conn.PurchaseDetails Where p.PurchaseNo = trans.RefNo).ToList
                            ' This sum is the divisor when a non-inventory expense is split by
                            ' quantity in the average path and in the FIFO apply-to-item path.
                            Dim totalLandedCostApplyToSupplier = DocDetails.Sum(Function(p) p.TotalLandedCostApplyToSupplier)
                            ' The expense is split evenly over every detail line, including lines
                            ' later skipped as non-inventory. For example, 300 of expenses over 3
                            ' lines gives 100 per line. The division needs at least one detail
                            ' line.
                            Dim ExpensePerItem = (totalExpense + totalExpenseApplyToSupplier) / DocDetails.Count
                            ' Each inventory line becomes one inflow record priced at its line
                            ' total plus its share of expenses.
                            For Each it In DocDetails
                                Dim Product = (From p In Conn.Products Where p.ProductNo = it.ProductNo).ToList.FirstOrDefault
                                ' Missing products and products that are not inventory get no cost
                                ' record and their detail row is not rewritten. The same test
                                ' guards every detail loop below.
                                If Product Is Nothing OrElse Product.ProductTypeNo <> EnumProductTypeNo.Inventory Then Continue For
                                ' For example, a line total of 1000, ExpensePerItem of 100, a
                                ' discount value of 50 and CurrencyConvertion of 1 give 1050. The
                                ' discount value is whatever GetDiscountValue derives from
                                ' Doc.Discount and the line total.
                                Dim COGSPrice As Decimal = (it.Total + ExpensePerItem - GetDiscountValue(Doc.Discount, it.Total)) * Doc.CurrencyConvertion
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    ' Lines not applied to the item take COGSPrice as is; lines
                                    ' applied to the item also add their TotalShippingCost.
                                    If Not (it.IsApplyToItem) Then
                                        If totalExpenseNonInventory > 0 Then
                                            ' The non-inventory expense is spread by quantity
                                            ' against the landed-cost total. For example, 200 over
                                            ' 1000 times a quantity of 5 adds 1 to the rounded
                                            ' COGSPrice.
                                            Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty, RoundDecimal(COGSPrice, 4) +
                                            RoundDecimal(((RoundDecimal(totalExpenseNonInventory, 4) / RoundDecimal(totalLandedCostApplyToSupplier, 4)) * RoundDecimal(it.TotalQty, 4)), 4), it.ProductNo, Doc.PurchaseDate, Doc.PurchaseNo, Doc.PurchaseID, it.PurchaseDetailNo, EnumSource.Purchase, Nothing, it.WarehouseNo, RefProcesses, Supplier.SupplierName, Doc.Description, Doc.CurrencyConvertion)
                                            COGSNo += 1
                                        Else
                                            Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty, COGSPrice, it.ProductNo, Doc.PurchaseDate, Doc.PurchaseNo, Doc.PurchaseID, it.PurchaseDetailNo, EnumSource.Purchase, Nothing, it.WarehouseNo, RefProcesses, Supplier.SupplierName, Doc.Description, 1)
                                            COGSNo += 1
                                        End If
                                    Else
                                        If totalExpenseNonInventory > 0 Then
                                            ' The added share here is totalExpenseNonInventory
                                            ' divided by and multiplied by the line's own
                                            ' quantity, each step rounded to 4 places.
                                            Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty, RoundDecimal(COGSPrice, 4) + RoundDecimal(it.TotalShippingCost, 4) +
                           RoundDecimal(((RoundDecimal(totalExpenseNonInventory, 4) / RoundDecimal(it.TotalQty, 4)) * RoundDecimal(it.TotalQty, 4)), 4), it.ProductNo, Doc.PurchaseDate, Doc.PurchaseNo, Doc.PurchaseID, it.PurchaseDetailNo, EnumSource.Purchase, Nothing, it.WarehouseNo, RefProcesses, Supplier.SupplierName, Doc.Description, Doc.CurrencyConvertion)
                                            COGSNo += 1
                                        Else
                                            Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty, RoundDecimal(COGSPrice, 4) + RoundDecimal(it.TotalShippingCost, 4), it.ProductNo, Doc.PurchaseDate, Doc.PurchaseNo, Doc.PurchaseID, it.PurchaseDetailNo, EnumSource.Purchase, Nothing, it.WarehouseNo, RefProcesses, Supplier.SupplierName, Doc.Description, Doc.CurrencyConvertion)
                                            COGSNo += 1
                                        End If
                                    End If
                                End If

                                ' COGSPrice is not used on this path. The amount passed is the
                                ' line total in document currency, with Doc.CurrencyConvertion
                                ' passed as a separate argument.
                                If (_COGSMethod = EnumCOGSMethod.FIFO) Or
                           (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                    ' Same split as the average path: shipping is added only for
                                    ' lines applied to the item.
                                    If Not (it.IsApplyToItem) Then
                                        If totalExpenseNonInventory > 0 Then
                                            CreateCOGSFifo(COGSNo, it.TotalQty, it.Total + (totalExpenseNonInventory / it.TotalQty * it.TotalQty), it.ProductNo, Doc.PurchaseDate, Doc.PurchaseNo, Doc.PurchaseID, it.PurchaseDetailNo, it.WarehouseNo, Nothing, EnumSource.Purchase, RefProcesses, Supplier.SupplierName, Doc.Description, Doc.CurrencyConvertion)
                                        Else
                                            CreateCOGSFifo(COGSNo, it.TotalQty, it.Total, it.ProductNo, Doc.PurchaseDate, Doc.PurchaseNo, Doc.PurchaseID, it.PurchaseDetailNo, it.WarehouseNo, Nothing, EnumSource.Purchase, RefProcesses, Supplier.SupplierName, Doc.Description, Doc.CurrencyConvertion)
                                        End If
                                    Else
                                        If totalExpenseNonInventory > 0 Then
                                            ' The non-inventory expense is spread by quantity over
                                            ' totalLandedCostApplyToSupplier, as in the average
                                            ' path.
                                            CreateCOGSFifo(COGSNo, it.TotalQty, it.Total + it.TotalShippingCost +
                                        (totalExpenseNonInventory / totalLandedCostApplyToSupplier) * it.TotalQty, it.ProductNo, Doc.PurchaseDate, Doc.PurchaseNo, Doc.PurchaseID, it.PurchaseDetailNo, it.WarehouseNo, Nothing, EnumSource.Purchase, RefProcesses, Supplier.SupplierName, Doc.Description, Doc.CurrencyConvertion)
                                        Else
                                            CreateCOGSFifo(COGSNo, it.TotalQty, it.Total + it.TotalShippingCost, it.ProductNo, Doc.PurchaseDate, Doc.PurchaseNo, Doc.PurchaseID, it.PurchaseDetailNo, it.WarehouseNo, Nothing, EnumSource.Purchase, RefProcesses, Supplier.SupplierName, Doc.Description, Doc.CurrencyConvertion)
                                        End If

                                    End If
                                End If
                                ' The detail row is written back even when no cost record was
                                ' made, as long as the product passed the inventory test.
                                AddUpdateTransactionObject(it)
                            Next
                            ' The journal is rebuilt only after all line costs are recorded.
                            CreatePurchaseAccountHistory(Doc)
                        End If
                    Else
                        ' Bisa jadi dihapus
                        Continue For
                    End If
                ElseIf trans.SourceNo = EnumSource.PurchaseReturn Then
                    Dim Doc As PurchaseReturn = (From p In Conn.PurchaseReturns Where p.PurchaseReturnNo = trans.RefNo).FirstOrDefault
                    If Doc IsNot Nothing Then
                        If OnlyJournal Then
                            CreatePurchaseReturnHistory(Doc, True, Nothing, 1)
                        Else
                            Dim Supplier = SelectObject(Of Supplier)(DbColumns.SupplierNo, Doc.SupplierNo, "")
                            Dim DocDetails = (From p In Conn.PurchaseReturnDetails Where p.PurchaseReturnNo = trans.RefNo).ToList
                            For Each it In DocDetails
                                Dim Product = (From p In Conn.Products Where p.ProductNo = it.ProductNo).ToList.FirstOrDefault
                                If Product Is Nothing OrElse Product.ProductTypeNo <> EnumProductTypeNo.Inventory Then Continue For
                                ' Return lines tied to a receipt detail get a zero cost price and
                                ' no cost record.
                                If Not String.IsNullOrWhiteSpace(it.ReceiptDetailNo) Then
                                    it.COGSPrice = 0
                                Else
                                    If _COGSMethod = EnumCOGSMethod.AVG Then
                                        ' The negative quantity takes stock out. The returned
                                        ' record's COGS becomes the line's cost price.
                                        Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty * -1, it.Total, it.ProductNo, Doc.PurchaseReturnDate, Doc.PurchaseReturnNo, Doc.PurchaseReturnID, it.PurchaseReturnDetailNo, EnumSource.PurchaseReturn, Nothing, it.WarehouseNo, RefProcesses, Supplier.SupplierName, Doc.Description, 1)
                                        it.COGSPrice = RoundDecimal(COGSAVG.COGS, 4)
                                        COGSNo += 1
                                    Else
                                        If (_COGSMethod = EnumCOGSMethod.FIFO) Or
                        (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                            ' Under FIFO/LIFO the return takes stock out with its
                                            ' own total as the sell value, and COGSPrice on the
                                            ' line is not changed.
                                            CreateCOGSFifo(COGSNo, it.TotalQty * -1, it.Total, it.ProductNo, Doc.PurchaseReturnDate, Doc.PurchaseReturnNo, Doc.PurchaseReturnID, it.PurchaseReturnDetailNo, it.WarehouseNo, Nothing, EnumSource.PurchaseReturn, RefProcesses, Supplier.SupplierName, Doc.Description, 1)
                                            COGSNo += 1
                                        End If
                                    End If
                                End If
                                AddUpdateTransactionObject(it)
                            Next
                            CreatePurchaseReturnHistory(Doc, True, Nothing, 1)
                        End If
                    Else
                        ' Bisa jadi dihapus
                        Continue For
                    End If
                ElseIf trans.SourceNo = EnumSource.Sales Then
                    ' Sales follow the same shape: a negative quantity per inventory line, with
                    ' the line total passed as the sell value.
                    Dim Doc As Sales = (From p In Conn.Sales Where p.SalesNo = trans.RefNo).FirstOrDefault
                    If Doc IsNot Nothing Then
                        If OnlyJournal Then
                            CreateSalesAccountHistory(Doc)
                        Else
                            Dim CustomerName = SelectObject(Of Customer)(DbColumns.CustomerNo, Doc.CustomerNo, "")
                            Dim DocDetails = (From p In Conn.SalesDetails Where p.SalesNo = trans.RefNo).ToList
                            For Each it In DocDetails
                                Dim Product = (From p In Conn.Products Where p.ProductNo = it.ProductNo).ToList.FirstOrDefault
                                If Product Is Nothing OrElse Product.ProductTypeNo <> EnumProductTypeNo.Inventory Then Continue For
                                ' Only the average path writes a cost price back onto the sales
                                ' line.
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty * -1, it.Total, it.ProductNo, Doc.SalesDate, Doc.SalesNo, Doc.SalesID, it.SalesDetailNo, EnumSource.Sales, Nothing, it.WarehouseNo, RefProcesses, CustomerName.CustomerName, Doc.Description, Doc.CurrencyConvertion)
                                    it.COGSPrice = RoundDecimal(COGSAVG.COGS, 4)
                                    COGSNo += 1
                                End If
                                If (_COGSMethod = EnumCOGSMethod.FIFO) Or
                           (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                    ' The draw from layers is done inside CreateCOGSFifo; the cost
                                    ' drawn stays on the COGS rows, not on the line.
                                    CreateCOGSFifo(COGSNo, it.TotalQty * -1, it.Total, it.ProductNo, Doc.SalesDate, Doc.SalesNo, Doc.SalesID, it.SalesDetailNo, it.WarehouseNo, Nothing, EnumSource.Sales, RefProcesses, CustomerName.CustomerName, Doc.Description, Doc.CurrencyConvertion)
                                    COGSNo += 1
                                End If
                                AddUpdateTransactionObject(it)
                            Next
                            ' Journal rebuilt after the cost prices are set.
                            CreateSalesAccountHistory(Doc)
                        End If
                    Else
                        ' Bisa jadi dihapus
                        Continue For
                    End If
                ElseIf trans.SourceNo = EnumSource.SalesReturn Then
                    Dim Doc As SalesReturn = (From p In Conn.SalesReturns Where p.SalesReturnNo = trans.RefNo).FirstOrDefault
                    If Doc IsNot Nothing Then
                        If OnlyJournal Then
                            CreateSalesReturnHistory(Doc, False, Nothing, 1)
                        Else
                            Dim Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, Doc.CustomerNo, "")
                            Dim DocDetails = (From p In Conn.SalesReturnDetails Where p.SalesReturnNo = trans.RefNo).ToList
                            For Each it In DocDetails
                                Dim Product = (From p In Conn.Products Where p.ProductNo = it.ProductNo).ToList.FirstOrDefault
                                If Product Is Nothing OrElse Product.ProductTypeNo <> EnumProductTypeNo.Inventory Then Continue For
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    ' A sales return puts stock back, so the quantity stays
                                    ' positive and the line total is the value coming in.
                                    Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty, it.Total, it.ProductNo, Doc.SalesReturnDate, Doc.SalesReturnNo, Doc.SalesReturnID, it.SalesReturnDetailNo, EnumSource.SalesReturn, Nothing, it.WarehouseNo, RefProcesses, Customer.CustomerName, Doc.Description, 1)
                                    it.COGSPrice = RoundDecimal(COGSAVG.COGS, 4)
                                    COGSNo += 1
                                End If
                                If (_COGSMethod = EnumCOGSMethod.FIFO) Or
                           (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                    Dim COGS = CreateCOGSFifo(COGSNo, it.TotalQty, it.Total, it.ProductNo, Doc.SalesReturnDate, Doc.SalesReturnNo, Doc.SalesReturnID, it.SalesReturnDetailNo, it.WarehouseNo, Nothing, EnumSource.SalesReturn, RefProcesses, Customer.CustomerName, Doc.Description, 1)
                                    ' BasePrice of the new layer is its total over its quantity.
                                    ' For example, 90 over 3 gives 30.
                                    it.COGSPrice = RoundDecimal(COGS.BasePrice, 4)
                                    COGSNo += 1
                                End If
                                AddUpdateTransactionObject(it)
                            Next
                            CreateSalesReturnHistory(Doc, False, Nothing, 1)
                        End If
                    Else
                        ' Bisa jadi dihapus
                        Continue For
                    End If
                ElseIf trans.SourceNo = EnumSource.AdjPlus Or trans.SourceNo = EnumSource.AdjMin Then
                    ' AdjPlus and AdjMin documents are both read from the same table.
                    Dim Doc As Adjustment = (From p In Conn.Adjustments Where p.AdjustmentNo = trans.RefNo).FirstOrDefault
                    If Doc IsNot Nothing Then
                        If OnlyJournal Then
                            CreateAdjustmentAccountHistory(Doc)
                        Else
                            Dim DocDetails = (From p In Conn.AdjustmentDetails Where p.AdjustmentNo = trans.RefNo).ToList
                            For Each it In DocDetails
                                Dim Product = (From p In Conn.Products Where p.ProductNo = it.ProductNo).ToList.FirstOrDefault
                                If Product Is Nothing OrElse Product.ProductTypeNo <> EnumProductTypeNo.Inventory Then Continue For
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    ' The sign of the quantity and the source type both follow
                                    ' Doc.IsPositive.
                                    Dim COGSAVG = CreateAVGCogs(COGSNo, If(Doc.IsPositive, it.TotalQty, it.TotalQty * -1), it.Total, it.ProductNo, Doc.AdjustmentDate, Doc.AdjustmentNo, Doc.AdjustmentID, it.AdjustmentDetailNo, If(Doc.IsPositive, EnumSource.AdjPlus, EnumSource.AdjMin), Nothing, it.WarehouseNo, RefProcesses, Nothing, Doc.Description, 1)
                                    ' Only a reduction is revalued at the average cost taken out.
                                    ' For example, a COGS of 12.5 and a quantity of 4 give Price
                                    ' 12.5 and Total 50. An increase keeps the price entered.
                                    If Not Doc.IsPositive Then
                                        it.Price = RoundDecimal(COGSAVG.COGS, 4)
                                        it.Total = RoundDecimal(RoundDecimal(it.Price, 4) * RoundDecimal(it.TotalQty, 4), 4)
                                    End If
                                    COGSNo += 1
                                End If
                                If (_COGSMethod = EnumCOGSMethod.FIFO) Or
                           (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                    Dim COGS = CreateCOGSFifo(COGSNo, If(Doc.IsPositive, it.TotalQty, it.TotalQty * -1), it.Total, it.ProductNo, Doc.AdjustmentDate, Doc.AdjustmentNo, Doc.AdjustmentID, it.AdjustmentDetailNo, it.WarehouseNo, Nothing, If(Doc.IsPositive, EnumSource.AdjPlus, EnumSource.AdjMin), RefProcesses, Nothing, Doc.Description, 1)
                                    ' A positive adjustment recomputes Total from Price times
                                    ' quantity. A negative one takes the sum of TotalOut on the
                                    ' COGS rows written for this detail, which is the cost its
                                    ' draw actually took from the layers.
                                    If Doc.IsPositive Then it.Total = RoundDecimal(RoundDecimal(it.Price, 4) * RoundDecimal(it.TotalQty, 4), 4) Else it.Total = RoundDecimal(New Decimal(SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalOut, DbColumns.RefDetailNo, it.AdjustmentDetailNo)), 4)
                                    COGSNo += 1
                                End If
                                AddUpdateTransactionObject(it)
                            Next
                            CreateAdjustmentAccountHistory(Doc)
                        End If
                    Else
                        ' Bisa jadi dihapus
                        Continue For
                    End If
                ElseIf trans.SourceNo = EnumSource.MaterialRelease Then
                    Dim Doc As MaterialRelease = (From p In Conn.MaterialReleases Where p.MaterialReleaseNo = trans.RefNo).FirstOrDefault
                    If Doc IsNot Nothing Then
                        If OnlyJournal Then
                            CreateMaterialReleaseAccountHistory(Doc, New List(Of MaterialResult))
                        Else
                            Dim DocDetails = (From p In Conn.MaterialReleaseDetails Where p.MaterialReleaseNo = trans.RefNo).ToList
                            For Each it In DocDetails
                                Dim Product = (From p In Conn.Products Where p.ProductNo = it.ProductNo).ToList.FirstOrDefault
                                If Product Is Nothing OrElse Product.ProductTypeNo <> EnumProductTypeNo.Inventory Then Continue For
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    ' A release carries no value of its own, so 0 is passed and
                                    ' the cost comes from the stock it draws.
                                    Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty * -1, 0, it.ProductNo, Doc.ReleaseDate, Doc.MaterialReleaseNo, Doc.MaterialReleaseID, it.MaterialReleaseDetailNo, EnumSource.MaterialRelease, Nothing, it.WarehouseNo, RefProcesses, Nothing, Doc.Description, 1)
                                    it.COGSPrice = RoundDecimal(COGSAVG.COGS, 4)
                                    ' For example, a cost price of 7.25 and a quantity of 8 give a
                                    ' Total of 58.
                                    it.Total = RoundDecimal(RoundDecimal(it.COGSPrice, 4) * RoundDecimal(it.TotalQty, 4), 4)
                                    COGSNo += 1
                                End If
                                If (_COGSMethod = EnumCOGSMethod.FIFO) Or
                           (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                    CreateCOGSFifo(COGSNo, it.TotalQty * -1, 0, it.ProductNo, Doc.ReleaseDate, Doc.MaterialReleaseNo, Doc.MaterialReleaseID, it.MaterialReleaseDetailNo, it.WarehouseNo, Nothing, EnumSource.MaterialRelease, RefProcesses, Nothing, Doc.Description, 1)
                                    COGSNo += 1
                                    ' This runs after CreateCOGSFifo so the sum includes the rows
                                    ' it has just written for this detail.
                                    it.Total = RoundDecimal(New Decimal(SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalOut, DbColumns.RefDetailNo, it.MaterialReleaseDetailNo)), 4)
                                End If
                                AddUpdateTransactionObject(it)
                            Next
                            CreateMaterialReleaseAccountHistory(Doc, New List(Of MaterialResult))
                        End If
                    Else
                        ' Bisa jadi dihapus
                        Continue For
                    End If
                ElseIf trans.SourceNo = EnumSource.MaterialResult Then
                    Dim Doc As MaterialResult = (From p In Conn.MaterialResults Where p.MaterialResultNo = trans.RefNo).FirstOrDefault
                    If Doc IsNot Nothing Then
                        If OnlyJournal Then
                            CreateMaterialResultAccountHistory(Doc, True)
                        Else
                            Dim DocDetails = (From p In Conn.MaterialResultDetails Where p.MaterialResultNo = trans.RefNo).ToList
                            For Each it In DocDetails
                                Dim Product = (From p In Conn.Products Where p.ProductNo = it.ProductNo).ToList.FirstOrDefault
                                If Product Is Nothing OrElse Product.ProductTypeNo <> EnumProductTypeNo.Inventory Then Continue For
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    ' A material result is a receipt valued at its own line total.
                                    Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty, it.Total, it.ProductNo, Doc.ResultDate, Doc.MaterialResultNo, Doc.MaterialResultID, it.MaterialResultDetailNo, EnumSource.MaterialResult, Nothing, it.WarehouseNo, RefProcesses, Nothing, Doc.Description, 1)
                                    it.COGSPrice = RoundDecimal(COGSAVG.COGS, 4)
                                    COGSNo += 1
                                End If
                                If (_COGSMethod = EnumCOGSMethod.FIFO) Or
                           (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                    Dim COGS = CreateCOGSFifo(COGSNo, it.TotalQty, it.Total, it.ProductNo, Doc.ResultDate, Doc.MaterialResultNo, Doc.MaterialResultID, it.MaterialResultDetailNo, it.WarehouseNo, Nothing, EnumSource.MaterialResult, RefProcesses, Nothing, Doc.Description, 1)
                                    ' Total is rebuilt from the rounded unit price. For example, a
                                    ' total of 100 over 3 gives a BasePrice of 33.3333 and a Total
                                    ' of 99.9999.
                                    it.Total = RoundDecimal(RoundDecimal(COGS.BasePrice, 4) * RoundDecimal(it.TotalQty, 4), 4)
                                    COGSNo += 1
                                End If
                                AddUpdateTransactionObject(it)
                            Next
                            CreateMaterialResultAccountHistory(Doc, True)
                        End If
                    Else
                        ' Bisa jadi dihapus
                        Continue For
                    End If
                ElseIf trans.SourceNo = EnumSource.Production Then
                    Dim Doc As Production = (From p In Conn.Productions Where p.ProductionNo = trans.RefNo).FirstOrDefault
                    If Doc IsNot Nothing Then
                        If OnlyJournal Then
                            CreateProductionAccountHistory(Doc)
                        Else
                            ' Materials are costed first, because the result rows below are valued
                            ' from the totals this loop stores on each material line.
                            Dim DocDetails = (From p In Conn.ProductionDetails Where p.ProductionNo = trans.RefNo).ToList
                            ' This is the running cost of all inventory materials consumed. It is
                            ' saved as Doc.TotalProduction before the results are valued.
                            Dim TotalMaterialCost = 0D
                            For Each it In DocDetails
                                Dim Product = (From p In Conn.Products Where p.ProductNo = it.ProductNo).ToList.FirstOrDefault
                                If Product Is Nothing OrElse Product.ProductTypeNo <> EnumProductTypeNo.Inventory Then Continue For
                                Dim Total As Decimal = 0
                                ' Materials are withdrawn with a value of 0, so their cost is
                                ' whatever the stock gives up.
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty * -1, 0, it.ProductNo, Doc.ProductionDate, Doc.ProductionNo, Doc.ProductionID, it.ProductionDetailNo, EnumSource.Production, Nothing, it.WarehouseNo, RefProcesses, Nothing, Doc.Description, 1)
                                    it.COGSPrice = RoundDecimal(COGSAVG.COGS, 4)
                                    TotalMaterialCost += RoundDecimal(RoundDecimal(it.COGSPrice, 4) * RoundDecimal(it.TotalQty, 4), 4)
                                    Total = RoundDecimal(RoundDecimal(it.COGSPrice, 4) * RoundDecimal(it.TotalQty, 4), 4)
                                End If
                                If (_COGSMethod = EnumCOGSMethod.FIFO) Or
                           (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                    CreateCOGSFifo(COGSNo, it.TotalQty * -1, 0, it.ProductNo, Doc.ProductionDate, Doc.ProductionNo, Doc.ProductionID, it.ProductionDetailNo, it.WarehouseNo, Nothing, EnumSource.Production, RefProcesses, Nothing, Doc.Description, 1)
                                    ' The cost of this line is read back from the FIFO rows its
                                    ' draw just wrote.
                                    Total = New Decimal(SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalOut, DbColumns.RefDetailNo, it.ProductionDetailNo))
                                    TotalMaterialCost += RoundDecimal(Total, 4)
                                    COGSNo += 1
                                End If
                                ' Total stays 0 when the method is neither average nor FIFO/LIFO.
                                it.Total = Total
                                AddUpdateTransactionObject(it)
                            Next
                            ' The material cost is stored on the production header, which is
                            ' written below.
                            Doc.TotalProduction = TotalMaterialCost

                            Dim ResultRows = (From p In Conn.ProductionResults Where p.ProductionNo = trans.RefNo).ToList
                            ' What the results share, as the production's save shares it: the materials' cost and
                            ' the expenses applied to the item, less what the other accounts take.
                            Dim ProductionCost As Decimal = TotalMaterialCost + SelectTable(Of ProductionExpense)(DbColumns.ProductionNo, Doc.ProductionNo, "").Where(Function(E) E.IsApplyToItem).Sum(Function(E) E.Amount) -
                                                            SelectTable(Of ProductionResultAccount)(DbColumns.ProductionNo, Doc.ProductionNo, "").Sum(Function(A) A.Amount)
                            ' This value is only a starting point; each result below sets
                            ' totalproduct for its own group.
                            Dim totalproduct = ProductionCost
                            ' Total result quantity is the default basis for sharing cost when a
                            ' result has no group.
                            Dim totalWeight = (From p In ResultRows Select p.TotalQty).Sum()

                            For Each it In ResultRows
                                ' Products here are read through SelectObject instead of the
                                ' context, and the check is on the type only.
                                Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, it.ProductNo, "")
                                If Product.ProductTypeNo <> EnumProductTypeNo.Inventory Then Continue For
                                Dim ProductCalc As Decimal = it.TotalQty
                                ' ProductCalc is the result's share of the basis. A product weight
                                ' scales it, but the ungrouped branch resets it to the plain
                                ' quantity.
                                If Product.Weight IsNot Nothing Then ProductCalc = it.TotalQty * Product.Weight
                                ' totalproduct is reset per result. If a FIFO group finds no
                                ' material lines, it stays 0 and the result is valued at 0.
                                totalproduct = 0
                                ' Materials are matched to a result by bill of material first,
                                ' then by work order detail, otherwise all of them.
                                ' totalproduct and totalWeight are limited to that group.
                                If (it.BillOfMaterialNo IsNot Nothing) AndAlso (it.BillOfMaterialNo.Trim <> "") Then
                                    If _COGSMethod = EnumCOGSMethod.AVG Then
                                        ' Under the average method the group's cost is the
                                        ' in-memory Total that the material loop above stored on
                                        ' each matching line.
                                        totalproduct = (From p In DocDetails Where p.BillOfMaterialNo = it.BillOfMaterialNo).Sum(Function(p) p.Total)
                                    ElseIf (_COGSMethod = EnumCOGSMethod.FIFO) Or
                        (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                        Dim listDetail = (From p In DocDetails Where p.BillOfMaterialNo = it.BillOfMaterialNo).ToList
                                        If listDetail.Count > 0 Then
                                            ' Quotes in each detail number are doubled, so the
                                            ' numbers form a literal list. For example, A and B
                                            ' become " IN ('A','B')".
                                            Dim listString = (From p In listDetail Select If(p.ProductionDetailNo, "").Replace("'", "''"))
                                            Dim strDetailNo = String.Join("','", listString.ToArray)
                                            strDetailNo = " IN ('" + strDetailNo + "')"
                                            ' The IN clause is appended to the column name, so the
                                            ' sum covers TotalOut of every COGS row written for
                                            ' the group's material lines.
                                            totalproduct = New Decimal(SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalOut, DbColumns.RefDetailNo & strDetailNo))
                                        End If
                                    End If
                                    ' Only results in the same bill of material share the group's
                                    ' cost.
                                    totalWeight = (From p In ResultRows Where p.BillOfMaterialNo = it.BillOfMaterialNo).Sum(Function(p) p.TotalQty)
                                ElseIf (it.WorkOrderDetailNo IsNot Nothing) AndAlso (it.WorkOrderDetailNo.Trim <> "") Then
                                    If _COGSMethod = EnumCOGSMethod.AVG Then
                                        ' Same grouping by work order detail when there is no bill
                                        ' of material.
                                        totalproduct = (From p In DocDetails Where p.WorkOrderDetailNo = it.WorkOrderDetailNo).Sum(Function(p) p.Total)
                                    ElseIf (_COGSMethod = EnumCOGSMethod.FIFO) Or (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                        Dim listDetail = (From p In DocDetails Where p.WorkOrderDetailNo = it.WorkOrderDetailNo).ToList
                                        If listDetail.Count > 0 Then
                                            Dim listString = (From p In listDetail Select If(p.ProductionDetailNo, "").Replace("'", "''"))
                                            Dim strDetailNo = String.Join("','", listString.ToArray)
                                            strDetailNo = " IN ('" + strDetailNo + "')"
                                            totalproduct = New Decimal(SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalOut, DbColumns.RefDetailNo & strDetailNo))
                                        End If
                                    End If
                                    ' Results with the same work order detail form the divisor.
                                    totalWeight = (From p In ResultRows Where p.WorkOrderDetailNo = it.WorkOrderDetailNo).Sum(Function(p) p.TotalQty)
                                Else
                                    ' With no bill of material or work order, every result shares
                                    ' the production's cost by its quantity, as the save shares it.
                                    totalproduct = ProductionCost
                                    ' The divisor is again all result quantity, paired with the
                                    ' reset ProductCalc.
                                    totalWeight = (From p In ResultRows Select p.TotalQty).Sum()
                                    ProductCalc = it.TotalQty
                                End If

                                Dim COGSPrice = 0D
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    ' The result's value is its share of the group's cost. For
                                    ' example, a ProductCalc of 2 over a totalWeight of 10 with a
                                    ' totalproduct of 500 gives 100, entered for its quantity.
                                    Dim COGSAVG = CreateAVGCogs(COGSNo, it.TotalQty, RoundDecimal(((RoundDecimal(ProductCalc, 4) / RoundDecimal(totalWeight, 4)) * RoundDecimal(totalproduct, 4)), 4), it.ProductNo, Doc.ProductionDate, Doc.ProductionNo, Doc.ProductionID, it.ProductionResultNo, EnumSource.Production, Nothing, it.WarehouseNo, RefProcesses, Nothing, Doc.Description, 1)
                                    it.COGSPrice = RoundDecimal(COGSAVG.COGS, 4)
                                    COGSPrice = RoundDecimal(RoundDecimal(it.COGSPrice, 4) * RoundDecimal(it.TotalQty, 4), 4)
                                    COGSNo += 1
                                End If
                                If (_COGSMethod = EnumCOGSMethod.FIFO) Or
                           (_COGSMethod = EnumCOGSMethod.LIFO) Then
                                    ' The same share without the intermediate rounding goes into a
                                    ' new FIFO layer for the result.
                                    Dim CogsFifo = CreateCOGSFifo(COGSNo, it.TotalQty, (ProductCalc / totalWeight) * totalproduct, it.ProductNo, Doc.ProductionDate, Doc.ProductionNo, Doc.ProductionID, it.ProductionResultNo, it.WarehouseNo, Nothing, EnumSource.Production, RefProcesses, Nothing, Doc.Description, 1)
                                    COGSPrice = RoundDecimal(New Decimal(SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalIn, DbColumns.RefDetailNo, it.ProductionResultNo)), 4)
                                    COGSNo += 1
                                End If
                                ' The sequence number also advances once per inventory result
                                ' outside the method branches.
                                COGSNo += 1
                                AddUpdateTransactionObject(it)
                            Next
                            ' The header is written with its new TotalProduction before the
                            ' journal is rebuilt.
                            AddUpdateTransactionObject(Doc)
                            CreateProductionAccountHistory(Doc)
                        End If
                    Else
                        ' Bisa jadi dihapus
                        Continue For
                    End If
                End If
            Next
            Conn.Dispose()
        End Using
        Return Results
    End Function

    ''' <summary>
    ''' Writes one FIFO/LIFO cost record, as CreateAVGCogs does for average cost. A positive Qty is a
    ''' new layer priced at Total times Kurs over Qty; a negative one draws its cost from the layers
    ''' through InsertFifoDetail. TotalQty and TotalValue run on from the record before it, and the
    ''' product's later records are run again through CalculateFifo.
    ''' </summary>
    Private Function CreateCOGSFifo(CogsNo As Long, Qty As Decimal, Total As Decimal, ProductNo As String, RefDate As DateTime, RefNo As String, RefID As String, RefDetailNo As String, WarehouseNo As String, OrderNo As Nullable(Of Integer), Source As EnumSource, ByRef mrList As List(Of RefProcess), RefName As String, Remarks As String, Optional Kurs As Decimal = 1) As COGSFIFO
        Dim COGS As New COGSFIFO
        COGS.FIFONo = CogsNo
        COGS.WarehouseNo = WarehouseNo
        COGS.ProductNo = ProductNo
        COGS.RefDate = RefDate.Date
        COGS.RefDetailNo = RefDetailNo
        COGS.RefID = RefID
        COGS.RefNo = RefNo
        COGS.SourceNo = Source
        COGS.Remarks = Remarks
        COGS.RefName = RefName

        ' Total is converted with Kurs and both values are rounded to 4 places before any price is
        ' derived.
        Total = RoundDecimal(Total * Kurs, 4)
        Qty = RoundDecimal(Qty, 4)
        ' A zero quantity falls to the Else branch with a QtyOut of 0, so no SellPrice is set and
        ' no draw is made below.
        If Qty > 0 Then
            COGS.QtyIn = Qty
            COGS.QtyLeft = Qty
            ' For example, a Qty of 10 and a Total of 50 with a Kurs of 2 give a converted total
            ' of 100, a BasePrice of 10 and a TotalIn of 100.
            COGS.BasePrice = RoundDecimal(Total / Qty, 4)
            COGS.TotalIn = RoundDecimal(COGS.QtyIn * COGS.BasePrice, 4)
        Else
            COGS.QtyOut = Math.Abs(Qty)
            ' For example, a Qty of -4 and a Total of 60 give a QtyOut of 4 and a SellPrice of 15.
            If COGS.QtyOut <> 0 Then COGS.SellPrice = RoundDecimal(Total / COGS.QtyOut, 4)
        End If

        ' A caller-supplied OrderNo is used as given; otherwise GenerateOrderNo picks one for the
        ' product and date, told whether this row is an inflow.
        If OrderNo IsNot Nothing Then
            COGS.OrderNo = OrderNo.Value
        Else
            COGS.OrderNo = GenerateOrderNo(DbTable.COGSFifo, ProductNo, RefDate.Date, Source, COGS.QtyIn > 0)
        End If
        ' Another row already holds this date, order and product, so UpdateCOGSOrder runs before
        ' the insert.
        Dim DoubleSource = SelectObject(Of COGSFIFO)("SELECT * FROM " & DbTable.COGSFifo & " WHERE " & DbColumns.RefDate & "={0} AND " & DbColumns.OrderNo & "={1} AND " & DbColumns.ProductNo & "={2}", New Object() {RefDate.Date, COGS.OrderNo, COGS.ProductNo})
        If DoubleSource IsNot Nothing Then
            UpdateCOGSOrder(COGS.OrderNo, COGS.ProductNo, COGS.RefDate, DbTable.COGSFifo)
        End If

        ' The row is written first, so the draw details that InsertFifoDetail writes refer to it.
        AddInsertTransactionObject(COGS)
        ' Only outflows draw from layers. InsertFifoDetail returns the cost they took.
        If COGS.QtyOut > 0 Then
            COGS.TotalOut = InsertFifoDetail(COGS)
            ' The unit cost of an outflow is the cost it drew. For example, 45 drawn for 3 units
            ' gives 15.
            COGS.BasePrice = RoundDecimal(COGS.TotalOut / COGS.QtyOut, 4)
        End If
        ' The previous record of this product before this date and order seeds the running
        ' balance.
        Dim BeforeCOGS = GetLastCOGSFifo(COGS.RefDate, ProductNo, COGS.OrderNo)
        If BeforeCOGS Is Nothing Then
            ' With no earlier record, the balance starts from this row alone. For example, 10 in
            ' at 100 gives a TotalQty of 10 and a TotalValue of 100.
            COGS.TotalQty = RoundDecimal(COGS.QtyIn - COGS.QtyOut, 4)
            COGS.TotalValue = RoundDecimal(COGS.TotalIn - COGS.TotalOut, 4)
        Else
            ' For example, a prior 20 units worth 200, plus 10 in at 100, gives 30 and 300.
            COGS.TotalQty = RoundDecimal(BeforeCOGS.TotalQty + COGS.QtyIn - COGS.QtyOut, 4)
            COGS.TotalValue = RoundDecimal(BeforeCOGS.TotalValue + COGS.TotalIn - COGS.TotalOut, 4)
        End If
        ' The row was inserted before its outflow cost and running totals were known, so it is
        ' written again with them.
        AddUpdateTransactionObject(COGS)

        ' Later records of the product draw and run on again from this one; CalculateFifo also
        ' updates the product's FIFO figures.
        CalculateFifo(COGS, Nothing, mrList, 1D)
        ' Callers read BasePrice from the returned record to set the price on their detail rows.
        Return COGS
    End Function

#End Region

End Class
End Namespace
