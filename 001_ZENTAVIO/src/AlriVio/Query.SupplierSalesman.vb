' Saves and deletes budgets, fixed assets, recurring entries, suppliers and salesmen through the
' SQLFramework base. Each method queues inserts, updates, deletes and balance increments, then
' commits them as one unit. The save methods open a transaction with _TransactionIsoLevel only
' when IsCommit is True, and they still commit at the end (SaveSupplier only if CommitSave). The
' delete methods always open a transaction but write the log and commit only when IsCommit is
' True. Delete methods read the stored record as XML into OldObject before queueing deletes, so
' the audit entry from InsertLog keeps the prior state. Any exception rolls back and raises
' OnErrorOccured with a code specific to the method.
Imports System.Data
Imports ZENTAVIO.IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports ZENTAVIO.AlriVio
Imports System.Linq.Expressions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Anggaran"
    ''' <summary>
    ''' Queues the budget header, then its detail and period rows as bulk inserts, and commits. On
    ''' any exception it rolls back and reports code 9, and the function reaches End Function
    ''' without a Return, so the caller gets False. IsCommit only decides whether a transaction is
    ''' begun here and whether the log records an insert or an update.
    ''' </summary>
    Public Function SaveBudget(NewBudget As Budget, Details As List(Of BudgetDetail), Period As List(Of BudgetPeriod), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewBudget.BudgetNo, "", EnumSource.Budget, "Anggaran Akun", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewBudget.BudgetNo, "", EnumSource.Budget, "Amggaran Akun", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewBudget)
            BulkInsertObject(Details.ToArray)
            BulkInsertObject(Period.ToArray)
            ' Commit runs whether or not a transaction was begun in this call.
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(9, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#Region "Fixed Asset"
    ''' <summary>
    ''' Removes a fixed asset together with its account history and detail rows. Authorization is
    ''' checked only when IsCommit is True, and a refusal returns False before any transaction is
    ''' opened.
    ''' </summary>
    Public Function DeleteFixedAsset(EditedFA As FixedAsset, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        '--check authorization--
        Dim Users As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Asset, Users) Then
                Return False
            End If
        End If
        Try
            ' get values
            BeginTransaction(_TransactionIsoLevel)
            ' The stored state is captured before any delete is queued, so the Delete log entry
            ' written later describes the asset as it was.
            OldObject = GetOldObjectXML(EditedFA.FixedAssetNo, EnumSource.FA)
            ' Account history booked under the asset number is removed in the same transaction as
            ' the asset itself.
            DeleteAccountHistory(EditedFA.FixedAssetNo)

            ' make AddDeleteQuery
            AddDeleteQuery(DbTable.FixedAssetDetails, DbColumns.FixedAssetNo, EditedFA.FixedAssetNo)

            'make TransactionObject
            AddDeleteTransactionObject(EditedFA)

            ' With IsCommit False the queued deletes stay pending, no log is written and nothing
            ' is committed here.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedFA.FixedAssetNo, EditedFA.FixedAssetID, EnumSource.FA, "Asset", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(10, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "Recurring"
    ''' <summary>
    ''' Saves a recurring entry with its schedule rows. Account history is posted right away for
    ''' each row whose due date has already arrived on the server, unless that row is stopped.
    ''' </summary>
    Public Function SaveRecurring(NewRecurring As Recurring, RecurringDetails As List(Of RecurringDetail), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)

                InsertLog(EnumActionType.Insert, NewRecurring.RecurringNo, NewRecurring.RecurringID, EnumSource.Recurring, "Recurring", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewRecurring.RecurringNo, NewRecurring.RecurringID, EnumSource.Recurring, "Recurring", Nothing, OldObject)
            End If

            'make insert TransactionObject
            AddInsertTransactionObject(NewRecurring)

            Dim i As Integer = 1
            ' The due test uses the database server's clock rather than the local machine's.
            Dim Now = GetServerDateTime()

            For i_Recurring = 0 To RecurringDetails.Count - 1
                Dim RecurringDetail As RecurringDetail = RecurringDetails(i_Recurring)
                ' Amount goes through RoundDecimal with 4 places before the row is posted or
                ' stored.
                RecurringDetail.Amount = RoundDecimal(RecurringDetail.Amount, 4)

                ' Only .Date is compared, so the time of day is ignored. Example: with server day
                ' 10, a row due on day 5 gets IsProceed True and a row due on day 20 gets
                ' IsProceed False.
                If RecurringDetail.DueDate.Date <= Now.Date Then
                    RecurringDetail.IsProceed = True
                Else
                    RecurringDetail.IsProceed = False
                End If

                If RecurringDetail.IsProceed = True Then
                    ' Continue For bypasses both the history posting and the row insert at the end
                    ' of the loop, so a due row that is stopped is not saved at all.
                    If (NewRecurring.IsStop AndAlso Now.Date < RecurringDetail.DueDate.Date) OrElse RecurringDetail.IsStop Then
                        Continue For
                    End If

                    ' Posts the row's account history; i holds 1 for every call in this loop.
                    CreateRecurringAccountHistory(NewRecurring, RecurringDetail, i)
                End If

                ' Rows that are not yet due are still stored, with IsProceed False, and no history
                ' is posted for them.
                AddInsertTransactionObject(RecurringDetail)
            Next
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(11, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes a recurring entry, its schedule rows and its account history, and backs the posted
    ''' amounts out of the account balances.
    ''' </summary>
    Public Function DeleteRecurring(EditedRecurring As Recurring, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        '--check authorization--
        Dim Users As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Recurring, Users) Then
                Return False
            End If
        End If
        Try
            ' get values
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedRecurring.RecurringNo, EnumSource.Recurring)
            ' History rows are read before their delete is queued, because the loop below needs
            ' their debit and credit amounts to reverse the balances. Doubling the quote keeps a
            ' number that contains an apostrophe inside the SQL literal.
            Dim AccountHisotry = SelectTable(Of AccountHistory)(DbColumns.RefNo + "='" + Replace(EditedRecurring.RecurringNo, "'", "''") + "'", -1, "")

            ' make AddDeleteQuery
            AddDeleteQuery(DbTable.RecurringDetails, DbColumns.RecurringNo, EditedRecurring.RecurringNo)
            AddDeleteQuery(DbTable.AccountHistory, DbColumns.RefNo, EditedRecurring.RecurringNo)

            'make TransactionObject
            AddDeleteTransactionObject(EditedRecurring)

            For i_Revert = 0 To AccountHisotry.Count - 1
                Dim accountRevert = AccountHisotry(i_Revert)

                accountRevert.Debit = RoundDecimal(accountRevert.Debit, 4)
                accountRevert.Credit = RoundDecimal(accountRevert.Credit, 4)

                ' Reversal mirrors posting: a debit is taken off the account's Balance and off its
                ' parents through UpdateParentAccount, and a credit is added back. Example: a
                ' history row with Debit 250 and Credit 0 queues an increment of -250 on that
                ' account and its parents. The credit branch is skipped because the amount is
                ' zero.
                If Not accountRevert.Debit = 0 Then
                    AddIncrementUpdate(DbTable.Account, DbColumns.Balance, DbColumns.AccountNo, accountRevert.AccountNo, -accountRevert.Debit)
                    UpdateParentAccount(accountRevert.AccountNo, -accountRevert.Debit)
                End If
                If Not accountRevert.Credit = 0 Then
                    AddIncrementUpdate(DbTable.Account, DbColumns.Balance, DbColumns.AccountNo, accountRevert.AccountNo, accountRevert.Credit)
                    UpdateParentAccount(accountRevert.AccountNo, accountRevert.Credit)
                End If
            Next

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedRecurring.RecurringNo, EditedRecurring.RecurringID, EnumSource.Recurring, "Recurring", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(12, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "Supplier"
    ''' <summary>
    ''' Saves a supplier with its bank accounts and custom column values, recomputes its down
    ''' payment and balance from stored transactions, and keeps its default phone contact in step.
    ''' CommitSave False leaves everything queued without committing. CreateLog only affects the
    ''' insert log written when IsCommit is True.
    ''' </summary>
    Public Function SaveSupplier(NewSupplier As Supplier, SupplierBankAccount As List(Of SupplierBank), ColumnReferencesValues As List(Of ColumnReferencesValue), ByRef OldObject As XElement, IsCommit As Boolean, Optional CommitSave As Boolean = True, Optional CreateLog As Boolean = True) As Boolean
        If IsCommit Then
        End If
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                If CreateLog Then
                    InsertLog(EnumActionType.Insert, NewSupplier.SupplierNo, NewSupplier.SupplierID, EnumSource.Supplier, "Supplier", Nothing, OldObject)
                End If

            Else
                InsertLog(EnumActionType.Update, NewSupplier.SupplierNo, NewSupplier.SupplierID, EnumSource.Supplier, "Supplier", Nothing, OldObject)
            End If

            ' DP and Balance from the caller are overwritten. DP becomes the sum of DPLeft over
            ' the supplier's down payments, and Balance becomes the sum of MustPay over its
            ' purchases.
            NewSupplier.DP = SelectRecord("SUM", DbTable.SupplierDownPayment, DbColumns.DPLeft, DbColumns.SupplierNo, NewSupplier.SupplierNo)
            NewSupplier.DP = RoundDecimal(NewSupplier.DP, 4)
            Dim Balance As Decimal = SelectRecord("SUM", DbTable.Purchase, DbColumns.MustPay, DbColumns.SupplierNo, NewSupplier.SupplierNo)
            Balance = RoundDecimal(Balance, 4)
            NewSupplier.Balance = Balance
            NewSupplier.OpeningBalance = RoundDecimal(NewSupplier.OpeningBalance, 4)
            NewSupplier.LimitBalance = RoundDecimal(NewSupplier.LimitBalance, 4)
            AddInsertTransactionObject(NewSupplier)

            ' A missing or blank HP skips both the duplicate check and the contact update, so an
            ' existing contact keeps its old number.
            If NewSupplier.HP IsNot Nothing AndAlso NewSupplier.HP.Trim <> "" Then
                'check if number phone is duplicate
                If Not _AllowMultipNumberSave Then
                    ' Counts contacts with the same number, leaving out this supplier's own
                    ' supplier contacts; phone and supplier number are passed as the {0} and {1}
                    ' parameters. Example: if a salesman contact already holds the number, the
                    ' count is 1 and the save is refused.
                    Dim isExist As Double = SelectTable(Of Contact)(DbColumns.PhoneNumber & "={0} AND NOT (" & DbColumns.RefNo & "={1} AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Supplier & ")", New Object() {NewSupplier.HP, NewSupplier.SupplierNo}).Count
                    If isExist > 0 Then
                        ' RollBack discards the work queued so far, and the method returns False
                        ' directly rather than through the Catch block.
                        RollBack()
                        OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & NewSupplier.SupplierName & " tidak bisa diinput karena duplikat no hp", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If
                End If
                'check contact
                Dim Contact = SelectTable(Of Contact)(DbColumns.RefNo & "='" & Replace(NewSupplier.SupplierNo, "'", "''") & "' AND " & DbColumns.IsDefault & "=1 AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Supplier, -1, "")
                ' Only the default contact for this supplier is matched. With none, a new default
                ' contact is created with a generated number; otherwise the first match is updated
                ' to the current name and phone.
                If Contact.Count = 0 Then
                    Dim NewContact = New Contact
                    NewContact.ContactName = NewSupplier.SupplierName
                    NewContact.ContactNo = GenerateNo(DbTable.Contacts, DbColumns.ContactNo)
                    NewContact.ContactSourceNo = EnumContactSource.Supplier
                    NewContact.FileName = Nothing
                    NewContact.IsDefault = True
                    NewContact.PhoneNumber = NewSupplier.HP
                    NewContact.RefNo = NewSupplier.SupplierNo

                    AddInsertTransactionObject(NewContact)
                Else
                    Dim currentContact = Contact(0)
                    currentContact.ContactName = NewSupplier.SupplierName
                    currentContact.PhoneNumber = NewSupplier.HP
                    currentContact.RefNo = NewSupplier.SupplierNo
                    currentContact.IsDefault = True

                    AddUpdateTransactionObject(currentContact)
                End If
            End If

            ' Bank and column-value rows are bulk inserted only when a non-empty list is given; a
            ' Nothing list is treated like an empty one.
            If SupplierBankAccount IsNot Nothing AndAlso SupplierBankAccount.Count > 0 Then
                BulkInsertObject(SupplierBankAccount.ToArray)
            End If

            If ColumnReferencesValues IsNot Nothing AndAlso ColumnReferencesValues.Count > 0 Then
                BulkInsertObject(ColumnReferencesValues.ToArray)
            End If
            ' With CommitSave False nothing is committed here and the queued work stays open.
            If CommitSave Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(13, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes a supplier unless it is referenced by purchases, received items, purchase orders,
    ''' purchase returns, supplier payments or supplier down payments. The usage checks and the
    ''' authorization run only when IsCommit is True. The first table with a match stops the method
    ''' with its own message and returns False.
    ''' </summary>
    Public Function DeleteSupplier(EditedSupplier As Supplier, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        'check supplier usage
        Dim Users As User = Nothing
        If IsCommit Then
            Dim isExist As Double = 0
            ' Each check counts rows for the supplier number, with _NOLOCK appended to the table
            ' name, before any transaction is opened.
            isExist = SelectRecord("COUNT", DbTable.Purchase & _NOLOCK, DbColumns.SupplierNo, DbColumns.SupplierNo, EditedSupplier.SupplierNo)
            If isExist > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & EditedSupplier.SupplierName & " tidak bisa dihapus karena sudah terdapat di menu pembelian", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            isExist = SelectRecord("COUNT", DbTable.ReceivedItem & _NOLOCK, DbColumns.SupplierNo, DbColumns.SupplierNo, EditedSupplier.SupplierNo)
            If isExist > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & EditedSupplier.SupplierName & " tidak bisa dihapus karena sudah terdapat di menu penerimaan barang", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            isExist = SelectRecord("COUNT", DbTable.PurchaseOrder & _NOLOCK, DbColumns.SupplierNo, DbColumns.SupplierNo, EditedSupplier.SupplierNo)
            If isExist > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & EditedSupplier.SupplierName & " tidak bisa dihapus karena sudah terdapat di menu PO", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            isExist = SelectRecord("COUNT", DbTable.PurchaseReturn & _NOLOCK, DbColumns.SupplierNo, DbColumns.SupplierNo, EditedSupplier.SupplierNo)
            If isExist > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & EditedSupplier.SupplierName & " tidak bisa dihapus karena sudah terdapat di menu retur beli", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            isExist = SelectRecord("COUNT", DbTable.SupplierPayment & _NOLOCK, DbColumns.SupplierNo, DbColumns.SupplierNo, EditedSupplier.SupplierNo)
            If isExist > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & EditedSupplier.SupplierName & " tidak bisa dihapus karena sudah terdapat di menu pembayaran supplier", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            isExist = SelectRecord("COUNT", DbTable.SupplierDownPayment & _NOLOCK, DbColumns.SupplierNo, DbColumns.SupplierNo, EditedSupplier.SupplierNo)
            If isExist > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & EditedSupplier.SupplierName & " tidak bisa dihapus karena sudah terdapat di menu DP Pembelian", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.Supplier, Users) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedSupplier.SupplierNo, EnumSource.Supplier)
            ' Bank rows, custom column values and the supplier record are deleted in every case;
            ' contacts are handled only when IsCommit is True.
            AddDeleteQuery(DbTable.SupplierBank, DbColumns.SupplierNo, EditedSupplier.SupplierNo)
            AddDeleteQuery(DbTable.ColumnReferencesValue, DbColumns.RefNo, EditedSupplier.SupplierNo)
            AddDeleteTransactionObject(EditedSupplier)
            If IsCommit Then
                Dim Contact = SelectTable(Of Contact)(DbColumns.RefNo & "='" & Replace(EditedSupplier.SupplierNo, "'", "''") & "' AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Supplier, -1, "")
                If Contact.Count > 0 Then
                    ' The filter covers every contact of the supplier, not only the default one;
                    ' their group memberships are deleted next.
                    AddDeleteQuery(DbTable.Contacts, DbColumns.RefNo & "='" & Replace(EditedSupplier.SupplierNo, "'", "''") & "' AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Supplier)
                    Dim ContactNo As String = ""
                    Dim ContactNos As IEnumerable(Of String) = Contact.Select(Function(x) x.ContactNo)
                    ContactNo = String.Join(",", ContactNos.ToArray)
                    ' Example: contact numbers A1 and A2 produce the filter " <ContactGroups
                    ' table>.<ContactNo column> In (A1,A2)", which is passed as built to
                    ' AddDeleteQuery.
                    ContactNo = " " & DbTable.ContactGroups & "." & DbColumns.ContactNo & " In (" & ContactNo & ")"
                    AddDeleteQuery(DbTable.ContactGroups, ContactNo)
                End If
                InsertLog(EnumActionType.Delete, EditedSupplier.SupplierNo, EditedSupplier.SupplierID, EnumSource.Supplier, "Supplier", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(14, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "Salesman"
    ''' <summary>
    ''' Saves a salesman, optionally inserting a linked user. The salesman is placed one level below
    ''' its parent in the hierarchy, and its default phone contact is kept in step.
    ''' </summary>
    Public Function SaveSalesman(NewSalesman As Salesman, user As User, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewSalesman.SalesmanNo, NewSalesman.SalesmanID, EnumSource.Salesman, "Salesman", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewSalesman.SalesmanNo, NewSalesman.SalesmanID, EnumSource.Salesman, "Salesman", Nothing, OldObject)
            End If
            ' The user record is inserted only when one is passed.
            If Not user Is Nothing Then
                AddInsertTransactionObject(user)
            End If
            Dim ParentSalesman As Salesman = Nothing
            ' An unknown parent number is cleared, and the salesman becomes a root at level 0. A
            ' known parent gets its TotalChild raised by 1. Example: a parent at LevelNo 2 gives
            ' the new salesman LevelNo 3.
            If NewSalesman.SalesmanParentNo IsNot Nothing Then
                ParentSalesman = SelectObject(Of Salesman)(DbColumns.SalesmanNo, NewSalesman.SalesmanParentNo, "")
                If ParentSalesman Is Nothing Then
                    NewSalesman.SalesmanParentNo = Nothing
                    NewSalesman.LevelNo = 0
                Else
                    ' When the parent's LevelNo is DBNull, only the parent's copy in memory is set
                    ' to 0; NewSalesman.LevelNo keeps whatever value it already had.
                    If IsDBNull(ParentSalesman.LevelNo) Then
                        ParentSalesman.LevelNo = 0
                    Else
                        NewSalesman.LevelNo = ParentSalesman.LevelNo + 1
                    End If

                    ' TotalChild is the count that DeleteSalesman reads when it refuses to delete
                    ' a salesman that still has children.
                    AddIncrementUpdate(DbTable.Salesman, DbColumns.TotalChild, DbColumns.SalesmanNo, NewSalesman.SalesmanParentNo, 1)
                End If
            End If
            AddInsertTransactionObject(NewSalesman)
            If NewSalesman.HP IsNot Nothing AndAlso NewSalesman.HP.Trim <> "" Then
                'check if number phone is duplicate
                If Not _AllowMultipNumberSave Then
                    ' Same duplicate-number rule as for suppliers, leaving out this salesman's own
                    ' salesman contacts.
                    Dim isExist As Double = SelectTable(Of Contact)(DbColumns.PhoneNumber & "={0} AND NOT (" & DbColumns.RefNo & "={1} AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Salesman & ")", New Object() {NewSalesman.HP, NewSalesman.SalesmanNo}).Count
                    If isExist > 0 Then
                        RollBack()
                        OnErrorOccured(Me, New ErrorInfo(1, "Salesman " & NewSalesman.SalesmanName & " tidak bisa diinput karena duplikat no hp", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If
                End If
                'check contact
                Dim Contact = SelectTable(Of Contact)(DbColumns.RefNo & "='" & Replace(NewSalesman.SalesmanNo, "'", "''") & "' AND " & DbColumns.IsDefault & "=1 AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Salesman, -1, "")
                ' Same default-contact insert-or-update as for suppliers, using the salesman
                ' contact source.
                If Contact.Count = 0 Then
                    Dim NewContact = New Contact
                    NewContact.ContactName = NewSalesman.SalesmanName
                    NewContact.ContactNo = GenerateNo(DbTable.Contacts, DbColumns.ContactNo)
                    NewContact.ContactSourceNo = EnumContactSource.Salesman
                    NewContact.FileName = Nothing
                    NewContact.IsDefault = True
                    NewContact.PhoneNumber = NewSalesman.HP
                    NewContact.RefNo = NewSalesman.SalesmanNo

                    AddInsertTransactionObject(NewContact)
                Else
                    Dim currentContact = Contact(0)
                    currentContact.ContactName = NewSalesman.SalesmanName
                    currentContact.PhoneNumber = NewSalesman.HP
                    currentContact.RefNo = NewSalesman.SalesmanNo
                    currentContact.IsDefault = True

                    AddUpdateTransactionObject(currentContact)
                End If

            End If
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(15, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes a salesman unless it appears in sales, customers, attendance or prospective
    ''' customers, or still has children according to TotalChild. These checks and the authorization
    ''' run only when IsCommit is True.
    ''' </summary>
    Public Function DeleteSalesman(EditedSalesman As Salesman, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        'check salesman usage
        Dim Users As User = Nothing
        If IsCommit Then
            Dim isExist As Double = 0
            isExist = SelectRecord("Count", DbTable.Sales & _NOLOCK, DbColumns.SalesmanNo, DbColumns.SalesmanNo, EditedSalesman.SalesmanNo)
            If isExist > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Salesman " & EditedSalesman.SalesmanName & " tidak bisa dihapus karena sudah terdapat di menu penjualan", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            isExist = SelectRecord("Count", DbTable.Customer & _NOLOCK, DbColumns.SalesmanNo, DbColumns.SalesmanNo, EditedSalesman.SalesmanNo)

            If isExist > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Salesman " & EditedSalesman.SalesmanName & " tidak bisa dihapus karena sudah terdapat di menu pelanggan", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            isExist = SelectRecord("Count", DbTable.SalesmanAttendences & _NOLOCK, DbColumns.SalesmanNo, DbColumns.SalesmanNo, EditedSalesman.SalesmanNo)
            If isExist > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Salesman " & EditedSalesman.SalesmanName & " tidak bisa dihapus karena sudah terdapat di menu salesman attendance", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' TotalChild is read from the passed object, not from a fresh database read.
            If EditedSalesman.TotalChild > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Salesman " & EditedSalesman.SalesmanName & " tidak bisa dihapus karena merupakan induk salesman lainnya", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            Dim isUsed As Double = SelectRecord("COUNT", DbTable.ProspectiveCustomer & _NOLOCK, DbColumns.SalesmanNo, DbColumns.SalesmanNo, EditedSalesman.SalesmanNo)
            If isUsed > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Salesman " & EditedSalesman.SalesmanName & " tidak bisa dihapus karena sudah terdapat di menu prospective customer", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.Salesman, Users) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedSalesman.SalesmanNo, EnumSource.Salesman)
            ' The stored record is re-read by the salesman's own number, so the parent link comes
            ' from the database. That parent's TotalChild is then lowered by 1, undoing the
            ' increment made by SaveSalesman.
            Dim ParentSalesman As Salesman = SelectObject(Of Salesman)(DbColumns.SalesmanNo, EditedSalesman.SalesmanNo, "")
            If ParentSalesman IsNot Nothing Then
                If Not ParentSalesman.SalesmanParentNo Is Nothing Then
                    AddIncrementUpdate(DbTable.Salesman, DbColumns.TotalChild, DbColumns.SalesmanNo, ParentSalesman.SalesmanParentNo, -1)
                End If
            End If
            AddDeleteTransactionObject(EditedSalesman)
            ' As with suppliers, all of the salesman's contacts and their group memberships are
            ' removed, but only when IsCommit is True.
            If IsCommit Then
                Dim Contact = SelectTable(Of Contact)(DbColumns.RefNo & "='" & Replace(EditedSalesman.SalesmanNo, "'", "''") & "' AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Salesman, -1, "")
                If Contact.Count > 0 Then
                    AddDeleteQuery(DbTable.Contacts, DbColumns.RefNo & "='" & Replace(EditedSalesman.SalesmanNo, "'", "''") & "' AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Salesman)
                    Dim ContactNo As String = ""
                    Dim ContactNos As IEnumerable(Of String) = Contact.Select(Function(x) x.ContactNo)
                    ContactNo = String.Join(",", ContactNos.ToArray)
                    ContactNo = " " & DbTable.ContactGroups & "." & DbColumns.ContactNo & " In (" & ContactNo & ")"
                    AddDeleteQuery(DbTable.ContactGroups, ContactNo)
                End If

                InsertLog(EnumActionType.Delete, EditedSalesman.SalesmanNo, EditedSalesman.SalesmanID, EnumSource.Salesman, "Salesman", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(16, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
End Class
End Namespace
