' Records, voids and deletes down payments for suppliers and customers, keeping journal postings,
' the DPUsed columns, linked purchase or sales documents and the party's balance in step. Each
' save first takes the supplier or customer row with _XLOCK. It then either posts the DP against
' the DP and bank accounts, or, for a voided cheque, reverses every use of the DP. Changes are
' queued with the AddUpdate/AddInsert/AddDelete helpers and written by Commit. The IsCommit flag
' decides who owns the transaction and which log action is written. A delete with IsCommit False
' leaves its transaction open, and a save with IsCommit False commits without beginning one, so
' the two can run in that order inside one transaction.
Option Explicit On
Imports ZENTAVIO.AlriVio.Values
Imports IxroRel.AdoNetOOP
Imports IxroRel.Calculation
Imports System.Data.SqlClient
Imports System.Xml.Linq
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework

#Region "Query Beli Ada Riwayat"
#Region "DOWN PAYMENT"
    ''' <summary>
    ''' Builds the full write set for one supplier DP and commits it. Returns True only after
    ''' Commit. It returns False when a journal posting fails or when any exception is raised,
    ''' because the Catch block has no Return and the function result defaults to False.
    ''' </summary>
    Public Function SaveSupplierDP(NewSupplierDP As SupplierDownPayment, ByRef Oldobject As XElement, IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If
        Try

            ' With IsCommit the method opens its own transaction and logs an Insert. Without it,
            ' it logs an Update and opens nothing, so it relies on a transaction that is already
            ' open, such as one left by DeleteSupplierDP with IsCommit False.
            If IsCommit Then
                BeginTransaction()
                InsertLog(EnumActionType.Insert, NewSupplierDP.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentID, EnumSource.PurchaseDP, "DP Beli", , Oldobject)
            Else
                InsertLog(EnumActionType.Update, NewSupplierDP.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentID, EnumSource.PurchaseDP, "DP Beli", , Oldobject)
            End If
            ' The supplier row is read with _XLOCK before any balance work, and the object itself
            ' is not used afterwards.
            Dim s As Supplier = SelectObject(Of Supplier)(DbColumns.SupplierNo, NewSupplierDP.SupplierNo, _XLOCK)
            'Update DP Balance Defined
            Dim IsDPBalanceCreated As Boolean

            Dim SPDP As List(Of SupplierPaymentDP)
            Dim DPInput, CashBalance As Decimal
            Dim DPBalanceCheck, PurchaseDPBalanceCheck As Double
            Dim PurchaseDPBalance As Decimal
            Dim JournalIndex As Integer
            ' TotalDP is rounded first so that DPInput, DPLeft and the supplier balance are all
            ' derived from the same rounded figure.
            NewSupplierDP.TotalDP = RoundDecimal(NewSupplierDP.TotalDP)
            If Not NewSupplierDP.IsChequeVoid Then
                'Query1
                JournalIndex = 1
                ' The journal amount is in converted currency. For example, TotalDP 100 with
                ' CurrencyConvertion 15000 gives DPInput 1,500,000 before rounding.
                DPInput = RoundDecimal(NewSupplierDP.TotalDP * NewSupplierDP.CurrencyConvertion)
                ' The DP account and the bank account are posted with the same document number,
                ' date and JournalIndex 1. DPInput goes in opposite amount slots on the two calls,
                ' so the pair balances.
                IsDPBalanceCreated = CreateAccountHistory(NewSupplierDP.DPAccountNo, NewSupplierDP.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentID, NewSupplierDP.DownPaymentDate, JournalIndex,
                                                     NewSupplierDP.SupplierNo, , , , EnumSource.PurchaseDP,
                                                     , , NewSupplierDP.Description, DPInput, 0,
                                                     NewSupplierDP.CurrencyConvertion, , , )
                ' A failed posting rolls back at once, so neither journal line nor anything queued
                ' earlier survives.
                If IsDPBalanceCreated = False Then
                    RollBack()
                    Return False
                End If

                'Query2
                IsDPBalanceCreated = CreateAccountHistory(NewSupplierDP.BankAccountNo, NewSupplierDP.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentID, NewSupplierDP.DownPaymentDate, JournalIndex,
                                                     , NewSupplierDP.ChequeNo, NewSupplierDP.ChequeDate, NewSupplierDP.ReconciledDate, EnumSource.PurchaseDP,
                                                     , , NewSupplierDP.Description, 0, DPInput,
                                                     NewSupplierDP.CurrencyConvertion, , , )
                If IsDPBalanceCreated = False Then
                    RollBack()
                    Return False
                End If

                Dim PaymentDetail As SupplierPaymentDetail
                Dim PA As List(Of PurchaseDownPayment), PaTemp As PurchaseDownPayment

                ' Both sums read rows that already point at this DP number. They measure how much
                ' of the DP is already used by purchases and by supplier payments.
                PurchaseDPBalanceCheck = SelectRecord("Sum", DbTable.PurchaseDownPayment, DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentNo)
                DPBalanceCheck = SelectRecord("Sum", DbTable.SupplierPaymentDP, DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentNo)

                ' For example, TotalDP 1000 with 300 used by payments and 200 by purchases leaves
                ' DPLeft 500.
                NewSupplierDP.DPLeft = NewSupplierDP.TotalDP - DPBalanceCheck - PurchaseDPBalanceCheck
                ' These queued updates copy DPInput into DPUsed for every row that references this
                ' DP, marking the full input as used again.
                AddUpdateQuery(DbTable.PurchaseDownPayment, DbColumns.DPUsed, SourceColumn:=DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentNo)
                AddUpdateQuery(DbTable.SupplierPaymentDP, DbColumns.DPUsed, SourceColumn:=DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentNo)
                Dim SDP As List(Of SupplierPaymentDP) = SelectTable(Of SupplierPaymentDP)(DbColumns.SupplierDownPaymentNo & "='" & Replace(NewSupplierDP.SupplierDownPaymentNo, "'", "''") & "'")
                ' The DP row is queued only after DPLeft is set, so the stored row carries the
                ' recalculated remainder.
                AddInsertTransactionObject(NewSupplierDP)
                CashBalance = 0
                PurchaseDPBalance = 0
                ' The loop only runs when payments reference this DP. SDP is read above even when
                ' it is empty.
                If DPBalanceCheck <> 0 Then
                    For i As Integer = 0 To SDP.Count - 1

                        SDP(i).DPInput = RoundDecimal(SDP(i).DPInput)
                        ' A payment linked to a purchase adds its DP share back into that
                        ' purchase's payment detail. A payment without a purchase only counts
                        ' toward the balance.
                        If SDP(i).PurchaseNo IsNot Nothing AndAlso SDP(i).PurchaseNo <> "" Then
                            PaymentDetail = SelectTable(Of SupplierPaymentDetail)(DbColumns.SupplierPaymentNo, DbColumns.PurchaseNo, SDP(i).SupplierPaymentNo, SDP(i).PurchaseNo)
                            If Not PaymentDetail Is Nothing Then
                                PaymentDetail.TotalDP = RoundDecimal(PaymentDetail.TotalDP)
                                PaymentDetail.TotalDP = RoundDecimal(PaymentDetail.TotalDP + SDP(i).DPInput)
                                ' A linked payment whose detail row is not found is not added to
                                ' PurchaseDPBalance, though its purchase is still recalculated.
                                PurchaseDPBalance = PurchaseDPBalance + SDP(i).DPInput
                                PurchaseDPBalance = RoundDecimal(PurchaseDPBalance)
                                AddUpdateTransactionObject(PaymentDetail)
                            End If
                            RecalculatePurchase(SDP(i).PurchaseNo)
                        Else
                            PurchaseDPBalance = PurchaseDPBalance + SDP(i).DPInput
                        End If
                    Next
                End If

                If PurchaseDPBalanceCheck <> 0 Then
                    PA = SelectTable(Of PurchaseDownPayment)(DbColumns.SupplierDownPaymentNo & "='" & Replace(NewSupplierDP.SupplierDownPaymentNo, "'", "''") & "'")
                    For i As Integer = 0 To PA.Count - 1
                        PaTemp = PA(i)
                        PaTemp.DPInput = RoundDecimal(PaTemp.DPInput)
                        ' A positive amount is passed here, while the void branch and
                        ' DeleteSupplierDP pass the negated amount for the same rows.
                        RecalculatePurchase(PaTemp.PurchaseNo, PaTemp.DPInput)
                        PurchaseDPBalance = PurchaseDPBalance + PaTemp.DPInput
                        PurchaseDPBalance = RoundDecimal(PurchaseDPBalance)
                    Next
                End If
                ' The supplier gets TotalDP added and the consumed portion subtracted. With
                ' TotalDP 1000 and uses of 300 and 200, the call gets 1000 and -500.
                Call UpdateBalanceAndDP(DbTable.Supplier, NewSupplierDP.TotalDP, -(PurchaseDPBalance), DbColumns.SupplierNo, NewSupplierDP.SupplierNo)
            Else
                ' A voided cheque posts no journal lines and makes no supplier balance update. It
                ' only releases every use of the DP and stores it with DPLeft starting at 0.
                NewSupplierDP.DPLeft = 0
                Dim PDP As List(Of PurchaseDownPayment), PDPTemp As PurchaseDownPayment
                Dim PaymentDetail As SupplierPaymentDetail
                ' This overload puts the value 0 last, so DPUsed is cleared for every row that
                ' references this DP instead of copied from DPInput.
                AddUpdateQuery(DbTable.PurchaseDownPayment, DbColumns.DPUsed, DbColumns.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentNo, 0)
                AddUpdateQuery(DbTable.SupplierPaymentDP, DbColumns.DPUsed, DbColumns.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentNo, 0)
                PurchaseDPBalanceCheck = SelectRecord("Sum", DbTable.PurchaseDownPayment, DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentNo)
                DPBalanceCheck = SelectRecord("Sum", DbTable.SupplierPaymentDP, DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentNo)
                SPDP = SelectTable(Of SupplierPaymentDP)(DbColumns.SupplierDownPaymentNo & "='" & Replace(NewSupplierDP.SupplierDownPaymentNo, "'", "''") & "'")
                CashBalance = 0
                PurchaseDPBalance = 0
                PDP = SelectTable(Of PurchaseDownPayment)(DbColumns.SupplierDownPaymentNo & "='" & Replace(NewSupplierDP.SupplierDownPaymentNo, "'", "''") & "'")
                ' Each purchase that drew on this DP is recalculated with the negated amount,
                ' taking the DP back out of it.
                For i As Integer = 0 To PDP.Count - 1
                    PDPTemp = PDP(i)
                    PDPTemp.DPInput = RoundDecimal(PDPTemp.DPInput)
                    RecalculatePurchase(PDPTemp.PurchaseNo, -PDPTemp.DPInput)

                Next

                ' Payment details are re-queued unchanged here, and their purchases are
                ' recalculated.
                For i As Integer = 0 To SPDP.Count - 1

                    SPDP(i).DPInput = RoundDecimal(SPDP(i).DPInput)
                    If SPDP(i).PurchaseNo IsNot Nothing AndAlso SPDP(i).PurchaseNo <> "" Then
                        PaymentDetail = SelectTable(Of SupplierPaymentDetail)(DbColumns.SupplierPaymentNo, DbColumns.PurchaseNo, SPDP(i).SupplierPaymentNo, SPDP(i).PurchaseNo)

                        If Not PaymentDetail Is Nothing Then
                            PurchaseDPBalance = RoundDecimal(PurchaseDPBalance + SPDP(i).DPInput)
                            AddUpdateTransactionObject(PaymentDetail)
                        End If
                        RecalculatePurchase(SPDP(i).PurchaseNo)
                    End If

                    NewSupplierDP.DPLeft = RoundDecimal(NewSupplierDP.DPLeft)
                    ' Because DPLeft starts at 0, each payment drives it below zero. For example,
                    ' payments of 300 and 200 leave DPLeft at -500.
                    NewSupplierDP.DPLeft = NewSupplierDP.DPLeft - SPDP(i).DPInput
                    CashBalance = CashBalance - SPDP(i).DPInput

                Next

                ' ChequeAmount is optional and is rounded only when it has a value.
                If NewSupplierDP.ChequeAmount IsNot Nothing Then
                    NewSupplierDP.ChequeAmount = RoundDecimal(NewSupplierDP.ChequeAmount)
                End If
                AddInsertTransactionObject(NewSupplierDP)

            End If

            ' Commit runs on both IsCommit values.
            Commit()
            Return True
        Catch ex As Exception
            ' The error is reported with code 49 after the rollback, and the method returns False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(49, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Removes one supplier DP and reverses its journal lines, its uses and its effect on the
    ''' supplier balance. OldObject returns an XML snapshot taken before the row is reloaded.
    ''' </summary>
    Public Function DeleteSupplierDP(ByVal EditedDP As SupplierDownPayment, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        ' The reconciliation, usage and authorization checks run only when IsCommit is True. A
        ' call with IsCommit False skips them all.
        If IsCommit Then
            If EditedDP.ReconciledDate IsNot Nothing Then
                OnErrorOccured(Me, New ErrorInfo(1, "DP " & EditedDP.SupplierDownPaymentID & " tidak bisa dihapus karena sudah di rekonsiliasi", ErrorInfo.ErrorType.Critical))
                Return False
            ElseIf Not EditedDP.IsChequeVoid Then
                ' A DP counts as untouched only when DPLeft still equals TotalDP. A voided cheque
                ' skips this test because its DPLeft was forced to 0.
                If Not EditedDP.DPLeft = EditedDP.TotalDP Then
                    OnErrorOccured(Me, New ErrorInfo(1, "DP " & EditedDP.SupplierDownPaymentID & " tidak bisa dihapus karena sudah di pakai", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            End If
            ' User starts as Nothing and is passed as is. A failed authorization returns False
            ' before any transaction exists.
            If CheckDeleteAuthorization(ModuleItemTypes.DPPembelian, User) = False Then
                Return False
            End If
        End If

        Try

            ' Unlike the save path, this always begins a transaction, even when IsCommit is False.
            BeginTransaction()
            ' The snapshot is taken before the reload so that the log and the caller get the
            ' stored state, not the edited object passed in.
            OldObject = GetOldObjectXML(EditedDP.SupplierDownPaymentNo, EnumSource.PurchaseDP)
            ' The caller's object is replaced by the locked database row. The checks above used
            ' the caller's values, and everything below uses the stored ones.
            EditedDP = SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, EditedDP.SupplierDownPaymentNo, _XLOCK)
            Dim s As Supplier = SelectObject(Of Supplier)(DbColumns.SupplierNo, EditedDP.SupplierNo, _XLOCK)
            If Not EditedDP.IsChequeVoid Then
                ' The journal lines created by the save are removed by document number.
                DeleteAccountHistory(EditedDP.SupplierDownPaymentNo)

                Dim PurchaseDPBalanceCheck, DPBalanceCheck As Double
                Dim SDP As List(Of SupplierPaymentDP)
                PurchaseDPBalanceCheck = SelectRecord("Sum", DbTable.PurchaseDownPayment, DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, EditedDP.SupplierDownPaymentNo)
                DPBalanceCheck = SelectRecord("Sum", DbTable.SupplierPaymentDP, DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, EditedDP.SupplierDownPaymentNo)
                SDP = SelectTable(Of SupplierPaymentDP)(DbColumns.SupplierDownPaymentNo & "='" & Replace(EditedDP.SupplierDownPaymentNo, "'", "''") & "'")
                If DPBalanceCheck <> 0 Then
                    For i As Integer = 0 To SDP.Count - 1
                        If SDP(i).PurchaseNo IsNot Nothing AndAlso SDP(i).PurchaseNo <> "" Then
                            Dim PaymentDetail As SupplierPaymentDetail = SelectTable(Of SupplierPaymentDetail)(DbColumns.SupplierPaymentNo, DbColumns.PurchaseNo, SDP(i).SupplierPaymentNo, SDP(i).PurchaseNo)
                            SDP(i).DPInput = RoundDecimal(SDP(i).DPInput)
                            If Not PaymentDetail Is Nothing Then
                                PaymentDetail.TotalDP = RoundDecimal(PaymentDetail.TotalDP)
                                ' Subtracts what the save added to this payment detail's TotalDP.
                                PaymentDetail.TotalDP = PaymentDetail.TotalDP - SDP(i).DPInput
                                AddUpdateTransactionObject(PaymentDetail)
                            End If
                            RecalculatePurchase(SDP(i).PurchaseNo)
                        Else
                        End If
                    Next
                End If


                If PurchaseDPBalanceCheck <> 0 Then
                    Dim PA As List(Of PurchaseDownPayment) = SelectTable(Of PurchaseDownPayment)(DbColumns.SupplierDownPaymentNo & "='" & Replace(EditedDP.SupplierDownPaymentNo, "'", "''") & "'")
                    Dim PaTemp As PurchaseDownPayment
                    For i As Integer = 0 To PA.Count - 1
                        PaTemp = PA(i)
                        PaTemp.DPInput = RoundDecimal(PaTemp.DPInput)
                        ' The negated amount takes this DP back out of each purchase, the mirror
                        ' of the positive call in SaveSupplierDP.
                        RecalculatePurchase(PaTemp.PurchaseNo, -PaTemp.DPInput)
                    Next
                End If
                ' This mirrors the save's balance call. For TotalDP 1000 with uses 300 and 200,
                ' the save passed 1000 and -500, and this passes -1000 and 500.
                Call UpdateBalanceAndDP(DbTable.Supplier, -(EditedDP.TotalDP), RoundDecimal(DPBalanceCheck + PurchaseDPBalanceCheck), DbColumns.SupplierNo, EditedDP.SupplierNo)
            End If
            ' The DP row is queued for deletion on both paths, even for a voided cheque.
            AddDeleteTransactionObject(EditedDP)
            ' With IsCommit False there is no log and no commit, so the queued delete waits in the
            ' open transaction for a later Commit or RollBack.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedDP.SupplierDownPaymentNo, EditedDP.SupplierDownPaymentID, EnumSource.PurchaseDP, "DP Beli", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(50, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "DP JUAL"
    ''' <summary>
    ''' Customer mirror of SaveSupplierDP. It also writes a readable customer log entry, and returns
    ''' False on a failed posting or on any exception.
    ''' </summary>
    Public Function SaveCustomerDP(NewCustomerDP As CustomerDownPayment, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If
        Try

            If IsCommit Then
                BeginTransaction()
                InsertLog(EnumActionType.Insert, NewCustomerDP.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentID, EnumSource.SalesDP, "DP Jual", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCustomerDP.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentID, EnumSource.SalesDP, "DP Jual", , OldObject)
            End If

            ' The customer row is read with _XLOCK before balance work. The object and the Usaha
            ' list are not used afterwards.
            Dim c As Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, NewCustomerDP.CustomerNo, _XLOCK)
            Dim Usaha As New List(Of String)
            'Update DP Balance Defined
            Dim IsDPBalanceCreated As Boolean
            NewCustomerDP.TotalDP = RoundDecimal(NewCustomerDP.TotalDP)
            ' DPLeft is rounded here and again below, since the void branch subtracts from it
            ' directly.
            NewCustomerDP.DPLeft = RoundDecimal(NewCustomerDP.DPLeft)
            If Not NewCustomerDP.IsChequeVoid Then

                Dim SPDP As List(Of CustomerPaymentDP)
                Dim DPInput As Decimal
                Dim DPBalanceCheck, SalesDPBalanceCheck As Double
                Dim JournalIndex As Integer
                'Query1
                JournalIndex = 1
                ' Unlike the supplier path, the converted amount is not rounded before posting.
                DPInput = NewCustomerDP.TotalDP * NewCustomerDP.CurrencyConvertion
                ' The amount slots are the reverse of the supplier case. DPInput is in the second
                ' slot for the DP account and in the first for the bank account.
                IsDPBalanceCreated = CreateAccountHistory(NewCustomerDP.DPAccountNo, NewCustomerDP.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentID, NewCustomerDP.DownPaymentDate, JournalIndex,
                                                     NewCustomerDP.CustomerNo, , , , EnumSource.SalesDP,
                                                     , , NewCustomerDP.Description, 0, DPInput,
                                                     NewCustomerDP.CurrencyConvertion, , , )
                If IsDPBalanceCreated = False Then
                    RollBack()
                    Return False
                End If

                'Query2
                IsDPBalanceCreated = CreateAccountHistory(NewCustomerDP.BankAccountNo, NewCustomerDP.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentID, NewCustomerDP.DownPaymentDate, JournalIndex,
                                                     , NewCustomerDP.ChequeNo, NewCustomerDP.ChequeDate, NewCustomerDP.ReconciledDate, EnumSource.SalesDP,
                                                     , , NewCustomerDP.Description, DPInput, 0,
                                                     NewCustomerDP.CurrencyConvertion, , , )
                If IsDPBalanceCreated = False Then
                    RollBack()
                    Return False
                End If

                SalesDPBalanceCheck = SelectRecord("Sum", DbTable.SalesDownPayment, DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentNo)
                DPBalanceCheck = SelectRecord("Sum", DbTable.CustomerPaymentDP, DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentNo)
                ' Same remainder rule as the supplier DP. TotalDP 1000 with 400 used by payments
                ' and 100 by sales leaves 500.
                NewCustomerDP.DPLeft = RoundDecimal(NewCustomerDP.TotalDP - DPBalanceCheck - SalesDPBalanceCheck)
                AddUpdateQuery(DbTable.SalesDownPayment, DbColumns.DPUsed, SourceColumn:=DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentNo)
                AddUpdateQuery(DbTable.CustomerPaymentDP, DbColumns.DPUsed, SourceColumn:=DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentNo)
                SPDP = SelectTable(Of CustomerPaymentDP)(DbColumns.CustomerDownPaymentNo & "='" & Replace(NewCustomerDP.CustomerDownPaymentNo, "'", "''") & "'")
                AddInsertTransactionObject(NewCustomerDP)
                Dim PaymentDetail As CustomerPaymentDetail
                Dim CashBalance As Decimal = 0
                Dim SalesDPBalance As Decimal = 0

                If DPBalanceCheck <> 0 Then
                    For i As Integer = 0 To SPDP.Count - 1
                        SPDP(i).DPInput = RoundDecimal(SPDP(i).DPInput)
                        If SPDP(i).SalesNo IsNot Nothing AndAlso SPDP(i).SalesNo <> "" Then
                            PaymentDetail = SelectTable(Of CustomerPaymentDetail)(DbColumns.CustomerPaymentNo, DbColumns.SalesNo, SPDP(i).CustomerPaymentNo, SPDP(i).SalesNo)
                            If Not PaymentDetail Is Nothing Then
                                PaymentDetail.TotalDP = RoundDecimal(PaymentDetail.TotalDP)
                                ' Adds this payment's DP share to the sale's payment detail. It is
                                ' counted in SalesDPBalance only when that detail exists.
                                PaymentDetail.TotalDP = PaymentDetail.TotalDP + SPDP(i).DPInput
                                SalesDPBalance = SalesDPBalance + SPDP(i).DPInput
                                SalesDPBalance = RoundDecimal(SalesDPBalance)
                                AddUpdateTransactionObject(PaymentDetail)
                            End If
                            RecalculateSales(SPDP(i).SalesNo)
                        Else
                            SalesDPBalance = SalesDPBalance + SPDP(i).DPInput
                        End If
                    Next
                End If

                ' Each sale that drew on this DP is recalculated with its positive amount and
                ' added to the consumed total.
                If SalesDPBalanceCheck <> 0 Then
                    Dim SDP As List(Of SalesDownPayment) = SelectTable(Of SalesDownPayment)(DbColumns.CustomerDownPaymentNo & "='" & Replace(NewCustomerDP.CustomerDownPaymentNo, "'", "''") & "'")
                    For i As Integer = 0 To SDP.Count - 1
                        SDP(i).DPInput = RoundDecimal(SDP(i).DPInput)
                        SalesDPBalance = SalesDPBalance + SDP(i).DPInput
                        SalesDPBalance = RoundDecimal(SalesDPBalance)
                        RecalculateSales(SDP(i).SalesNo, SDP(i).DPInput)
                    Next
                End If
                ' The customer gets TotalDP added and the consumed portion subtracted, the same
                ' pattern as the supplier balance update.
                Call UpdateBalanceAndDP(DbTable.Customer, NewCustomerDP.TotalDP, -(SalesDPBalance), DbColumns.CustomerNo, NewCustomerDP.CustomerNo)
            Else
                ' For a voided cheque, every DPUsed is cleared to 0, and no journal lines or
                ' customer balance update are written.
                NewCustomerDP.DPLeft = 0
                AddUpdateQuery(DbTable.SalesDownPayment, DbColumns.DPUsed, DbColumns.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentNo, 0)
                AddUpdateQuery(DbTable.CustomerPaymentDP, DbColumns.DPUsed, DbColumns.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentNo, 0)
                Dim DPBalanceCheck, SalesDPBalanceCheck As Double
                SalesDPBalanceCheck = SelectRecord("Sum", DbTable.SalesDownPayment, DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentNo)
                DPBalanceCheck = SelectRecord("Sum", DbTable.CustomerPaymentDP, DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentNo)
                Dim SPDP As List(Of CustomerPaymentDP) = SelectTable(Of CustomerPaymentDP)(DbColumns.CustomerDownPaymentNo & "='" & Replace(NewCustomerDP.CustomerDownPaymentNo, "'", "''") & "'")
                Dim CashBalance As Decimal = 0
                Dim SalesDPBalance As Decimal = 0
                For i As Integer = 0 To SPDP.Count - 1
                    SPDP(i).DPInput = RoundDecimal(SPDP(i).DPInput)
                    If SPDP(i).SalesNo IsNot Nothing AndAlso SPDP(i).SalesNo <> "" Then
                        Dim PaymentDetail As CustomerPaymentDetail = SelectTable(Of CustomerPaymentDetail)(DbColumns.CustomerPaymentNo, DbColumns.SalesNo, SPDP(i).CustomerPaymentNo, SPDP(i).SalesNo)
                        If Not PaymentDetail Is Nothing Then
                            SalesDPBalance = SalesDPBalance + SPDP(i).DPInput
                            SalesDPBalance = RoundDecimal(SalesDPBalance)
                            AddUpdateTransactionObject(PaymentDetail)
                        End If
                        RecalculateSales(SPDP(i).SalesNo)
                    Else

                    End If
                    ' DPLeft starts from 0 here, so it ends at minus the sum of the payments that
                    ' used this DP.
                    NewCustomerDP.DPLeft = NewCustomerDP.DPLeft - SPDP(i).DPInput
                    CashBalance = CashBalance - SPDP(i).DPInput
                Next
                Dim PDPDP As List(Of SalesDownPayment) = SelectTable(Of SalesDownPayment)(DbColumns.CustomerDownPaymentNo & "='" & Replace(NewCustomerDP.CustomerDownPaymentNo, "'", "''") & "'")
                Dim PDPTempDP As SalesDownPayment
                For z As Integer = 0 To PDPDP.Count - 1
                    PDPTempDP = PDPDP(z)
                    PDPTempDP.DPInput = RoundDecimal(PDPTempDP.DPInput)
                    ' Negated amounts take the DP back out of each sale.
                    RecalculateSales(PDPTempDP.SalesNo, -PDPTempDP.DPInput)
                Next
                AddInsertTransactionObject(NewCustomerDP)
            End If
            ' ChequeNo may be Nothing; it is trimmed and added to the text only when present.
            Dim DPID As String = "memberi DP senilai " & NewCustomerDP.CurrencyConvertion & NewCustomerDP.TotalDP.ToString(MySettings.CurrencyFormat)
            If NewCustomerDP.ChequeNo IsNot Nothing AndAlso NewCustomerDP.ChequeNo.Trim <> "" Then
                DPID += " dengan check No" & NewCustomerDP.ChequeNo
            End If
            If NewCustomerDP.Description IsNot Nothing Then
                ' The description, when present, goes on a new line after the amount text.
                DPID += vbCrLf & "catatan " & NewCustomerDP.Description
            End If
            ' A new DP simply adds a log entry built from DPID.
            If IsCommit Then
                Dim OldObject1 As CustomerLog = InsertCustomerLog(NewCustomerDP.CustomerNo, NewCustomerDP.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentID, NewCustomerDP.DownPaymentDate, EnumSource.SalesDP, DPID)
                AddInsertTransactionObject(OldObject1)
            Else
                Dim OldObject1 As CustomerLog = InsertCustomerLog(NewCustomerDP.CustomerNo, NewCustomerDP.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentID, NewCustomerDP.DownPaymentDate, EnumSource.SalesDP, DPID)
                ' On update, any existing customer logs for this reference and SalesDP source are
                ' queued for deletion before the new one is inserted, so only one entry remains.
                AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(NewCustomerDP.CustomerDownPaymentNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.SalesDP)
                AddInsertTransactionObject(OldObject1)
            End If
            ' Commit runs on both IsCommit values. The Catch block reports code 51 and the method
            ' returns False.
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(51, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#End Region

End Class
End Namespace
