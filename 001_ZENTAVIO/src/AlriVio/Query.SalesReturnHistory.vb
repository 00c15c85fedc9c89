' Turns a sales return, or an outgoing item transfer, into journal entries for the account
' history. The amounts come from the document's detail rows. Each method starts an empty list,
' hands it to every CreateAccountHistory call and returns it. The sales return path also reads
' that list back to size its closing receivable entry. CreateSalesReturnHistory and
' CreateItemTransferOutAccountHistory first delete the entries stored under the document number,
' so a rerun rebuilds them instead of adding to them. The customer-payment variant deletes nothing
' and posts under the payment's number, ID, date and description. Most amounts are rounded to 4
' places at each factor and again on the product.
Imports System.Data.SqlClient
Imports System.Transactions
Imports ZentavioCrypt
Imports IxroRel

Namespace AlriVio
	Partial Public Class Query
		Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Start Your Query Below Here"
        'Start Your Query Below Here


#Region "Accounting"
#Region "Create Account History"

#Region "Create Sales Return History"
        ''' <summary>
        ''' Builds the journal for one sales return. When idx is given it becomes the Sequence
        ''' handed to every entry; otherwise Sequence is 1. Kurs is the rate used for a line whose
        ''' sale number finds no Sales row. When the return is pending and IsForceCreate is False,
        ''' the old entries are still deleted but nothing is posted, so an empty list comes back.
        ''' </summary>
        Private Function CreateSalesReturnHistory(ByVal [SalesReturn] As SalesReturn, ByVal IsForceCreate As Boolean, ByVal idx As Integer?, Optional ByVal Kurs As Decimal = 1) As List(Of AccountHistory)
            ' Runs before any test, so the entries stored under this return number are removed
            ' even when the pending check below posts nothing.
            DeleteAccountHistory([SalesReturn].SalesReturnNo)

            ' Single quotes in the return number are doubled so the number stays inside one SQL
            ' string literal in the filter.
            Dim lstSalesReturnDetail = Me.SelectTable(Of SalesReturnDetail)(DbColumns.SalesReturnNo & "='" & If([SalesReturn].SalesReturnNo, "").Replace("'", "''") & "'", -1, "")
            Dim lstAccountHistory As New List(Of AccountHistory)

            ' Running total of the exchange difference between the return's rate and each line's
            ' sale rate. It is posted once to RealizeAccountNo after the loop.
            Dim RealizeValue As Decimal = 0

            Dim Sequence As Integer = 1
            If idx IsNot Nothing Then Sequence = idx
            Dim TotalPiutang As Decimal = 0

            For Each item In lstSalesReturnDetail
                ' The pending test appears here and again after the loop. With a pending return
                ' and no force, the details are loaded but every line is skipped.
                If Not [SalesReturn].IsPending OrElse IsForceCreate Then
                    Dim SalesKurs As Decimal = 1
                    ' SalesKurs stays 1 for a line with no sale number. Otherwise it is the linked
                    ' sale's rate rounded to 4 places, or Kurs if no Sales row matches.
                    If item.SalesNo Is Nothing OrElse item.SalesNo = "" Then
                    Else
                        ' A separate database lookup for each line, so lines that share a sale
                        ' number fetch that sale again.
                        Dim Sales = Me.SelectObject(Of Sales)(DbColumns.SalesNo, item.SalesNo, "")
                        If Not Sales Is Nothing Then
                            SalesKurs = RoundDecimal(Sales.CurrencyConvertion, 4)
                        Else
                            SalesKurs = Kurs
                        End If
                    End If
                    ' Every factor is rounded to 4 places before multiplying, and the product is
                    ' rounded again. For example, cost 1.23456 × qty 2 gives 1.2346 × 2 = 2.4692.
                    ' The cost is the book's already (the sale line's), as the stock takes it back.
                    Dim COGSPrice = RoundDecimal(RoundDecimal(item.COGSPrice, 4) * RoundDecimal(item.TotalQty, 4), 4)
                    ' Revenue at the return's rate, less cost. Here the cost is not multiplied by
                    ' any rate, unlike in the customer-payment variant.
                    Dim TotalPrice = RoundDecimal(RoundDecimal(item.TotalQty, 4) * RoundDecimal(item.Price, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4) - COGSPrice

                    ' The cost cancels out, leaving TotalQty × Price × (return rate − sale rate).
                    ' Example: TotalQty 2, Price 100, return rate 15000 and sale rate 14000 give
                    ' 3,000,000 − 2,800,000, so 200,000 is added, and this is later posted as a
                    ' debit.
                    RealizeValue = RoundDecimal(RealizeValue, 4) + (RoundDecimal(TotalPrice, 4) - (RoundDecimal(RoundDecimal(item.TotalQty, 4) * RoundDecimal(item.Price, 4) * RoundDecimal(SalesKurs, 4), 4) - COGSPrice))
                    ' These first two entries move the cost back from COGS into inventory with an
                    ' equal debit and credit, so they net to zero in the closing receivable total.
                    CreateAccountHistory(item.InventoryAccountNo, [SalesReturn].SalesReturnNo, [SalesReturn].SalesReturnID, [SalesReturn].SalesReturnDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.SalesReturn, Nothing, Nothing, [SalesReturn].Description, COGSPrice, 0D, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                    CreateAccountHistory(item.COGSAccountNo, [SalesReturn].SalesReturnNo, [SalesReturn].SalesReturnID, [SalesReturn].SalesReturnDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.SalesReturn, Nothing, Nothing, [SalesReturn].Description, 0D, COGSPrice, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                    ' The return and discount entries use Qty, while the cost and the exchange
                    ' difference use TotalQty.
                    CreateAccountHistory(item.SalesReturnAccountNo, [SalesReturn].SalesReturnNo, [SalesReturn].SalesReturnID, [SalesReturn].SalesReturnDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.SalesReturn, Nothing, Nothing, [SalesReturn].Description, RoundDecimal(RoundDecimal(item.Price, 4) * RoundDecimal(item.Qty, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4), 0D, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                    CreateAccountHistory(item.SalesItemDiscountAccountNo, [SalesReturn].SalesReturnNo, [SalesReturn].SalesReturnID, [SalesReturn].SalesReturnDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.SalesReturn, Nothing, Nothing, [SalesReturn].Description, 0D, RoundDecimal(RoundDecimal(item.DiscountValue, 4) * RoundDecimal(item.Qty, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4), [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                    ' Only a line whose sale number is not blank after trimming credits the line's
                    ' own ARAccountNo. That credit equals the line's return entry, so such a
                    ' line's price adds nothing to the closing receivable.
                    If item.SalesNo IsNot Nothing AndAlso item.SalesNo.Trim() <> "" Then
                        CreateAccountHistory(item.ARAccountNo, [SalesReturn].SalesReturnNo, [SalesReturn].SalesReturnID, [SalesReturn].SalesReturnDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.SalesReturn, Nothing, Nothing, [SalesReturn].Description, 0D, RoundDecimal(RoundDecimal(item.Price, 4) * RoundDecimal(item.Qty, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4), [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                    End If
                End If
            Next

            If Not [SalesReturn].IsPending OrElse IsForceCreate Then
                Dim Tax As Decimal = 0

                If [SalesReturn].TaxValue IsNot Nothing Then
                    ' Unlike the other amounts, this tax product is posted without rounding to 4
                    ' places.
                    Tax = CDec([SalesReturn].TaxValue.Value * [SalesReturn].CurrencyConvertion)
                    CreateAccountHistory([SalesReturn].SalesTaxAccountNo, [SalesReturn].SalesReturnNo, [SalesReturn].SalesReturnID, [SalesReturn].SalesReturnDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.SalesReturn, Nothing, Nothing, [SalesReturn].Description, Tax, 0D, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                End If

                ' The term discount needs both an account and a value. Its entry is posted with no
                ' description.
                If [SalesReturn].SalesTermDiscountNo IsNot Nothing Then
                    If [SalesReturn].DiscountValue IsNot Nothing Then
                        CreateAccountHistory([SalesReturn].SalesTermDiscountNo, [SalesReturn].SalesReturnNo, [SalesReturn].SalesReturnID, [SalesReturn].SalesReturnDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.SalesReturn, Nothing, Nothing, Nothing, 0D, RoundDecimal(RoundDecimal([SalesReturn].DiscountValue.Value, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4), [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                    End If
                End If

                ' A zero difference posts nothing. A negative one becomes a credit of its absolute
                ' value; for example, −50,000 credits 50,000.
                If Not RealizeValue = 0D Then
                    If RealizeValue > 0D Then
                        CreateAccountHistory([SalesReturn].RealizeAccountNo, [SalesReturn].SalesReturnNo, [SalesReturn].SalesReturnID, [SalesReturn].SalesReturnDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.SalesReturn, Nothing, Nothing, [SalesReturn].Description, RealizeValue, 0D, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                    Else
                        CreateAccountHistory([SalesReturn].RealizeAccountNo, [SalesReturn].SalesReturnNo, [SalesReturn].SalesReturnID, [SalesReturn].SalesReturnDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.SalesReturn, Nothing, Nothing, [SalesReturn].Description, 0D, System.Math.Abs(RealizeValue), [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                    End If
                End If

                ' The return's own receivable, with the customer number, is credited with what the
                ' lines above leave: the lines without a sale at their price, less the discounts,
                ' plus the tax (a negative rest is posted as a debit), so the journal balances.
                TotalPiutang = RoundDecimal(lstAccountHistory.Sum(Function(H) H.Debit - H.Credit), 4)
                ' This is the only entry that carries the customer number. It must come last so
                ' the sum above sees every other entry.
                CreateAccountHistory([SalesReturn].ARAccountNo, [SalesReturn].SalesReturnNo, [SalesReturn].SalesReturnID, [SalesReturn].SalesReturnDate, Sequence, [SalesReturn].CustomerNo, Nothing, Nothing, Nothing, EnumSource.SalesReturn, Nothing, Nothing, [SalesReturn].Description, 0D, TotalPiutang, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
            End If

            Return lstAccountHistory
        End Function
#End Region

#Region "Createt Sales Return from customer payment"
#Region "Create Sales Return History from customer payment"
        ''' <summary>
        ''' Builds the same return journal as CreateSalesReturnHistory, but under the customer
        ''' payment CP with source CustomerPayment. It has no pending or force test and deletes no
        ''' earlier entries. It posts neither the per-line nor the closing receivable entries.
        ''' </summary>
        Private Function CreateSalesReturnHistoryFromCustomerPayment(ByVal [SalesReturn] As SalesReturn, ByVal CP As CustomerPayment, ByVal idx As Integer?, Optional ByVal Kurs As Decimal = 1) As List(Of AccountHistory)
            Dim lstSalesReturnDetail = Me.SelectTable(Of SalesReturnDetail)(DbColumns.SalesReturnNo & "='" & If([SalesReturn].SalesReturnNo, "").Replace("'", "''") & "'", -1, "")
            Dim lstAccountHistory As New List(Of AccountHistory)

            Dim RealizeValue As Decimal = 0

            Dim Sequence As Integer = 1
            If idx IsNot Nothing Then Sequence = idx

            For Each item In lstSalesReturnDetail
                ' SalesKurs follows the same rule as in CreateSalesReturnHistory: 1 without a sale
                ' number, the sale's rounded rate when the sale is found, otherwise Kurs.
                Dim SalesKurs As Decimal = 1

                If item.SalesNo IsNot Nothing AndAlso item.SalesNo <> "" Then
                    Dim Sales = Me.SelectObject(Of Sales)(DbColumns.SalesNo, item.SalesNo, "")
                    If Not Sales Is Nothing Then
                        SalesKurs = RoundDecimal(Sales.CurrencyConvertion, 4)
                    Else
                        SalesKurs = Kurs
                    End If
                End If

                ' Here the cost is also multiplied by the return's rate. It still cancels out in
                ' RealizeValue below, so the exchange difference is unchanged.
                Dim COGSPrice = RoundDecimal(RoundDecimal(item.COGSPrice, 4) * RoundDecimal(item.TotalQty, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4)


                Dim TotalPrice = RoundDecimal(RoundDecimal(item.TotalQty, 4) * RoundDecimal(item.Price, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4) - COGSPrice


                ' Same difference as in CreateSalesReturnHistory: TotalQty × Price × (return rate
                ' − SalesKurs), summed across the lines.
                RealizeValue = RoundDecimal(RealizeValue, 4) + (RoundDecimal(TotalPrice, 4) - (RoundDecimal(RoundDecimal(item.TotalQty, 4) * RoundDecimal(item.Price, 4) * RoundDecimal(SalesKurs, 4), 4) - RoundDecimal(COGSPrice, 4)))
                ' The per-line entries match CreateSalesReturnHistory, except that they are tagged
                ' with the payment's number, ID, date and description rather than the return's.
                CreateAccountHistory(item.InventoryAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.CustomerPayment, Nothing, Nothing, CP.Description, COGSPrice, 0D, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                CreateAccountHistory(item.COGSAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.CustomerPayment, Nothing, Nothing, CP.Description, 0D, COGSPrice, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                CreateAccountHistory(item.SalesReturnAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.CustomerPayment, Nothing, Nothing, CP.Description, RoundDecimal(RoundDecimal(item.Price, 4) * RoundDecimal(item.Qty, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4), 0D, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                CreateAccountHistory(item.SalesItemDiscountAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.CustomerPayment, Nothing, Nothing, CP.Description, 0D, RoundDecimal(RoundDecimal(item.DiscountValue, 4) * RoundDecimal(item.Qty, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4), [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
            Next

            Dim Tax As Decimal = 0

            If [SalesReturn].TaxValue IsNot Nothing Then
                ' Unlike the return method, the tax here is rounded at each factor and again on
                ' the product.
                Tax = RoundDecimal(RoundDecimal([SalesReturn].TaxValue.Value, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4)
                CreateAccountHistory([SalesReturn].SalesTaxAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.CustomerPayment, Nothing, Nothing, CP.Description, Tax, 0D, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
            End If

            ' As before, a term discount entry needs both the account and the value, and it
            ' carries no description.
            If [SalesReturn].SalesTermDiscountNo IsNot Nothing Then
                If [SalesReturn].DiscountValue IsNot Nothing Then
                    CreateAccountHistory([SalesReturn].SalesTermDiscountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.CustomerPayment, Nothing, Nothing, Nothing, 0D, RoundDecimal(RoundDecimal([SalesReturn].DiscountValue.Value, 4) * RoundDecimal([SalesReturn].CurrencyConvertion, 4), 4), [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                End If
            End If

            ' A positive difference is debited and a negative one is credited as its absolute
            ' value to the return's RealizeAccountNo.
            If Not RealizeValue = 0D Then
                If RealizeValue > 0D Then
                    CreateAccountHistory([SalesReturn].RealizeAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.CustomerPayment, Nothing, Nothing, CP.Description, RealizeValue, 0D, [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                Else
                    CreateAccountHistory([SalesReturn].RealizeAccountNo, CP.CustomerPaymentNo, CP.CustomerPaymentID, CP.CustomerPaymentDate, Sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.CustomerPayment, Nothing, Nothing, CP.Description, 0D, System.Math.Abs(RealizeValue), [SalesReturn].CurrencyConvertion, lstAccountHistory, Nothing, Nothing)
                End If
            End If


            Return lstAccountHistory
        End Function
#End Region
#End Region

#Region "Create Item Transfer Out History"
        ''' <summary>
        ''' Moves the cost of each transferred item from inventory into goods in transit at a fixed
        ''' rate of 1. The sequence is always 1 here.
        ''' </summary>
        Private Function CreateItemTransferOutAccountHistory(ByVal ItemTransferOut As ItemTransferOut, ByVal IsForceCreate As Boolean, ByVal idx As Integer?) As List(Of AccountHistory)
            ' Clears the entries stored under the transfer number first, so reposting replaces
            ' them instead of doubling them.
            DeleteAccountHistory(ItemTransferOut.ItemTransferOutNo)

            Dim lstAccountHistory As New List(Of AccountHistory)
            Dim lstDetail = SelectItemTransferOutDetailByItemTransferOutNo(ItemTransferOut.ItemTransferOutNo, True)
            Dim sequence As Integer = 1

            For Each item In lstDetail
                ' Example: COGSPrice 10.12346 and TotalQty 3 give 10.1235 × 3 = 30.3705, which is
                ' debited to goods in transit and credited to inventory.
                Dim COGSPrice = RoundDecimal(RoundDecimal(item.COGSPrice, 4) * RoundDecimal(item.TotalQty, 4), 4)
                CreateAccountHistory(item.GoodsInTransitAccountNo, ItemTransferOut.ItemTransferOutNo, ItemTransferOut.ItemTransferOutID, ItemTransferOut.ItemTransferDate, sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.ItemTransferOut, Nothing, Nothing, ItemTransferOut.Description, COGSPrice, 0D, 1D, lstAccountHistory, Nothing, Nothing)
                CreateAccountHistory(item.InventoryAccountNo, ItemTransferOut.ItemTransferOutNo, ItemTransferOut.ItemTransferOutID, ItemTransferOut.ItemTransferDate, sequence, Nothing, Nothing, Nothing, Nothing, EnumSource.ItemTransferOut, Nothing, Nothing, ItemTransferOut.Description, 0D, COGSPrice, 1D, lstAccountHistory, Nothing, Nothing)
            Next
            ' Called after every detail line has been posted. It is given only the transfer
            ' number.
            UpdateItemTransferOutStatus(ItemTransferOut.ItemTransferOutNo)

            Return lstAccountHistory

        End Function

#End Region

#End Region
#End Region

#End Region

    End Class
End Namespace
