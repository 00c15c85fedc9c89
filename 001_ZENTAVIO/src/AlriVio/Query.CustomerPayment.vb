' Reverses a customer payment and deletes it inside a transaction. It reloads the payment,
' customer, sales invoices and installments by their numbers and rolls back what the payment
' settled on each one: paid totals, fines and the amount still due. It also returns used down
' payment to its source records and passes the reversed totals to the customer's balance and
' down-payment update. For a cheque-void payment these reversals are skipped and only the payment,
' its detail and down-payment rows, and its account history are deleted. With IsCommit the method
' checks delete authorization, writes a delete log and commits; without it, the queued changes
' stay uncommitted when it returns.
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.Tools

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework
#Region "Variables"

#End Region

#Region "Delete Function"
    ''' <summary>
    ''' Only CustomerPaymentNo of the passed payment is read before it is replaced by the stored
    ''' row. OldObject returns the XML snapshot taken before anything is changed, and that snapshot
    ''' is reused for the delete log.
    ''' </summary>
    Public Function DeleteCustomerPayment(NewPayment As CustomerPayment, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean

        If IsCommit Then
            Dim User As User = Nothing
            ' A failed authorization check returns False before any transaction is started.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Pelunasan, User) Then Return False
            ' Single quotes are doubled so the payment number stays a valid SQL literal. This
            ' delete is queued ahead of BeginTransaction.
            AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(NewPayment.CustomerPaymentNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.CustomerPayment)
        End If
        Try
            BeginTransaction()

            OldObject = GetOldObjectXML(NewPayment.CustomerPaymentNo, EnumSource.CustomerPayment)

            ' The stored row, read with _XLOCK, replaces the caller's object, so every reversal
            ' below uses database values rather than values edited in memory.
            NewPayment = SelectObject(Of CustomerPayment)(DbColumns.CustomerPaymentNo, NewPayment.CustomerPaymentNo, _XLOCK)
            Dim Customer As Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, NewPayment.CustomerNo, _XLOCK)

            ' Void cheques skip all balance, invoice and down-payment reversal. Only the deletions
            ' after this block apply to them.
            If Not NewPayment.IsChequeVoid Then
                Dim PaymentDetails As List(Of CustomerPaymentDetail) = SelectTable(Of CustomerPaymentDetail)(DbColumns.CustomerPaymentNo + "='" + Replace(NewPayment.CustomerPaymentNo, "'", "''") + "'", -1, "")
                Dim PaymentDPs As List(Of CustomerPaymentDP) = SelectTable(Of CustomerPaymentDP)(DbColumns.CustomerPaymentNo + "='" + Replace(NewPayment.CustomerPaymentNo, "'", "''") + "'", -1, "")

                Dim TotalTransactionCash As Decimal = 0
                Dim TotalTransactionFine As Decimal = 0
                Dim TotalFine As Decimal = 0
                Dim TotalFinePaid As Decimal = 0

                For i = 0 To PaymentDetails.Count - 1
                    Dim PaymentDetail As CustomerPaymentDetail = PaymentDetails(i)
                    ' Values are rounded before they are used, so the sums and differences below
                    ' keep the same precision as the stored totals.
                    PaymentDetail.Fine = RoundDecimal(PaymentDetail.Fine)
                    PaymentDetail.FinePaid = RoundDecimal(PaymentDetail.FinePaid)
                    PaymentDetail.AmountPaid = RoundDecimal(PaymentDetail.AmountPaid)
                    PaymentDetail.TermDiscountValue = RoundDecimal(PaymentDetail.TermDiscountValue)
                    PaymentDetail.TotalDP = RoundDecimal(PaymentDetail.TotalDP)
                    PaymentDetail.Amount = RoundDecimal(PaymentDetail.Amount)

                    ' A detail for a sales return only sets that return's IsProcess back to False
                    ' and drops its account history. No sales totals change.
                    If PaymentDetail.SalesReturnNo IsNot Nothing AndAlso PaymentDetail.SalesReturnNo.Trim <> "" Then
                        AddUpdateQuery(DbTable.SalesReturn, DbColumns.IsProcess, DbColumns.SalesReturnNo, PaymentDetail.SalesReturnNo, False)
                        DeleteAccountHistory(PaymentDetail.SalesReturnNo)
                    Else
                        Dim Sales As Sales = SelectObject(Of Sales)(DbColumns.SalesNo, PaymentDetail.SalesNo, _XLOCK)
                        Sales.TotalPaid = RoundDecimal(Sales.TotalPaid)
                        Sales.GrandTotal = RoundDecimal(Sales.GrandTotal)
                        Sales.TotalReturn = RoundDecimal(Sales.TotalReturn)
                        ' An installment detail restores the installment's own amounts. For
                        ' example, MustPay 0 and AmountPaid 500 become MustPay 500, and FineLeft 6
                        ' with Fine 10 and FinePaid 4 becomes 6 - 10 + 4 = 0.
                        If PaymentDetail.SalesInstallmentNo IsNot Nothing Then
                            Dim ReturnDT As DataTable
                            Dim SalesInstallment As SalesInstallment = SelectObject(Of SalesInstallment)(DbColumns.SalesInstallmentNo, PaymentDetail.SalesInstallmentNo, _XLOCK)
                            SalesInstallment.Fine = RoundDecimal(SalesInstallment.Fine)
                            SalesInstallment.FineLeft = RoundDecimal(SalesInstallment.FineLeft)
                            SalesInstallment.MustPay = RoundDecimal(SalesInstallment.MustPay)

                            SalesInstallment.Fine -= PaymentDetail.Fine
                            SalesInstallment.FineLeft = RoundDecimal(SalesInstallment.FineLeft - PaymentDetail.Fine + PaymentDetail.FinePaid)
                            SalesInstallment.MustPay = RoundDecimal(SalesInstallment.MustPay + PaymentDetail.AmountPaid)

                            TotalTransactionCash = RoundDecimal(TotalTransactionCash + PaymentDetail.AmountPaid)
                            Sales.TotalPaid -= PaymentDetail.AmountPaid
                            ' This looks up the newest other payment for the same installment,
                            ' excluding the one being deleted. Its date becomes LastPaymentDate,
                            ' or Nothing when no other payment remains.
                            ReturnDT = SelectInherit(EnumSelectInheritType.CustomerPaymentInherit, " WHERE " & DbColumns.SalesInstallmentNo & "='" & Replace(SalesInstallment.SalesInstallmentNo, "'", "''") & "' AND " & DbTable.CustomerPayment & "." & DbColumns.CustomerPaymentNo & "<>'" & Replace(NewPayment.CustomerPaymentNo, "'", "''") & "' Order By " & DbColumns.CustomerPaymentDate & " DESC", False)
                            If ReturnDT.Rows.Count > 0 Then
                                SalesInstallment.LastPaymentDate = ReturnDT.Rows(0)(DbColumns.CustomerPaymentDate)
                            Else
                                SalesInstallment.LastPaymentDate = Nothing
                            End If

                            AddUpdateTransactionObject(SalesInstallment)
                        Else
                            ' Without an installment the whole settled value is reversed. For
                            ' example, Amount 900, TermDiscountValue 50 and TotalDP 50 lower
                            ' TotalPaid by 1000 and add 1000 to the cash total.
                            TotalTransactionCash = RoundDecimal(TotalTransactionCash + PaymentDetail.Amount + PaymentDetail.TermDiscountValue + PaymentDetail.TotalDP)
                            Sales.TotalPaid = Sales.TotalPaid - PaymentDetail.Amount - PaymentDetail.TermDiscountValue - PaymentDetail.TotalDP
                        End If
                        ' For example, GrandTotal 1000, TotalPaid 0 and TotalReturn 0 give MustPay
                        ' 1000. The invoice status is then worked out again from the restored
                        ' totals.
                        Sales.MustPay = Sales.GrandTotal - Sales.TotalPaid - Sales.TotalReturn
                        Sales.InvoiceStatusNo = SetSalesInvoiceStatus(Sales)

                        AddUpdateTransactionObject(Sales)
                    End If
                Next
                If PaymentDPs IsNot Nothing Then
                    Dim TotalDP As Decimal = 0
                    TotalDP = PaymentDPs.Sum(Function(payment) payment.DPUsed)
                    If TotalDP > 0 Then
                        For index = 0 To PaymentDPs.Count - 1
                            Dim paymentDP As CustomerPaymentDP = PaymentDPs(index)
                            paymentDP.DPUsed = RoundDecimal(paymentDP.DPUsed)
                            Dim DownPayment As CustomerDownPayment = SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, paymentDP.CustomerDownPaymentNo, _XLOCK)
                            ' Each DPUsed amount is added back to DPLeft on its source down
                            ' payment through an increment update.
                            AddIncrementUpdate(DbTable.CustomerDownPayment, DbColumns.DPLeft, DbColumns.CustomerDownPaymentNo, paymentDP.CustomerDownPaymentNo, paymentDP.DPUsed)
                        Next
                    End If
                End If
                Dim TotalDPLeft As Decimal = 0

                Dim TotalBalanceLeft As Decimal = 0

                If PaymentDPs.Count > 0 Then
                    TotalDPLeft = PaymentDPs.Where(Function(dp) String.IsNullOrEmpty(dp.SalesNo)).Sum(Function(dp) dp.DPUsed)
                    ' The balance figure passed on is the sum of every DPUsed, whether or not the
                    ' row is linked to a sales number.
                    TotalBalanceLeft = PaymentDPs.Sum(Function(dp) dp.DPUsed)
                End If
                UpdateBalanceAndDP(DbTable.Customer, TotalBalanceLeft, TotalTransactionCash, DbColumns.CustomerNo, NewPayment.CustomerNo)

            Else
            End If

            ' These deletions run for both void and non-void payments. They remove the history,
            ' the detail rows, the down-payment rows and then the payment itself.
            DeleteAccountHistory(NewPayment.CustomerPaymentNo)
            AddDeleteQuery(DbTable.CustomerPaymentDetail, DbColumns.CustomerPaymentNo, NewPayment.CustomerPaymentNo)
            AddDeleteQuery(DbTable.CustomerPaymentDP, DbColumns.CustomerPaymentNo, NewPayment.CustomerPaymentNo)
            AddDeleteTransactionObject(NewPayment)

            If IsCommit Then
                ' The delete log stores the snapshot taken before the payment was reloaded and
                ' reversed.
                InsertLog(EnumActionType.Delete, NewPayment.CustomerPaymentNo, NewPayment.CustomerPaymentID, EnumSource.CustomerPayment,
                                             "Pelunasan", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            ' Any exception, including one from Commit, rolls back everything queued in this
            ' transaction and raises a critical error event.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorFailedDeleteData, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region
End Class
End Namespace
