' Writes bank-reconciliation dates and room records back to the database through the transaction
' helpers inherited from SQLFramework. SaveReconciled sorts a mixed list of business objects by
' type and turns each group into UPDATE statements keyed by its document number. It sends them as
' one parameterized batch. SaveRoom and DeleteRoom queue insert or delete work for a room and its
' additional price levels, write an audit log entry and commit. Each method works inside a
' transaction from BeginTransaction (SaveRoom opens one only when IsCommit is True). On any
' exception it calls RollBack and then OnErrorOccured with its own error code, so callers learn of
' failure through that event and a False result.
Imports System.Data.SqlClient
Imports System.Text
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.Web.UI.WebControls
Imports CalcEngine


Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Save"
    ''' <summary>
    ''' Sets ReconciledDate to ReconcileDate for every item that carries a ReconciledDate and clears it to
    ''' NULL for the rest, across all supported record types, as one SQL batch in one transaction.
    ''' Returns True on commit; any failure rolls back every table and returns False after raising
    ''' error 48.
    ''' </summary>
    Public Function SaveReconciled(obj As List(Of Object), ReconcileDate As DateTime) As Boolean
        ' Everything below runs inside the Try, including the type filtering. A null obj or a
        ' failing statement therefore still lands in the Catch, which rolls back the transaction
        ' opened on the next line.
        Try
            ' The transaction is opened before any SQL is built, and the whole batch runs inside
            ' it. The sets and clears across all tables either all persist at Commit or none do.
            BeginTransaction(_TransactionIsoLevel)

            ' OfType keeps only items of this type or types derived from it. Objects of any type
            ' not filtered for in this method produce no SQL.
            Dim AccountHistory = obj.OfType(Of AccountHistoryInherit)().ToList()
            ' Whether an item counts as reconciled depends only on whether its ReconciledDate is
            ' set. Its own value is never written, because every reconciled row receives the
            ' single ReconcileDate argument instead.
            Dim ReconciledAccountHistory = (From x In AccountHistory
                                            Where x.ReconciledDate IsNot Nothing
                                            Select x).ToList()
            Dim UnReconciledAccountHistory = (From x In AccountHistory
                                              Where x.ReconciledDate Is Nothing
                                              Select x).ToList()

            ' Each type is split by its ReconciledDate into two lists. Every item lands in exactly one
            ' of them, so it gets either the date or NULL.
            Dim SupplierDownPayment = obj.OfType(Of SupplierDownPayment)().ToList()
            Dim ReconciledSupplierDownPayment = (From x In SupplierDownPayment
                                                 Where x.ReconciledDate IsNot Nothing
                                                 Select x).ToList()
            Dim UnReconciledSupplierDownPayment = (From x In SupplierDownPayment
                                                   Where x.ReconciledDate Is Nothing
                                                   Select x).ToList()

            Dim CustomerDownPayment = obj.OfType(Of CustomerDownPayment)().ToList()
            Dim ReconciledCustomerDownPayment = (From x In CustomerDownPayment
                                                 Where x.ReconciledDate IsNot Nothing
                                                 Select x).ToList()
            Dim UnReconciledCustomerDownPayment = (From x In CustomerDownPayment
                                                   Where x.ReconciledDate Is Nothing
                                                   Select x).ToList()

            Dim SupplierPayment = obj.OfType(Of SupplierPayment)().ToList()
            Dim ReconciledSupplierPayment = (From x In SupplierPayment
                                             Where x.ReconciledDate IsNot Nothing
                                             Select x).ToList()
            Dim UnReconciledSupplierPayment = (From x In SupplierPayment
                                               Where x.ReconciledDate Is Nothing
                                               Select x).ToList()

            Dim CustomerPayment = obj.OfType(Of CustomerPayment)().ToList()
            Dim ReconciledCustomerPayment = (From x In CustomerPayment
                                             Where x.ReconciledDate IsNot Nothing
                                             Select x).ToList()
            Dim UnReconciledCustomerPayment = (From x In CustomerPayment
                                               Where x.ReconciledDate Is Nothing
                                               Select x).ToList()

            Dim OtherPayment = obj.OfType(Of OtherPayment)().ToList()
            Dim ReconciledOtherPayment = (From x In OtherPayment
                                          Where x.ReconciledDate IsNot Nothing
                                          Select x).ToList()
            Dim UnReconciledOtherPayment = (From x In OtherPayment
                                            Where x.ReconciledDate Is Nothing
                                            Select x).ToList()

            Dim OtherDeposit = obj.OfType(Of OtherDeposit)().ToList()
            Dim ReconciledOtherDeposit = (From x In OtherDeposit
                                          Where x.ReconciledDate IsNot Nothing
                                          Select x).ToList()
            Dim UnReconciledOtherDeposit = (From x In OtherDeposit
                                            Where x.ReconciledDate Is Nothing
                                            Select x).ToList()

            ' Journal vouchers are updated per detail line, keyed by JournalVoucherDetailNo,
            ' rather than per voucher.
            Dim JournalVoucherDetail = obj.OfType(Of JournalVoucherDetail)().ToList()
            Dim ReconciledJournalVoucherDetail = (From x In JournalVoucherDetail
                                                  Where x.ReconciledDate IsNot Nothing
                                                  Select x).ToList()
            Dim UnReconciledJournalVoucherDetail = (From x In JournalVoucherDetail
                                                    Where x.ReconciledDate Is Nothing
                                                    Select x).ToList()

            Dim Sales = obj.OfType(Of Sales)().ToList()
            Dim ReconciledSales = (From x In Sales
                                   Where x.ReconciledDate IsNot Nothing
                                   Select x).ToList()
            Dim UnReconciledSales = (From x In Sales
                                     Where x.ReconciledDate Is Nothing
                                     Select x).ToList()

            Dim Purchase = obj.OfType(Of Purchase)().ToList()
            Dim ReconciledPurchase = (From x In Purchase
                                      Where x.ReconciledDate IsNot Nothing
                                      Select x).ToList()
            Dim UnReconciledPurchase = (From x In Purchase
                                        Where x.ReconciledDate Is Nothing
                                        Select x).ToList()

            ' Collects every UPDATE statement for all types. It stays empty when obj holds none of
            ' the handled types, and then no command is sent.
            Dim sb As New StringBuilder

            ' Placeholder 4 sits inside a single pair of quotes, so the joined keys must already
            ' carry the inner quote-comma-quote separators between values.
            Dim Condition As String = "Where {3} IN ('{4}'); "
            ' The date is never formatted into the SQL text. Every reconciled statement refers to
            ' the one @ReconcileDate parameter supplied at execution, so the same value lands in
            ' every table of the batch.
            Dim UpdateReconcile As String = "Update {0} SET {1} = @ReconcileDate "
            ' Unreconciled rows get a literal NULL, so their statements need no parameter.
            Dim UpdateNotReconcile = "Update {0} SET {1} = NULL "

            ' A group with no members emits no statement. Joining zero keys would otherwise
            ' produce IN ('') and touch rows whose key is an empty string.
            If ReconciledAccountHistory IsNot Nothing AndAlso ReconciledAccountHistory.Count > 0 Then
                Dim List = (From sm In ReconciledAccountHistory
                            Select sm.AccountHistoryNo).ToList()
                ' Each key has its single quotes doubled, and a null key becomes an empty string;
                ' the keys are then joined with ','. For keys AH1 and O'K this gives AH1','O''K,
                ' which Condition wraps into IN ('AH1','O''K').
                Dim strAccountHistory = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                ' The two templates are concatenated before formatting into one statement ending
                ' in a semicolon, e.g. Update <table> SET <column> = @ReconcileDate Where <key> IN
                ' ('AH1','O''K'); so successive appends chain into one batch.
                sb.Append(String.Format(UpdateReconcile + Condition, DbTable.AccountHistory, DbColumns.ReconciledDate, ReconcileDate, DbColumns.AccountHistoryNo, strAccountHistory))
            End If
            If UnReconciledAccountHistory IsNot Nothing AndAlso UnReconciledAccountHistory.Count > 0 Then
                Dim List = (From sm In UnReconciledAccountHistory
                            Select sm.AccountHistoryNo).ToList()
                Dim strAccountHistory = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                ' For each type the set statement is appended before the clear statement. If two
                ' objects shared a key but fell into different groups, the later NULL clear would
                ' win for that row.
                sb.Append(String.Format(UpdateNotReconcile + Condition, DbTable.AccountHistory, DbColumns.ReconciledDate, DBNull.Value, DbColumns.AccountHistoryNo, strAccountHistory))
            End If

            If ReconciledSupplierDownPayment IsNot Nothing AndAlso ReconciledSupplierDownPayment.Count > 0 Then
                Dim List = (From sm In ReconciledSupplierDownPayment
                            Select sm.SupplierDownPaymentNo).ToList()
                Dim strSupplierDownPaymentNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateReconcile + Condition, DbTable.SupplierDownPayment, DbColumns.ReconciledDate, ReconcileDate, DbColumns.SupplierDownPaymentNo, strSupplierDownPaymentNo))
            End If
            If UnReconciledSupplierDownPayment IsNot Nothing AndAlso UnReconciledSupplierDownPayment.Count > 0 Then
                Dim List = (From sm In UnReconciledSupplierDownPayment
                            Select sm.SupplierDownPaymentNo).ToList()
                Dim strSupplierDownPaymentNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateNotReconcile + Condition, DbTable.SupplierDownPayment, DbColumns.ReconciledDate, DBNull.Value, DbColumns.SupplierDownPaymentNo, strSupplierDownPaymentNo))
            End If

            ' Customer down payments are keyed by CustomerDownPaymentNo.
            If ReconciledCustomerDownPayment IsNot Nothing AndAlso ReconciledCustomerDownPayment.Count > 0 Then
                Dim List = (From sm In ReconciledCustomerDownPayment
                            Select sm.CustomerDownPaymentNo).ToList()
                Dim strCustomerDownPaymentNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                ' The shape matches the account-history pair; only the table and key column
                ' constants differ, and they come from DbTable and DbColumns.
                sb.Append(String.Format(UpdateReconcile + Condition, DbTable.CustomerDownPayment, DbColumns.ReconciledDate, ReconcileDate, DbColumns.CustomerDownPaymentNo, strCustomerDownPaymentNo))
            End If
            If UnReconciledCustomerDownPayment IsNot Nothing AndAlso UnReconciledCustomerDownPayment.Count > 0 Then
                Dim List = (From sm In UnReconciledCustomerDownPayment
                            Select sm.CustomerDownPaymentNo).ToList()
                Dim strCustomerDownPaymentNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateNotReconcile + Condition, DbTable.CustomerDownPayment, DbColumns.ReconciledDate, DBNull.Value, DbColumns.CustomerDownPaymentNo, strCustomerDownPaymentNo))
            End If

            ' - Supplier Payment 
            If ReconciledSupplierPayment IsNot Nothing AndAlso ReconciledSupplierPayment.Count > 0 Then
                Dim List = (From sm In ReconciledSupplierPayment
                            Select sm.SupplierPaymentNo).ToList()
                Dim strSupplierPaymentNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateReconcile + Condition, DbTable.SupplierPayment, DbColumns.ReconciledDate, ReconcileDate, DbColumns.SupplierPaymentNo, strSupplierPaymentNo))
            End If
            If UnReconciledSupplierPayment IsNot Nothing AndAlso UnReconciledSupplierPayment.Count > 0 Then
                Dim List = (From sm In UnReconciledSupplierPayment
                            Select sm.SupplierPaymentNo).ToList()
                Dim strSupplierPaymentNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateNotReconcile + Condition, DbTable.SupplierPayment, DbColumns.ReconciledDate, DBNull.Value, DbColumns.SupplierPaymentNo, strSupplierPaymentNo))
            End If

            ' - Customer Payment 
            If ReconciledCustomerPayment IsNot Nothing AndAlso ReconciledCustomerPayment.Count > 0 Then
                Dim List = (From sm In ReconciledCustomerPayment
                            Select sm.CustomerPaymentNo).ToList()
                Dim strCustomerPaymentNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateReconcile + Condition, DbTable.CustomerPayment, DbColumns.ReconciledDate, ReconcileDate, DbColumns.CustomerPaymentNo, strCustomerPaymentNo))
            End If
            If UnReconciledCustomerPayment IsNot Nothing AndAlso UnReconciledCustomerPayment.Count > 0 Then
                Dim List = (From sm In UnReconciledCustomerPayment
                            Select sm.CustomerPaymentNo).ToList()
                Dim strCustomerPaymentNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateNotReconcile + Condition, DbTable.CustomerPayment, DbColumns.ReconciledDate, DBNull.Value, DbColumns.CustomerPaymentNo, strCustomerPaymentNo))
            End If

            ' - Other Payments Payment
            If ReconciledOtherPayment IsNot Nothing AndAlso ReconciledOtherPayment.Count > 0 Then
                Dim List = (From sm In ReconciledOtherPayment
                            Select sm.OtherPaymentNo).ToList()
                Dim strOtherPaymentsNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                ' The table constant is DbTable.OtherPayments while the key column is
                ' OtherPaymentNo. Changing either constant changes this generated SQL.
                sb.Append(String.Format(UpdateReconcile + Condition, DbTable.OtherPayments, DbColumns.ReconciledDate, ReconcileDate, DbColumns.OtherPaymentNo, strOtherPaymentsNo))
            End If
            If UnReconciledOtherPayment IsNot Nothing AndAlso UnReconciledOtherPayment.Count > 0 Then
                Dim List = (From sm In UnReconciledOtherPayment
                            Select sm.OtherPaymentNo).ToList()
                Dim strOtherPaymentsNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateNotReconcile + Condition, DbTable.OtherPayments, DbColumns.ReconciledDate, DBNull.Value, DbColumns.OtherPaymentNo, strOtherPaymentsNo))
            End If

            ' - Other Deposit
            If ReconciledOtherDeposit IsNot Nothing AndAlso ReconciledOtherDeposit.Count > 0 Then
                Dim List = (From sm In ReconciledOtherDeposit
                            Select sm.OtherDepositNo).ToList()
                Dim strOtherDepositNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                ' Deposits use DbTable.OtherDeposits with key column OtherDepositNo, following the
                ' same set-then-clear order.
                sb.Append(String.Format(UpdateReconcile + Condition, DbTable.OtherDeposits, DbColumns.ReconciledDate, ReconcileDate, DbColumns.OtherDepositNo, strOtherDepositNo))
            End If
            If UnReconciledOtherDeposit IsNot Nothing AndAlso UnReconciledOtherDeposit.Count > 0 Then
                Dim List = (From sm In UnReconciledOtherDeposit
                            Select sm.OtherDepositNo).ToList()
                Dim strOtherDepositNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateNotReconcile + Condition, DbTable.OtherDeposits, DbColumns.ReconciledDate, DBNull.Value, DbColumns.OtherDepositNo, strOtherDepositNo))
            End If

            ' - Journal Voucher Detail
            If ReconciledJournalVoucherDetail IsNot Nothing AndAlso ReconciledJournalVoucherDetail.Count > 0 Then
                Dim List = (From sm In ReconciledJournalVoucherDetail
                            Select sm.JournalVoucherDetailNo).ToList()
                Dim strJournalVoucherDetailNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateReconcile + Condition, DbTable.JournalVoucherDetail, DbColumns.ReconciledDate, ReconcileDate, DbColumns.JournalVoucherDetailNo, strJournalVoucherDetailNo))
            End If
            If UnReconciledJournalVoucherDetail IsNot Nothing AndAlso UnReconciledJournalVoucherDetail.Count > 0 Then
                Dim List = (From sm In UnReconciledJournalVoucherDetail
                            Select sm.JournalVoucherDetailNo).ToList()
                Dim strJournalVoucherDetailNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateNotReconcile + Condition, DbTable.JournalVoucherDetail, DbColumns.ReconciledDate, DBNull.Value, DbColumns.JournalVoucherDetailNo, strJournalVoucherDetailNo))
            End If

            ' - Sales
            If ReconciledSales IsNot Nothing AndAlso ReconciledSales.Count > 0 Then
                Dim List = (From sm In ReconciledSales
                            Select sm.SalesNo).ToList()
                Dim strSalesNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                ' Sales and then purchase statements are the last appended, so they run last
                ' within the batch.
                sb.Append(String.Format(UpdateReconcile + Condition, DbTable.Sales, DbColumns.ReconciledDate, ReconcileDate, DbColumns.SalesNo, strSalesNo))
            End If
            If UnReconciledSales IsNot Nothing AndAlso UnReconciledSales.Count > 0 Then
                Dim List = (From sm In UnReconciledSales
                            Select sm.SalesNo).ToList()
                Dim strSalesNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateNotReconcile + Condition, DbTable.Sales, DbColumns.ReconciledDate, DBNull.Value, DbColumns.SalesNo, strSalesNo))
            End If

            ' - Purchase
            If ReconciledPurchase IsNot Nothing AndAlso ReconciledPurchase.Count > 0 Then
                Dim List = (From sm In ReconciledPurchase
                            Select sm.PurchaseNo).ToList()
                Dim strPurchaseNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateReconcile + Condition, DbTable.Purchase, DbColumns.ReconciledDate, ReconcileDate, DbColumns.PurchaseNo, strPurchaseNo))
            End If
            If UnReconciledPurchase IsNot Nothing AndAlso UnReconciledPurchase.Count > 0 Then
                Dim List = (From sm In UnReconciledPurchase
                            Select sm.PurchaseNo).ToList()
                Dim strPurchaseNo = (String.Join("','", List.Select(Function(v) If(v, "").Replace("'", "''")).ToArray()))
                sb.Append(String.Format(UpdateNotReconcile + Condition, DbTable.Purchase, DbColumns.ReconciledDate, DBNull.Value, DbColumns.PurchaseNo, strPurchaseNo))
            End If

            ' The batch is sent only when at least one statement was appended. With no matching
            ' items the method still commits an empty transaction and returns True.
            If sb IsNot Nothing AndAlso sb.ToString().Trim() <> "" Then
                ' All statements travel in one command. The @ReconcileDate parameter is supplied
                ' even when the batch holds only NULL-clearing statements, where nothing
                ' references it.
                ExecuteNonQuery(CommandType.Text, sb.ToString(), {New SqlParameter("@ReconcileDate", ReconcileDate)}, True)
            End If

            ' Commit is reached only if the batch ran without throwing. A failure in any one
            ' table's update diverts to the Catch instead.
            Commit()
            Return True
        Catch ex As Exception
            ' RollBack undoes updates already applied to earlier tables in the batch, so the
            ' tables do not end up partly reconciled.
            RollBack()
            ' Because the Catch has no Return, Visual Basic gives the Function its Boolean
            ' default, False, after the event is raised.
            OnErrorOccured(Me, New ErrorInfo(48, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Stores a room and its additional price levels. IsCommit picks both the log action and
    ''' whether a transaction is begun here: True logs an Insert after BeginTransaction, and False
    ''' logs an Update without opening one. OldObject is passed to InsertLog as the before-state; it
    ''' is ByRef but not reassigned here.
    ''' </summary>
    Public Function SaveRoom(NewRoom As Room, PriceLevel As List(Of RoomAdditionalPriceLevel), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                ' Insert ke Log
                InsertLog(EnumActionType.Insert, NewRoom.RoomNo.ToString(), Nothing, EnumSource.Room, "Rooms", Nothing, OldObject)
                'End Insert ke Log
            Else
                ' Insert ke Log
                InsertLog(EnumActionType.Update, NewRoom.RoomNo.ToString(), Nothing, EnumSource.Room, "Rooms", Nothing, OldObject)
                'End Insert ke Log
            End If
            ' Insert ke tabel Room 
            AddInsertTransactionObject(NewRoom)
            ' Price levels are queued in one bulk call after the room row. An empty PriceLevel
            ' list passes an empty array, while a null list throws and triggers RollBack.
            BulkInsertObject(PriceLevel.ToArray())

            ' Commit is called for both values of IsCommit.
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            ' Error 49 marks a failed room save; as in SaveReconciled, the result is then the
            ' default False.
            OnErrorOccured(Me, New ErrorInfo(49, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "Delete"

    ''' <summary>
    ''' Deletes a room and its additional price-level rows. With IsCommit True it first refuses
    ''' rooms referenced by POS sales and checks delete authorization, then logs and commits. With
    ''' IsCommit False it skips both checks and the log, leaves the queued deletes in the open
    ''' transaction uncommitted and returns True.
    ''' </summary>
    Public Function DeleteRoom(EditedRoom As Room, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        ' User starts as Nothing and is handed only to CheckDeleteAuthorization.
        Dim User As User = Nothing
        If IsCommit = True Then
            ' Validasi
            Dim RecordCount As Double = 0
            ' Counts POSSales rows carrying this RoomNo, with _NOLOCK appended to the table name.
            ' The count runs before any transaction is opened.
            RecordCount = SelectRecord("Count", DbTable.POSSales & _NOLOCK, DbColumns.RoomNo, DbColumns.RoomNo, EditedRoom.RoomNo)

            ' Any single reference blocks deletion. The message names the room and says it cannot
            ' be deleted because it appears in the POS Sales menu, and False is returned before
            ' anything changes.
            If RecordCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Ruangan " & EditedRoom.RoomName & " tidak bisa dihapus karena terdapat di menu POS Sales", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' Authorization is checked only after the POS-sales check passes. A refusal returns
            ' False without raising an error from this method.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Rooms, User) Then
                Return False
            End If
        End If

        Try
            ' The transaction is begun for both IsCommit values, even though only the committing
            ' call commits it.
            BeginTransaction(_TransactionIsoLevel)

            ' The old XML is read before the delete is queued, so it still reflects the stored
            ' room. It is handed back through the ByRef OldObject and used by the log entry below.
            OldObject = GetOldObjectXML(EditedRoom.RoomNo.ToString(), EnumSource.Room)

            AddDeleteTransactionObject(EditedRoom)

            ' The room's price levels are deleted by RoomNo in the same transaction as the room
            ' itself.
            AddDeleteQuery(DbTable.RoomAdditionalPriceLevel, DbColumns.RoomNo, EditedRoom.RoomNo)

            ' Only the committing call writes the Delete log entry and commits.
            If IsCommit = True Then
                InsertLog(EnumActionType.Delete, EditedRoom.RoomNo.ToString(), Nothing, EnumSource.Room, "Rooms", Nothing, OldObject)

                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            ' Error 50 marks a failed delete, and the Function then returns its default False.
            OnErrorOccured(Me, New ErrorInfo(50, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region
End Class
End Namespace
