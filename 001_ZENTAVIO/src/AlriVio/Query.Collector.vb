' Saves and deletes collectors, customer point history, sales teams, warehouses and taxes, and
' bulk-saves or range-deletes import account history rows. Work is queued through the transaction
' helpers inherited from SQLFramework: objects and queries are added, then Commit runs them. In
' the save methods, IsCommit picks the logged action (Insert when True, Update when False) and
' whether a transaction is begun here. In the delete methods, IsCommit decides whether the
' reference checks, the authorization check, the delete log and the commit run at all. On any
' exception a method rolls back, raises OnErrorOccured with a numbered Critical ErrorInfo, and
' returns False.
Imports Newtonsoft.Json
Imports IxroRel
Imports System.Linq.Dynamic
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Save Delete Collector"
    ''' <summary>
    ''' Saves a collector, an optional user and the collector's default phone contact in one unit of
    ''' work. It can refuse a phone number already held by another contact. It returns True only
    ''' after Commit, and False on a duplicate number or an exception.
    ''' </summary>
    Public Function SaveCollector(ByVal NewCollector As Collector, user As User, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            ' BeginTransaction is called only in the Insert branch. In the Update branch no
            ' transaction is begun here, yet the Commit below runs in both branches.
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewCollector.CollectorNo, NewCollector.CollectorID, EnumSource.Collector, "Kolektor", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCollector.CollectorNo, NewCollector.CollectorID, EnumSource.Collector, "Kolektor", , OldObject)
            End If
            ' The user is optional. When it is Nothing, only the collector and its contact are
            ' queued.
            If (user IsNot Nothing) Then
                AddInsertTransactionObject(user)
            End If
            AddInsertTransactionObject(NewCollector)
            ' A phone number that is Nothing, empty or all spaces skips both the duplicate check
            ' and every contact change. Any existing contact is then left as it is.
            If NewCollector.HP IsNot Nothing AndAlso NewCollector.HP.Trim <> "" Then
                If Not _AllowMultipNumberSave Then
                    ' Counts every contact row holding this phone number. The line below subtracts
                    ' this collector's own default collector contacts with the same number, so the
                    ' collector's own record does not count against it. For example, if two rows
                    ' hold the number and one is this collector's default, 2 - 1 = 1 and the save
                    ' is refused. If only its own row holds it, 1 - 1 = 0 and the save goes on.
                    Dim counter As Double = SelectRecord("COUNT", DbTable.Contacts & _NOLOCK, "*", DbColumns.PhoneNumber, NewCollector.HP)
                    counter -= SelectTable(Of Contact)(DbColumns.RefNo & "={0} AND " & DbColumns.IsDefault & "=1 AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Collector & " AND " & DbColumns.PhoneNumber & "={1}", New Object() {NewCollector.CollectorNo, NewCollector.HP}).Count
                    ' A refusal rolls back everything queued so far (log, user, collector),
                    ' reports error number 1 with the collector's name, and returns False.
                    If counter > 0 Then
                        RollBack()
                        OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Kolektor " & NewCollector.CollectorName & " tidak bisa diinput karena duplikat no hp"))
                        Return False
                    End If
                End If
                ' Looks up the collector's default contact by reference number and collector
                ' source. Single quotes are doubled because the number is placed inside a quoted
                ' SQL literal.
                Dim CollectorContact As List(Of Contact) = SelectTable(Of Contact)(DbColumns.RefNo & "='" & Replace(NewCollector.CollectorNo, "'", "''") & "' AND " & DbColumns.IsDefault & "=1 AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Collector)
                ' With no default contact yet, a new one is built from the collector's name and
                ' phone. It is marked default so the lookup above finds it on the next save.
                If CollectorContact.Count = 0 Then
                    Dim NewContact As New Contact
                    NewContact.ContactName = NewCollector.CollectorName
                    ' The new contact number comes from GenerateNo over the contact table's number
                    ' column. It is assigned before commit, so the contact row and any later
                    ' reference to it share the same number.
                    NewContact.ContactNo = GenerateNo(DbTable.Contacts, DbColumns.ContactNo)
                    NewContact.ContactSourceNo = EnumContactSource.Collector
                    NewContact.FileName = Nothing
                    NewContact.IsDefault = True
                    NewContact.PhoneNumber = NewCollector.HP
                    NewContact.RefNo = NewCollector.CollectorNo
                    AddInsertTransactionObject(NewContact)
                Else
                    ' Only the first matching default contact is updated. Any further default rows
                    ' for this collector keep their old name and number.
                    Dim EditedContact As Contact = CollectorContact(0)
                    EditedContact.ContactName = NewCollector.CollectorName
                    EditedContact.PhoneNumber = NewCollector.HP
                    EditedContact.RefNo = NewCollector.CollectorNo
                    EditedContact.IsDefault = True
                    AddUpdateTransactionObject(EditedContact)
                End If
            End If
            ' The user, collector, log and contact changes are all queued before this point, so
            ' they are committed together.
            Commit()
            Return True
        Catch ex As Exception
            ' Error number 17 is shared with SaveHistoryPoint. Because the Catch block has no
            ' Return, the function gives back Boolean's default, False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=17, [ErrorDescription]:=ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a collector. When IsCommit is True, it also deletes the collector's contacts and
    ''' their contact-group rows, and logs the delete. The payment check and the authorization check
    ''' both run before any transaction is begun, so a refusal there needs no rollback.
    ''' </summary>
    Public Function DeleteCollector(ByVal EditedCollector As Collector, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        If IsCommit Then
            Dim counter As Double = 0
            ' A collector that appears on any customer payment row cannot be deleted. Error number
            ' 1 is raised with the collector's name, and False is returned.
            counter = SelectRecord("COUNT", DbTable.CustomerPayment & _NOLOCK, DbColumns.CollectorNo, DbColumns.CollectorNo, EditedCollector.CollectorNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Kolektor " & EditedCollector.CollectorName & " tidak bisa dihapus karena sudah terdapat di menu pelunasan"))
                Return False
            End If
            ' Authorization is asked only after the reference check passes, so a collector that is
            ' in use is refused without a permission check. User starts as Nothing.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Kolektor, User) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The stored state is read into OldObject before the delete is queued. The Delete log
            ' below then records the record as it was. OldObject is ByRef, so the caller receives
            ' it too.
            OldObject = GetOldObjectXML(EditedCollector.CollectorNo, EnumSource.Collector)
            AddDeleteTransactionObject(EditedCollector)
            If IsCommit Then
                ' This lookup has no IsDefault filter, so every collector-sourced contact for this
                ' collector is removed, not only the default one.
                Dim CollectorContacts As List(Of Contact) = SelectTable(Of Contact)(DbColumns.RefNo & "='" & Replace(EditedCollector.CollectorNo, "'", "''") & "' AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Collector)
                ' The guard keeps the IN list below from being built empty. When there are no
                ' contacts, both contact deletes are skipped.
                If CollectorContacts.Count > 0 Then
                    AddDeleteQuery(DbTable.Contacts, DbColumns.RefNo & "='" & Replace(EditedCollector.CollectorNo, "'", "''") & "' AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Collector)
                    Dim ContactNo As String = ""
                    ' Contact numbers are joined unquoted with commas. For example, contacts 5 and
                    ' 9 give the condition " ContactNo In (5,9)", using the column name from
                    ' DbColumns.ContactNo.
                    Dim ListContactNo As IEnumerable(Of String) = CollectorContacts.Select(Function(contactItem) contactItem.ContactNo.ToString)
                    ContactNo = String.Join(",", ListContactNo.ToArray)
                    ContactNo = " " & DbColumns.ContactNo & " In (" & ContactNo & ")"
                    ' Contact-group rows pointing at the removed contacts are queued for delete in
                    ' the same transaction, so they go or stay together with the contacts.
                    AddDeleteQuery(DbTable.ContactGroups, ContactNo)
                End If
                ' The log entry is queued before Commit, so it is written only if the whole delete
                ' succeeds.
                InsertLog(EnumActionType.Delete, EditedCollector.CollectorNo, EditedCollector.CollectorID, EnumSource.Collector, "Kolektor", , OldObject)
                Commit()
            End If
            ' When IsCommit is False, the transaction is begun and the collector delete is queued.
            ' Commit is not called here, and no contacts or log are queued.
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=18, [ErrorDescription]:=ex.Message))
        End Try
    End Function

#End Region

#Region "ImportAccountHistory"

    ''' <summary>
    ''' Bulk-inserts a list of import account history rows. An empty list gives an empty array for
    ''' BulkInsertObject.
    ''' </summary>
    Public Function SaveImportAccountHistory(ByVal NewImportAccountHistory As List(Of ImportAccountHistory), ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
            End If

            ' The list is copied to an array for BulkInsertObject. A transaction is begun above
            ' only when IsCommit is True.
            BulkInsertObject(NewImportAccountHistory.ToArray)
            ' Commit runs whatever IsCommit was. Error number 51 below is shared with
            ' DeleteImportAccountHistory.
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=51, [ErrorDescription]:=ex.Message))
        End Try
    End Function
    ''' <summary>
    ''' Deletes import account history rows for one branch within a RefDate range. A transaction is
    ''' always begun, but it is committed here only when IsCommit is True.
    ''' </summary>
    Public Function DeleteImportAccountHistory(fromDate As Date, ToDate As Date, BrachNo As Integer, ByVal IsCommit As Boolean) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' Both date bounds are inclusive and are formatted with
            ' MySettings.InternationalDateFormat. The branch number goes into the condition
            ' unquoted, as an integer.
            AddDeleteQuery(DbTable.ImportAccountHistory, DbColumns.RefDate & ">='" & fromDate.ToString(MySettings.InternationalDateFormat) & "' and " &
                          DbColumns.RefDate & "<='" & ToDate.ToString(MySettings.InternationalDateFormat) & "' and " &
                          DbColumns.BranchNo & " = " & BrachNo)
            ' With IsCommit False, the queued delete is left uncommitted and True is still
            ' returned.
            If IsCommit Then
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=51, [ErrorDescription]:=ex.Message))
        End Try
    End Function

#End Region

#Region "Save Delete HistoryPoint"
    ''' <summary>
    ''' Records a point history entry and changes the customer's TotalPoint by the entry's Point in
    ''' the same commit, so the history row and the running total move together.
    ''' </summary>
    Public Function SaveHistoryPoint(ByVal NewHistoryPoint As HistoryPoint, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewHistoryPoint.HistoryPointNo.ToString, , EnumSource.HistoryPoint, "HistoryPoint", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewHistoryPoint.HistoryPointNo.ToString, , EnumSource.HistoryPoint, "HistoryPoint", , OldObject)
            End If
            ' Queues an increment of the Customer TotalPoint column for the matching CustomerNo by
            ' NewHistoryPoint.Point. A negative Point lowers the total.
            AddIncrementUpdate(DbTable.Customer, DbColumns.TotalPoint, DbColumns.CustomerNo, DbColumns.CustomerNo, NewHistoryPoint.CustomerNo, NewHistoryPoint.CustomerNo, NewHistoryPoint.Point)
            AddInsertTransactionObject(NewHistoryPoint)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=17, [ErrorDescription]:=ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a point history entry and reverses its effect on the customer's total. Authorization
    ''' is checked only when IsCommit is True, and no reference checks are made.
    ''' </summary>
    Public Function DeleteHistoryPoint(ByVal EditedHistoryPoint As HistoryPoint, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        If IsCommit Then
            ' A refusal here returns False before any transaction is begun.
            If Not CheckDeleteAuthorization(ModuleItemTypes.HistoryPoint, User) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedHistoryPoint.HistoryPointNo.ToString, EnumSource.HistoryPoint)
            ' The entry's points are queued as an increment of 0 - Point. For example, an entry of
            ' 50 points takes 50 off the customer's TotalPoint, undoing what SaveHistoryPoint
            ' added.
            AddIncrementUpdate(DbTable.Customer, DbColumns.TotalPoint, DbColumns.CustomerNo, EditedHistoryPoint.CustomerNo, 0 - EditedHistoryPoint.Point)
            AddDeleteTransactionObject(EditedHistoryPoint)
            If IsCommit Then
                ' The log and the commit, and with them the point reversal and the row delete,
                ' happen only when IsCommit is True.
                InsertLog(EnumActionType.Delete, EditedHistoryPoint.HistoryPointNo.ToString, , EnumSource.HistoryPoint, "HistoryPoint", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=18, [ErrorDescription]:=ex.Message))
        End Try
    End Function

#End Region

#Region "Save Delete SalesTeam"
    ''' <summary>
    ''' Saves a sales team as one queued insert plus its log entry, then commits. Error number 19 is
    ''' shared with SaveWarehouse.
    ''' </summary>
    Public Function SaveSalesTeam(ByVal NewSalesTeam As SalesTeam, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewSalesTeam.SalesTeamNo.ToString, , EnumSource.SalesTeam, "Sales Team", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewSalesTeam.SalesTeamNo.ToString, , EnumSource.SalesTeam, "Sales Team", , OldObject)
            End If
            ' The same AddInsertTransactionObject call is used in both the Insert branch and the
            ' Update branch above.
            AddInsertTransactionObject(NewSalesTeam)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=19, [ErrorDescription]:=ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a sales team. When IsCommit is True, a team that any salesman still belongs to is
    ''' refused, and so is a user without delete authorization.
    ''' </summary>
    Public Function DeleteSalesTeam(ByVal EditedSalesTeam As SalesTeam, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        If IsCommit Then
            Dim counter As Double = 0
            ' Counts salesman rows whose SalesTeamNo matches. Any count above zero blocks the
            ' delete with error number 1.
            counter = SelectRecord("COUNT", DbTable.Salesman & _NOLOCK, DbColumns.SalesTeamNo, DbColumns.SalesTeamNo, EditedSalesTeam.SalesTeamNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Sales Team " & EditedSalesTeam.SalesTeamName & " tidak bisa dihapus karena sudah terdapat di menu salesman"))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.SalesTeam, User) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedSalesTeam.SalesTeamNo.ToString, EnumSource.SalesTeam)
            AddDeleteTransactionObject(EditedSalesTeam)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedSalesTeam.SalesTeamNo.ToString, , EnumSource.SalesTeam, "Sales Team", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=20, [ErrorDescription]:=ex.Message))
        End Try
    End Function

#End Region

#Region "Save Delete Warehouse"
    ''' <summary>
    ''' Saves a warehouse with the same log, queue and commit steps as SaveSalesTeam, and the same
    ''' error number, 19.
    ''' </summary>
    Public Function SaveWarehouse(ByVal NewWarehouse As Warehouse, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewWarehouse.WarehouseNo.ToString, , EnumSource.Warehouse, "Gudang", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewWarehouse.WarehouseNo.ToString, , EnumSource.Warehouse, "Gudang", , OldObject)
            End If
            AddInsertTransactionObject(NewWarehouse)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=19, [ErrorDescription]:=ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a warehouse. When IsCommit is True, it first checks a fixed sequence of tables for
    ''' references. The first table with a match raises error number 1 naming that menu and returns
    ''' False, so the check order decides which message the user sees.
    ''' </summary>
    Public Function DeleteWarehouse(ByVal EditedWarehouse As Warehouse, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        If IsCommit Then
            Dim counter As Double = 0
            ' Purchase, received-item, delivery-order and sales detail rows are matched on their
            ' WarehouseNo column.
            counter = SelectRecord("COUNT", DbTable.PurchaseDetail & _NOLOCK, DbColumns.WarehouseNo, DbColumns.WarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu pembelian"))
                Return False
            End If

            counter = SelectRecord("COUNT", DbTable.ReceivedItemDetail & _NOLOCK, DbColumns.WarehouseNo, DbColumns.WarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu penerimaan barang"))
                Return False
            End If

            counter = SelectRecord("COUNT", DbTable.DeliveryOrderDetail & _NOLOCK, DbColumns.WarehouseNo, DbColumns.WarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu DO"))
                Return False
            End If

            counter = SelectRecord("COUNT", DbTable.SalesDetail & _NOLOCK, DbColumns.WarehouseNo, DbColumns.WarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu penjualan"))
                Return False
            End If

            ' Warehouse transfers are checked on both the source and the destination column. Both
            ' checks report the same transfer menu message.
            counter = SelectRecord("COUNT", DbTable.WarehouseTransfer & _NOLOCK, DbColumns.FromWarehouseNo, DbColumns.FromWarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu mutasi"))
                Return False
            End If
            ' This is the destination-side check for warehouse transfers. A warehouse used only as
            ' a transfer target is still refused.
            counter = SelectRecord("COUNT", DbTable.WarehouseTransfer & _NOLOCK, DbColumns.ToWarehouseNo, DbColumns.ToWarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu mutasi"))
                Return False
            End If

            counter = SelectRecord("COUNT", DbTable.ItemTransferIn & _NOLOCK, DbColumns.WarehouseNo, DbColumns.WarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu barang masuk"))
                Return False
            End If
            ' Item transfer out rows are checked on ToWarehouseNo here and on FromWarehouseNo
            ' next. Item transfer in rows were checked only on WarehouseNo.
            counter = SelectRecord("COUNT", DbTable.ItemTransferOut & _NOLOCK, DbColumns.ToWarehouseNo, DbColumns.ToWarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu barang keluar"))
                Return False
            End If
            counter = SelectRecord("COUNT", DbTable.ItemTransferOut & _NOLOCK, DbColumns.FromWarehouseNo, DbColumns.FromWarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu barang keluar"))
                Return False
            End If
            ' Roles are matched on DefaultWarehouseNo and users on WarehouseNo, so a warehouse set
            ' as a default for a role or a user cannot be removed.
            counter = SelectRecord("COUNT", DbTable.Roles & _NOLOCK, DbColumns.DefaultWarehouseNo, DbColumns.DefaultWarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu role"))
                Return False
            End If
            counter = SelectRecord("COUNT", DbTable.Users & _NOLOCK, DbColumns.WarehouseNo, DbColumns.WarehouseNo, EditedWarehouse.WarehouseNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Gudang " & EditedWarehouse.WarehouseName & " tidak bisa dihapus karena sudah terdapat di menu user"))
                Return False
            End If

            ' Authorization is asked only after every reference check has passed.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Gudang, User) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The warehouse number is passed to GetOldObjectXML as it is, while the log call below
            ' passes it through ToString.
            OldObject = GetOldObjectXML(EditedWarehouse.WarehouseNo, EnumSource.Warehouse)
            AddDeleteTransactionObject(EditedWarehouse)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedWarehouse.WarehouseNo.ToString, , EnumSource.Warehouse, "Gudang", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=20, [ErrorDescription]:=ex.Message))
        End Try
    End Function

#End Region

#Region "Save Delete Tax"
    ''' <summary>
    ''' Saves a tax record with the same log, queue and commit steps as the other save methods,
    ''' under error number 21.
    ''' </summary>
    Public Function SaveTax(ByVal NewTax As Tax, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewTax.TaxNo.ToString, , EnumSource.Tax, "Pajak", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewTax.TaxNo.ToString, , EnumSource.Tax, "Pajak", , OldObject)
            End If
            AddInsertTransactionObject(NewTax)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=21, [ErrorDescription]:=ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a tax. When IsCommit is True, it first refuses a tax still used by a PO, a purchase,
    ''' an SO, a sale, a supplier or a customer, in that order, then checks authorization.
    ''' Exceptions report error number 22.
    ''' </summary>
    Public Function DeleteTax(ByVal EditedTax As Tax, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        If IsCommit Then
            Dim counter As Double = 0
            ' Each check counts rows on the TaxNo column. The first nonzero count raises error
            ' number 1, naming the menu that holds the tax.
            counter = SelectRecord("COUNT", DbTable.PurchaseOrder & _NOLOCK, DbColumns.TaxNo, DbColumns.TaxNo, EditedTax.TaxNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Tax " & EditedTax.TaxName & " tidak bisa dihapus karena sudah terdapat di menu PO"))
                Return False
            End If
            counter = SelectRecord("COUNT", DbTable.Purchase & _NOLOCK, DbColumns.TaxNo, DbColumns.TaxNo, EditedTax.TaxNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Tax " & EditedTax.TaxName & " tidak bisa dihapus karena sudah terdapat di menu Pembelian"))
                Return False
            End If
            counter = SelectRecord("COUNT", DbTable.SalesOrder & _NOLOCK, DbColumns.TaxNo, DbColumns.TaxNo, EditedTax.TaxNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Tax " & EditedTax.TaxName & " tidak bisa dihapus karena sudah terdapat di menu SO"))
                Return False
            End If
            counter = SelectRecord("COUNT", DbTable.Sales & _NOLOCK, DbColumns.TaxNo, DbColumns.TaxNo, EditedTax.TaxNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Tax " & EditedTax.TaxName & " tidak bisa dihapus karena sudah terdapat di menu Penjualan"))
                Return False
            End If
            counter = SelectRecord("COUNT", DbTable.Supplier & _NOLOCK, DbColumns.TaxNo, DbColumns.TaxNo, EditedTax.TaxNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Tax " & EditedTax.TaxName & " tidak bisa dihapus karena sudah terdapat di menu Supplier"))
                Return False
            End If
            counter = SelectRecord("COUNT", DbTable.Customer & _NOLOCK, DbColumns.TaxNo, DbColumns.TaxNo, EditedTax.TaxNo)
            If counter > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=1, [ErrorDescription]:="Tax " & EditedTax.TaxName & " tidak bisa dihapus karena sudah terdapat di menu Pelanggan"))
                Return False
            End If

            ' The authorization check comes last, after all six reference checks have passed.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Pajak, User) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The old state is captured before the delete is queued, so the Delete log keeps the
            ' tax's last stored values.
            OldObject = GetOldObjectXML(EditedTax.TaxNo.ToString, EnumSource.Tax)
            AddDeleteTransactionObject(EditedTax)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedTax.TaxNo.ToString, , EnumSource.Tax, "Pajak", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorType:=ErrorInfo.ErrorType.Critical, [ErrorNumber]:=22, [ErrorDescription]:=ex.Message))
        End Try
    End Function

#End Region
End Class
End Namespace
