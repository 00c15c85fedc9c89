' Saves and deletes general-ledger documents (annual tax returns, attributes, journal vouchers,
' other deposits and payments, fixed asset types and fixed assets) inside database transactions of
' the SQLFramework base class. Each save or delete follows the same order: begin a transaction,
' write an audit log entry, insert or delete the header and its details, and post or remove
' account-history lines. Then it commits, or it rolls back and raises OnErrorOccured. Saves turn
' document amounts into account-history debits and credits in base currency by multiplying them by
' a rate. Deletes remove account history by document number before the rows themselves. The
' IsCommit flag decides whether the authorization check, the log entry and the commit happen here.
Imports IxroRel.AdoNetOOP
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Namespace AlriVio
    Partial Public Class Query : Inherits SQLFramework


#Region "SPT Tahunan"
        ''' <summary>
        ''' Removes an annual tax return and every table keyed by its SPTNo. Authorization is
        ''' checked only when IsCommit is True. When it is False, the transaction begun here is left
        ''' uncommitted, with no log entry.
        ''' </summary>
        Function DeleteSPTTahunan(ByVal EditedObject As SPT, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Dim User As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.SPTTahunan, User) Then
                    Return False
                End If
            End If

            ' Any exception rolls back the whole transaction, so either all the SPT tables below
            ' lose their rows for this SPTNo or none of them do.
            Try
                ' Unlike the other methods in this class, this call passes no isolation level.
                BeginTransaction()
                ' The snapshot is taken before any delete is added, so the log written below
                ' records the data as it stood before removal.
                OldObject = GetOldObjectXML(EditedObject.SPTNo.ToString, EnumSource.SPTTahunan)

                AddDeleteQuery(DbTable.SPTTahunan, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPTBatasanPenghasilanKenaPajak, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771I, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771IAccount, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771II, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771IIAccount, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771III, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771IVBagianA, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771IVBagianB, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771VBagianA, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771VBagianB, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771VIBagianA, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771VIBagianB, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771VIBagianC, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPT1771, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPTKoreksiFiskal, DbColumns.SPTNo, EditedObject.SPTNo)
                AddDeleteQuery(DbTable.SPTAktivaTetap, DbColumns.SPTNo, EditedObject.SPTNo)
                ' The header row is handled last, after all the detail tables that share its
                ' SPTNo.
                AddDeleteTransactionObject(EditedObject)

                If IsCommit Then
                    ' The delete log entry is written only on the committing path, together with
                    ' the commit.
                    InsertLog(EnumActionType.Delete, EditedObject.SPTNo.ToString, Nothing, EnumSource.SPTTahunan, "SPTTahunan", Nothing, OldObject)
                    Commit()
                End If

                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(1,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
                Return False
            End Try
        End Function
#End Region

#Region "General Ledger - Account"
#Region "Attribute"
        ''' <summary>
        ''' IsCommit picks both whether a transaction is begun here and whether the log says Insert
        ''' or Update. Commit is called on both paths, so a False call depends on a transaction that
        ''' is already open.
        ''' </summary>
        Function SaveAttribute(ByVal Attirbute As Attribute, ByVal Details As List(Of AttributeDetail), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Try
                If IsCommit Then
                    BeginTransaction(_TransactionIsoLevel)
                    InsertLog(EnumActionType.Insert, Attirbute.AttributeNo.ToString, Nothing, EnumSource.Attribute, "Attribute", Nothing, OldObject)
                Else
                    InsertLog(EnumActionType.Update, Attirbute.AttributeNo.ToString, Nothing, EnumSource.Attribute, "Attribute", Nothing, OldObject)
                End If
                ' A null or empty detail list is skipped, so an attribute can be saved with no
                ' details.
                If Details IsNot Nothing AndAlso Details.Count > 0 Then
                    BulkInsertObject(Details.ToArray)
                End If

                ' The header is added after its details and inside the same transaction, so a
                ' failure in either rolls back both.
                AddInsertTransactionObject(Attirbute)
                Commit()

                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(1,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
                Return False
            End Try
        End Function
#End Region

#Region "JournalVoucher"
        ''' <summary>
        ''' Saves a journal voucher, its details and its images, and posts one account-history line
        ''' per detail. CommitSave set to False leaves the transaction open so the caller can add
        ''' more work before committing. CreateLog only suppresses the Insert log. The Update log on
        ''' the non-commit path is always written.
        ''' </summary>
        Function SaveJournalVoucher(ByVal JV As JournalVoucher, ByVal JVDetails As List(Of JournalVoucherDetail), ByVal JVImages As List(Of JournalVoucherImage), ByRef OldObject As XElement, ByVal IsCommit As Boolean, Optional ByVal CommitSave As Boolean = True, Optional ByVal CreateLog As Boolean = True) As Boolean
            Try
                If IsCommit Then
                    BeginTransaction(_TransactionIsoLevel)
                    If CreateLog Then InsertLog(EnumActionType.Insert, JV.JournalVoucherNo, JV.JournalVoucherID, EnumSource.JournalVoucher, "Jurnal Umum", Nothing, OldObject)
                Else
                    InsertLog(EnumActionType.Update, JV.JournalVoucherNo, JV.JournalVoucherID, EnumSource.JournalVoucher, "Jurnal Umum", Nothing, OldObject)
                End If

                AddInsertTransactionObject(JV)

                ' The same No variable is passed to every CreateAccountHistory call made by this
                ' save.
                Dim No As Integer = 1
                For i As Integer = 0 To JVDetails.Count - 1
                    With JVDetails(i)
                        ' Debit, credit and rate are rounded to four decimals and stored on the
                        ' detail itself, so the saved detail and its history line use the same
                        ' rounded figures.
                        .Debit = RoundDecimal(.Debit, 4)
                        .Credit = RoundDecimal(.Credit, 4)
                        .Rate = RoundDecimal(.Rate, 4)

                        ' History amounts are in base currency: each side is multiplied by the
                        ' detail rate and rounded again. For example, Debit 250, Credit 0 and Rate
                        ' 1.5 post a debit of 375 and a credit of 0 to the detail's account.
                        If Not CreateAccountHistory(.AccountNo, JV.JournalVoucherNo, JV.JournalVoucherID, JV.JournalDate, No,
                                                    Nothing, Nothing, Nothing, .ReconciledDate, EnumSource.JournalVoucher, JV.CostCenterNo,
                                                    .JournalVoucherDetailNo, .Description,
                                                    RoundDecimal(.Debit * .Rate, 4), RoundDecimal(.Credit * .Rate, 4), .Rate, Nothing, Nothing, JV.BranchNo) Then
                            ' If a history line cannot be created, everything in the transaction
                            ' is rolled back and False is returned without raising OnErrorOccured.
                            RollBack()
                            Return False
                        End If
                        ' Each detail is inserted only after its history line succeeded.
                        AddInsertTransactionObject(JVDetails(i))
                    End With
                Next

                If JVImages IsNot Nothing AndAlso JVImages.Count > 0 Then
                    BulkInsertObject(JVImages.ToArray)
                End If
                ' When CommitSave is False, the caller owns the commit or the rollback of
                ' everything added above.
                If CommitSave Then Commit()

                Return True
            Catch ex As Exception
                ' This Catch has no Return, so the function returns the Boolean default, False,
                ' after raising error 15.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(15,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Deletes a journal voucher together with its account history, details and images. Closed
        ''' vouchers and the authorization check are tested only when IsCommit is True, and both
        ''' tests come before any transaction is opened.
        ''' </summary>
        Function DeleteJournalVoucher(ByVal EditedJV As JournalVoucher, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Dim User As User = Nothing
            If IsCommit Then
                ' A closed voucher is refused with a message that names its JournalVoucherID, and
                ' no database work is started.
                If EditedJV.IsClosed Then
                    OnErrorOccured(Me, New ErrorInfo(1,
                                                 "Jurnal no " + EditedJV.JournalVoucherID + " tidak bisa dihapus karena sudah terdapat di proses",
                                                 ErrorInfo.ErrorType.Critical))
                    Return False
                End If
                If Not CheckDeleteAuthorization(ModuleItemTypes.JurnalUmum, User) Then
                    Return False
                End If
            End If
            Try
                BeginTransaction(_TransactionIsoLevel)
                OldObject = GetOldObjectXML(EditedJV.JournalVoucherNo, EnumSource.JournalVoucher)

                ' Account-history lines are removed by voucher number, so all lines posted by
                ' SaveJournalVoucher for this voucher go with it.
                DeleteAccountHistory(EditedJV.JournalVoucherNo)
                AddDeleteQuery(DbTable.JournalVoucherDetail, DbColumns.JournalVoucherNo, EditedJV.JournalVoucherNo)
                AddDeleteQuery(DbTable.JournalVoucherImage, DbColumns.JournalVoucherNo, EditedJV.JournalVoucherNo)
                AddDeleteTransactionObject(EditedJV)

                If IsCommit Then
                    InsertLog(EnumActionType.Delete, EditedJV.JournalVoucherNo, EditedJV.JournalVoucherID, EnumSource.JournalVoucher, "Jurnal Umum", Nothing, OldObject)
                    Commit()
                End If

                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(2,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
            End Try
        End Function
#End Region
#End Region

#Region "OtherDeposit"

        ''' <summary>
        ''' Saves an other-deposit receipt. The bank account is debited with the total, and each
        ''' detail account is credited with its own amount, all converted by CurrencyConvertion.
        ''' Commit is called whatever the value of IsCommit.
        ''' </summary>
        Public Function SaveOtherDeposit(ByVal OD As OtherDeposit, ByVal ODDetails As List(Of OtherDepositDetail), ByVal OdImages As List(Of OtherDepositImage), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Try
                If IsCommit Then
                    BeginTransaction(_TransactionIsoLevel)
                    InsertLog(EnumActionType.Insert, OD.OtherDepositNo, OD.OtherDepositID, EnumSource.OtherDeposit, "Penerimaan Lainnya", Nothing, OldObject)
                Else
                    InsertLog(EnumActionType.Update, OD.OtherDepositNo, OD.OtherDepositID, EnumSource.OtherDeposit, "Penerimaan Lainnya", Nothing, OldObject)
                End If

                ' The total is rounded before the header is added, so the stored total matches the
                ' amount posted below.
                OD.TotalPaid = RoundDecimal(OD.TotalPaid, 4)
                AddInsertTransactionObject(OD)

                ' A voided cheque still stores the header and details, but posts no account
                ' history.
                If OD.IsChequeVoid = False Then
                    Dim No As Integer = 1

                    ' Bank-side debit in base currency. For example, TotalPaid 200 at
                    ' CurrencyConvertion 2 gives a debit of 400. Details of 120 and 80 then give
                    ' credits of 240 and 160, so the entry balances when the details add up to the
                    ' total.
                    Dim Amount As Decimal = RoundDecimal(OD.TotalPaid * OD.CurrencyConvertion, 4)
                    If Not CreateAccountHistory(OD.AccountNo, OD.OtherDepositNo, OD.OtherDepositID, OD.DepositDate, No,
                                                Nothing, OD.ChequeNo, OD.ChequeDate, OD.ReconciledDate, EnumSource.OtherDeposit, Nothing, Nothing, OD.Description, Amount, 0, OD.CurrencyConvertion, Nothing, Nothing, OD.BranchNo) Then
                        RollBack()
                        Return False
                    End If
                    ' ODDetails is read without a null check, so the caller must pass a list,
                    ' which may be empty.
                    For i As Integer = 0 To ODDetails.Count - 1
                        With ODDetails(i)
                            .Amount = RoundDecimal(.Amount, 4)

                            ' The shared Amount variable is reused for each detail's converted
                            ' credit, after the header debit has been posted.
                            Amount = RoundDecimal(.Amount * OD.CurrencyConvertion, 4)
                            If Not CreateAccountHistory(.AccountNo, OD.OtherDepositNo, OD.OtherDepositID, OD.DepositDate, No,
                                                        Nothing, Nothing, Nothing, Nothing, EnumSource.OtherDeposit, Nothing, Nothing, .Description, 0, Amount, OD.CurrencyConvertion, Nothing, Nothing, OD.BranchNo) Then
                                RollBack()
                                Return False
                            End If
                            AddInsertTransactionObject(ODDetails(i))
                        End With
                    Next
                Else
                    ' On the void path the details are bulk inserted unchanged, without the
                    ' rounding done on the posting path.
                    BulkInsertObject(ODDetails.ToArray)
                End If


                If OdImages IsNot Nothing AndAlso OdImages.Count > 0 Then
                    BulkInsertObject(OdImages.ToArray)
                End If

                ' Images are inserted before this commit, so a failed image insert rolls back the
                ' deposit and its postings too.
                Commit()

                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(3,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Mirrors DeleteJournalVoucher for other deposits: authorization is checked only when
        ''' committing, then history, details, images and the header are removed by OtherDepositNo
        ''' in one transaction.
        ''' </summary>
        Public Function DeleteOtherDeposit(ByVal EditedOD As OtherDeposit, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Dim User As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.PenerimaanLainnya, User) Then
                    Return False
                End If
            End If
            Try
                BeginTransaction(_TransactionIsoLevel)
                OldObject = GetOldObjectXML(EditedOD.OtherDepositNo, EnumSource.OtherDeposit)

                ' History is removed by document number, which covers both the bank debit and the
                ' detail credits posted at save time.
                DeleteAccountHistory(EditedOD.OtherDepositNo)
                AddDeleteQuery(DbTable.OtherDepositDetails, DbColumns.OtherDepositNo, EditedOD.OtherDepositNo)
                AddDeleteQuery(DbTable.OtherDepositImage, DbColumns.OtherDepositNo, EditedOD.OtherDepositNo)

                AddDeleteTransactionObject(EditedOD)


                If IsCommit Then
                    InsertLog(EnumActionType.Delete, EditedOD.OtherDepositNo, EditedOD.OtherDepositID, EnumSource.OtherDeposit, "Penerimaan Lainnya", Nothing, OldObject)
                    Commit()
                End If

                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(4,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
            End Try
        End Function

#End Region

#Region "OtherPayment"

        ''' <summary>
        ''' Saves an other payment, the mirror of SaveOtherDeposit with the sides swapped. The bank
        ''' account is credited with the total and each detail account is debited. Unlike deposits,
        ''' details are bulk inserted whether or not the cheque is void.
        ''' </summary>
        Public Function SaveOtherPayment(ByVal OP As OtherPayment, ByVal OPDetails As List(Of OtherPaymentDetail), ByVal OpImage As List(Of OtherPaymentImage), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Try
                If IsCommit Then
                    BeginTransaction(_TransactionIsoLevel)
                    InsertLog(EnumActionType.Insert, OP.OtherPaymentNo, OP.OtherPaymentID, EnumSource.OtherPayment, "Pembayaran Lainnya", Nothing, OldObject)
                Else
                    InsertLog(EnumActionType.Update, OP.OtherPaymentNo, OP.OtherPaymentID, EnumSource.OtherPayment, "Pembayaran Lainnya", Nothing, OldObject)
                End If

                OP.TotalPaid = RoundDecimal(OP.TotalPaid, 4)

                AddInsertTransactionObject(OP)
                ' OPDetails must not be null, because ToArray and Count are called on it without a
                ' check.
                BulkInsertObject(OPDetails.ToArray)
                If OpImage IsNot Nothing AndAlso OpImage.Count > 0 Then
                    BulkInsertObject(OpImage.ToArray)
                End If

                ' Postings happen only for a cheque that is not void. A voided payment keeps its
                ' header, details and images but posts no history.
                If OP.IsChequeVoid = False Then
                    Dim No As Integer = 1
                    ' Bank-side credit in base currency. TotalPaid 150 at conversion 3 credits 450
                    ' to OP.AccountNo.
                    Dim Amount As Decimal = RoundDecimal(OP.TotalPaid * OP.CurrencyConvertion, 4)
                    If Not CreateAccountHistory(OP.AccountNo, OP.OtherPaymentNo, OP.OtherPaymentID, OP.PaymentDate, No,
                                                Nothing, OP.ChequeNo, OP.ChequeDate, OP.ReconciledDate, EnumSource.OtherPayment, Nothing, Nothing, OP.Description, 0, Amount, OP.CurrencyConvertion, Nothing, Nothing, OP.BranchNo) Then
                        RollBack()
                        Return False
                    End If
                    For i As Integer = 0 To OPDetails.Count - 1
                        With OPDetails(i)
                            .Amount = RoundDecimal(.Amount, 4)
                            ' Each detail's rounded amount times the header conversion is posted
                            ' as a debit, on the side opposite the bank credit above.
                            Amount = RoundDecimal(.Amount * OP.CurrencyConvertion, 4)
                            If Not CreateAccountHistory(.AccountNo, OP.OtherPaymentNo, OP.OtherPaymentID, OP.PaymentDate, No,
                                                        Nothing, Nothing, Nothing, Nothing, EnumSource.OtherPayment, Nothing, Nothing, .Description, Amount, 0, OP.CurrencyConvertion, Nothing, Nothing, OP.BranchNo) Then
                                RollBack()
                                Return False
                            End If
                        End With
                    Next
                End If
                Commit()

                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(5,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Same pattern as DeleteOtherDeposit, keyed by OtherPaymentNo and logged under the
        ''' other-payment source.
        ''' </summary>
        Public Function DeleteOtherPayment(ByVal EditedOP As OtherPayment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Dim User As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.PembayaranLainnya, User) Then
                    Return False
                End If
            End If
            Try
                BeginTransaction(_TransactionIsoLevel)
                OldObject = GetOldObjectXML(EditedOP.OtherPaymentNo, EnumSource.OtherPayment)

                DeleteAccountHistory(EditedOP.OtherPaymentNo)
                AddDeleteQuery(DbTable.OtherPaymentDetails, DbColumns.OtherPaymentNo, EditedOP.OtherPaymentNo)
                AddDeleteQuery(DbTable.OtherPaymentImage, DbColumns.OtherPaymentNo, EditedOP.OtherPaymentNo)
                AddDeleteTransactionObject(EditedOP)


                If IsCommit Then
                    InsertLog(EnumActionType.Delete, EditedOP.OtherPaymentNo, EditedOP.OtherPaymentID, EnumSource.OtherPayment, "Pembayaran Lainnya", Nothing, OldObject)
                    Commit()
                End If

                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(6,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
            End Try
        End Function


#End Region

#Region "Asset & Depreciation"

        ''' <summary>
        ''' Inserts a fixed asset type and its log entry in one transaction. Commit is reached on
        ''' both IsCommit paths.
        ''' </summary>
        Function SaveFixedAssetType(ByVal NewFixedAsset As FixedAssetType, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Try
                If IsCommit Then
                    BeginTransaction(_TransactionIsoLevel)
                    InsertLog(EnumActionType.Insert, NewFixedAsset.FixedAssetTypeNo.ToString, Nothing, EnumSource.AssetType, "Jenis Asset", Nothing, OldObject)
                Else
                    InsertLog(EnumActionType.Update, NewFixedAsset.FixedAssetTypeNo.ToString, Nothing, EnumSource.AssetType, "Jenis Asset", Nothing, OldObject)

                End If

                AddInsertTransactionObject(NewFixedAsset)

                Commit()

                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(7,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Deletes a fixed asset type. When committing, it first refuses deletion if any fixed
        ''' asset still references the type, then checks delete authorization.
        ''' </summary>
        Function DeleteFixedAssetType(ByVal EditedFixedAssetType As FixedAssetType, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Dim User As User = Nothing
            If IsCommit Then
                Dim result As Double = 0
                ' Counts FixedAsset rows whose FixedAssetTypeNo matches, with _NOLOCK appended to
                ' the table name. Any count above zero blocks the delete with a message naming the
                ' type.
                result = SelectRecord("COUNT", DbTable.FixedAsset + _NOLOCK, DbColumns.FixedAssetTypeNo, DbColumns.FixedAssetTypeNo, EditedFixedAssetType.FixedAssetTypeNo)
                If result > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(1,
                                                "Jenis Asset " + EditedFixedAssetType.FixedAssetTypeName + " tidak bisa dihapus karena sudah terdapat di menu asset",
                                                ErrorInfo.ErrorType.Critical))
                    Return False
                End If
                If Not CheckDeleteAuthorization(ModuleItemTypes.JenisAsset, User) Then
                    Return False
                End If
            End If
            Try
                BeginTransaction(_TransactionIsoLevel)
                ' The snapshot is taken inside the transaction and before the delete is added, so
                ' the log holds the type as it was.
                OldObject = GetOldObjectXML(EditedFixedAssetType.FixedAssetTypeNo.ToString, EnumSource.AssetType)

                AddDeleteTransactionObject(EditedFixedAssetType)

                If IsCommit Then
                    InsertLog(EnumActionType.Delete, EditedFixedAssetType.FixedAssetTypeNo.ToString, Nothing, EnumSource.AssetType, "Jenis Asset", Nothing, OldObject)

                    Commit()
                End If

                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(8,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
            End Try
        End Function


        ''' <summary>
        ''' Saves a fixed asset and its depreciation schedule. It posts the acquisition as a debit
        ''' to the asset account and a credit to the cash/bank account. Then it marks each schedule
        ''' line that is already due and posts depreciation history for those lines.
        ''' </summary>
        Function SaveFixedAsset(ByVal FA As FixedAsset, ByVal FADetails As List(Of FixedAssetDetail), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Try
                If IsCommit Then
                    BeginTransaction(_TransactionIsoLevel)
                    InsertLog(EnumActionType.Insert, FA.FixedAssetNo, FA.FixedAssetID, EnumSource.FA, "Asset", Nothing, OldObject)
                Else
                    InsertLog(EnumActionType.Update, FA.FixedAssetNo, FA.FixedAssetID, EnumSource.FA, "Asset", Nothing, OldObject)
                End If

                AddInsertTransactionObject(FA)
                Dim No As Integer = 1
                ' The acquisition is posted only when both accounts are set. The rate is fixed at
                ' 1, so FA.Total is posted as is: for example, 1000 is debited to the asset
                ' account and 1000 credited to cash/bank.
                If FA.AssetAccountNo IsNot Nothing AndAlso FA.CashBankAccountNo IsNot Nothing Then
                    If Not CreateAccountHistory(FA.AssetAccountNo, FA.FixedAssetNo, FA.FixedAssetID, FA.AcquisitionDate, No, Nothing, Nothing, Nothing, Nothing, EnumSource.FA, Nothing, Nothing, FA.Description, FA.Total, 0, 1, Nothing, Nothing, FA.BranchNo) Then
                        RollBack()
                        Return False
                    End If
                    If Not CreateAccountHistory(FA.CashBankAccountNo, FA.FixedAssetNo, FA.FixedAssetID, FA.AcquisitionDate, No, Nothing, Nothing, Nothing, Nothing, EnumSource.FA, Nothing, Nothing, FA.Description, 0, FA.Total, 1, Nothing, Nothing, FA.BranchNo) Then
                        RollBack()
                        Return False
                    End If
                End If
                ' The server's clock, not the client's, decides which schedule lines are due.
                Dim ServerDate As Date = GetServerDateTime()

                For i As Integer = 0 To FADetails.Count - 1
                    With FADetails(i)
                        ' Only the date parts are compared, so a line due today or earlier is
                        ' marked proceeded, and a line due tomorrow is not.
                        If .DueDate.Date <= ServerDate.Date Then
                            .IsProceed = True
                        Else
                            .IsProceed = False
                        End If

                        If .IsProceed Then
                            ' A line that falls due after the asset's dispose date is skipped.
                            ' Continue For also jumps past the insert below, so such a line is
                            ' neither posted nor inserted here.
                            If FA.DisposeDate IsNot Nothing AndAlso FA.DisposeDate.Value.Date < .DueDate.Date Then
                                Continue For
                            End If

                            ' Stopped lines can still be marked proceeded and are still inserted,
                            ' but get no depreciation posting.
                            If Not .IsStop Then
                                CreateFAAccountHistory(FA, FADetails(i), No)
                            End If
                        End If
                        ' Lines that are not yet due, and stopped lines, are saved here with no
                        ' history.
                        AddInsertTransactionObject(FADetails(i))
                    End With
                Next

                Commit()

                Return True
            Catch ex As Exception
                ' Any exception rolls back the asset, its acquisition postings and its schedule
                ' together. The function then returns False by default after raising error 9.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(9,
                                                 ex.Message,
                                                 ErrorInfo.ErrorType.Critical))
            End Try
        End Function
#End Region
    End Class
End Namespace
