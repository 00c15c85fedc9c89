' Saves and deletes supplier types, prospective customers, customers and contacts, using the
' transaction methods inherited from SQLFramework. Each method queues inserts, updates and deletes
' through the inherited Add... calls, writes an audit log entry through InsertLog, and commits. An
' exception inside a method's Try block rolls back, raises OnErrorOccured with a numeric code and
' leaves the function returning False. On saves, the IsCommit flag chooses between the Insert and
' Update log actions and whether a transaction is opened there. On deletes, it decides whether the
' reference checks, the authorization check and the final commit run. Customer and
' prospective-customer saves keep a default phone contact in step with the HP field, and deletes
' remove contacts and their group rows.
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq
Imports System.Data.OleDb
Imports System.Web.HttpUtility
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Text.RegularExpressions
Imports Newtonsoft


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Share Variables"
#End Region

    ''' <summary>
    ''' Saves a supplier type. With IsCommit True it opens a transaction and logs an Insert;
    ''' otherwise it logs an Update and opens none here. In both cases the object is queued through
    ''' AddInsertTransactionObject and Commit is called. An exception rolls back and reports code
    ''' 29, and since no Return runs, the function yields False.
    ''' </summary>
    Public Function SaveSupplierType(ByVal NewSupplierType As SupplierType, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                ' OldObject is passed to the log as received; this method never fills it.
                InsertLog(EnumActionType.Insert, NewSupplierType.SupplierTypeNo.ToString(), Nothing, EnumSource.SupplierType, "Tipe Supplier", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewSupplierType.SupplierTypeNo.ToString(), Nothing, EnumSource.SupplierType, "Tipe Supplier", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewSupplierType)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(29, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a supplier type. Only with IsCommit True does it refuse a type still referenced by a
    ''' Supplier row and check delete authorization, and both checks return False before any
    ''' transaction starts. The transaction is opened in both modes, but Commit runs only with
    ''' IsCommit True, so with False the queued delete stays pending for the caller to commit or
    ''' roll back.
    ''' </summary>
    Public Function DeleteSupplierType(ByVal EditedSupplierType As SupplierType, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        If IsCommit Then
            Dim TotalCheck As Double = 0
            ' Counts supplier rows whose SupplierTypeNo equals this type's number; any nonzero
            ' result, even one supplier of that type, blocks the delete with error code 1.
            TotalCheck = SelectRecord("Count", DbTable.Supplier & _NOLOCK, DbColumns.SupplierTypeNo, DbColumns.SupplierTypeNo, EditedSupplierType.SupplierTypeNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Tipe Supplier " & EditedSupplierType.SupplierTypeName & " tidak bisa dihapus karena terdapat di menu Supplier", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' User is a local left at Nothing; only the returned flag decides whether the delete
            ' goes on.
            If Not CheckDeleteAuthorization(ModuleItemTypes.TipeSupplier, User) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The prior state is read as XML before the delete is queued, so the log below can
            ' carry the record as it was. OldObject is ByRef, so the caller receives it even when
            ' IsCommit is False and no log is written.
            OldObject = GetOldObjectXML(EditedSupplierType.SupplierTypeNo.ToString(), EnumSource.SupplierType)
            AddDeleteTransactionObject(EditedSupplierType)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedSupplierType.SupplierTypeNo.ToString(), Nothing, EnumSource.SupplierType, "Tipe Supplier", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(30, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Saves a prospective customer and keeps its default phone contact in step. IsCommit True
    ''' opens a transaction and logs an Insert if CreateLog is set; False always logs an Update,
    ''' whatever CreateLog says, and opens no transaction. CommitSave False leaves everything queued
    ''' so the caller can add more work before committing. Exceptions report code 31.
    ''' </summary>
    Public Function SaveProspectiveCustomer(ByVal NewCustomer As ProspectiveCustomer, ByRef OldObject As XElement, ByVal IsCommit As Boolean, Optional ByVal CommitSave As Boolean = True, Optional ByVal CreateLog As Boolean = True) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                If CreateLog = True Then
                    InsertLog(EnumActionType.Insert, NewCustomer.ProspectiveCustomerNo.ToString(), Nothing, EnumSource.ProspectiveCustomer, "Prospective Pelanggan", Nothing, OldObject)
                End If

            Else
                InsertLog(EnumActionType.Update, NewCustomer.ProspectiveCustomerNo.ToString(), Nothing, EnumSource.ProspectiveCustomer, "Prospective Pelanggan", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewCustomer)
            ' A blank or missing HP skips both the duplicate check and any contact change, so an
            ' existing default contact is left as it is.
            If Not (NewCustomer.HP Is Nothing OrElse NewCustomer.HP.Trim() = "") Then
                If Not _AllowMultipNumberSave Then
                    Dim Total As Double
                    ' When multiple numbers are not allowed, any existing contact with this phone
                    ' number blocks the save, unless it is one of this prospective customer's own,
                    ' which an edit keeps.
                    Total = SelectRecord("COUNT", DbTable.Contacts & _NOLOCK, "*", DbColumns.PhoneNumber, NewCustomer.HP)
                    Total -= SelectTable(Of Contact)(DbColumns.RefNo & "={0} AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.ProspectiveCustomer & " AND " & DbColumns.PhoneNumber & "={1}", New Object() {CStr(NewCustomer.ProspectiveCustomerNo), NewCustomer.HP}).Count
                    ' Worked example: if three contact rows hold the number and one is this
                    ' prospective customer's own, Total is 3 - 1 = 2 and the save is refused with
                    ' code 1. If the only holder is its own contact, Total is 0 and the save goes
                    ' on.
                    If Total > 0 Then
                        'PERLU DILAKUKAN ROLLBACK KARENA TELAH DILAKUKAN EXECUTE COMMAND SQL
                        RollBack()
                        OnErrorOccured(Me, New ErrorInfo(1, "Prospective Pelanggan " & NewCustomer.ProspectiveCustomerName & " tidak bisa diinput karena duplikat no hp", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If
                End If

                ' Only default contacts (IsDefault = 1) of source ProspectiveCustomer for this
                ' number are looked up; other contacts of the same prospective customer are not
                ' touched.
                Dim ContactList As List(Of Contact) = SelectTable(Of Contact)(DbColumns.RefNo & "='" & CStr(NewCustomer.ProspectiveCustomerNo) & "' AND " &
                                                                          DbColumns.IsDefault & "=1 AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.ProspectiveCustomer, -1, "")
                ' With no default contact, a new one is built with its ContactNo drawn from
                ' GenerateNo over the contacts table. Otherwise the first default found is
                ' overwritten with the current name and number and queued as an update, so a
                ' repeated save does not add a second default.
                If ContactList.Count() = 0 Then
                    Dim Item As New Contact
                    Item.ContactName = NewCustomer.ProspectiveCustomerName
                    Item.ContactNo = GenerateNo(DbTable.Contacts, DbColumns.ContactNo)
                    Item.ContactSourceNo = EnumContactSource.ProspectiveCustomer
                    Item.FileName = Nothing
                    Item.IsDefault = True
                    Item.PhoneNumber = NewCustomer.HP
                    Item.RefNo = NewCustomer.ProspectiveCustomerNo.ToString()
                    AddInsertTransactionObject(Item)
                Else
                    Dim Item As Contact = ContactList(0)
                    Item.ContactName = NewCustomer.ProspectiveCustomerName
                    Item.PhoneNumber = NewCustomer.HP
                    Item.RefNo = NewCustomer.ProspectiveCustomerNo.ToString()
                    Item.IsDefault = True
                    AddUpdateTransactionObject(Item)
                End If
            End If
            ' With CommitSave False the method returns True while the queued work is still
            ' uncommitted.
            If CommitSave Then
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(31, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a prospective customer. With IsCommit True it first refuses one referenced by
    ''' salesman attendance rows and checks delete authorization; later it also removes the contacts
    ''' and their group memberships before logging and committing. With IsCommit False only the
    ''' customer row is queued, and the transaction opened here is left open. Exceptions report code
    ''' 32.
    ''' </summary>
    Public Function DeleteProspectiveCustomer(ByVal EditedCustomer As ProspectiveCustomer, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        If IsCommit Then
            Dim TotalCheck As Double = 0
            TotalCheck = SelectRecord("Count", DbTable.SalesmanAttendences & _NOLOCK, DbColumns.ProspectiveCustomerNo, DbColumns.ProspectiveCustomerNo, EditedCustomer.ProspectiveCustomerNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Prospective Pelanggan " & EditedCustomer.ProspectiveCustomerName & " tidak bisa dihapus karena terdapat di menu Salesman Attendance", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not CheckDeleteAuthorization(ModuleItemTypes.ProspectiveCustomer, User) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedCustomer.ProspectiveCustomerNo.ToString(), EnumSource.ProspectiveCustomer)

            AddDeleteTransactionObject(EditedCustomer)
            If IsCommit Then
                'hapus kontak nya
                Dim ContactList As List(Of Contact) = SelectTable(Of Contact)(DbColumns.RefNo & "='" & CStr(EditedCustomer.ProspectiveCustomerNo) & "' AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.ProspectiveCustomer, -1, "")
                ' Unlike the save path, every contact of this prospective customer is removed
                ' here, default or not. Because the list is checked for being non-empty, the In
                ' list built below is never empty.
                If ContactList.Count > 0 Then
                    AddDeleteQuery(DbTable.Contacts, DbColumns.RefNo & "='" & CStr(EditedCustomer.ProspectiveCustomerNo) & "' AND " & DbColumns.ContactSourceNo & "=" & CStr(EnumContactSource.ProspectiveCustomer))
                    Dim QueryCondition As String = ""
                    ' Example: contacts numbered 12 and 15 give an In list of "12,15", so the
                    ' group rows of both contacts are deleted by one query.
                    Dim strs As IEnumerable(Of String) = From Contact In ContactList Select CStr(Contact.ContactNo)
                    QueryCondition = String.Join(",", strs.ToArray)
                    QueryCondition = " " & DbTable.ContactGroups & "." & DbColumns.ContactNo & " In (" & QueryCondition & ")"
                    AddDeleteQuery(DbTable.ContactGroups, QueryCondition)

                End If
                InsertLog(EnumActionType.Delete, EditedCustomer.ProspectiveCustomerNo.ToString(), Nothing, EnumSource.ProspectiveCustomer, "Prospective Pelanggan", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(32, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Creates or updates the default customer-source contact for a customer's HP and returns it.
    ''' It does not open or commit a transaction itself, so its work joins whatever transaction the
    ''' caller holds. It returns Nothing both when HP is blank, with nothing queued, and when the
    ''' number is already used elsewhere, after rolling back and raising code 1. SaveCustomer tells
    ''' these cases apart by testing HP again.
    ''' </summary>
    Public Function SaveContactList(ByVal newCustomer As Customer) As Contact
        If Not (newCustomer.HP Is Nothing OrElse newCustomer.HP.Trim() = "") Then
            If Not _AllowMultipNumberSave Then
                Dim Total As Double
                Total = SelectRecord("COUNT", DbTable.Contacts & _NOLOCK, "*", DbColumns.PhoneNumber, newCustomer.HP)
                ' The customer's own contacts holding the number, kept on an edit, are no repeat.
                Total -= SelectTable(Of Contact)(DbColumns.RefNo & "={0} AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Customer & " AND " & DbColumns.PhoneNumber & "={1}", New Object() {newCustomer.CustomerNo, newCustomer.HP}).Count
                ' This is the same subtraction as for prospective customers: a count left above
                ' zero means some other record holds the number. CustomerNo is passed here as a
                ' parameter, while the lookup below embeds it with its single quotes doubled.
                If Total > 0 Then
                    'PERLU DILAKUKAN ROLLBACK KARENA TELAH DILAKUKAN EXECUTE COMMAND SQL
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(1, "Pelanggan " & newCustomer.CustomerName & " tidak bisa diinput karena duplikat no hp", ErrorInfo.ErrorType.Critical))
                    Return Nothing
                End If
            End If

            Dim ContactList As List(Of Contact) = SelectTable(Of Contact)(DbColumns.RefNo & "='" & Replace(newCustomer.CustomerNo, "'", "''") & "' AND " &
                                                                          DbColumns.IsDefault & "=1 AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Customer, -1, "")
            Dim Contact As Contact
            ' The contact's RefNo is the customer's number, which is the key DeleteContactList and
            ' the duplicate check use to find the customer's own contacts.
            If ContactList.Count() = 0 Then

                Contact = New Contact
                Contact.ContactName = newCustomer.CustomerName
                Contact.ContactNo = GenerateNo(DbTable.Contacts, DbColumns.ContactNo)
                Contact.ContactSourceNo = EnumContactSource.Customer
                Contact.FileName = Nothing
                Contact.IsDefault = True
                Contact.PhoneNumber = newCustomer.HP
                Contact.RefNo = newCustomer.CustomerNo
                AddInsertTransactionObject(Contact)
            Else
                Contact = ContactList(0)
                Contact.ContactName = newCustomer.CustomerName
                Contact.PhoneNumber = newCustomer.HP
                Contact.RefNo = newCustomer.CustomerNo
                Contact.IsDefault = True
                AddUpdateTransactionObject(Contact)
            End If

            ' The returned Contact is the same instance just queued for insert or update.
            Return Contact
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Queues deletion of all customer-source contacts of a customer and of their contact-group
    ''' rows, and does nothing when there are none. It neither opens nor commits a transaction;
    ''' DeleteCustomer calls it inside its own transaction and does not read its result.
    ''' </summary>
    Public Function DeleteContactList(ByVal EditedCustomer As Customer) As Boolean

        'hapus kontak nya
        Dim ContactList As List(Of Contact) = SelectTable(Of Contact)(DbColumns.RefNo & "='" & Replace(EditedCustomer.CustomerNo, "'", "''") & "' AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Customer, -1, "")
        If ContactList.Count > 0 Then
            ' Contacts are removed by one condition on RefNo and source, but group rows are
            ' removed by the ContactNo values loaded above. The load therefore has to come before
            ' these deletes.
            AddDeleteQuery(DbTable.Contacts, DbColumns.RefNo & "='" & Replace(EditedCustomer.CustomerNo, "'", "''") & "' AND " & DbColumns.ContactSourceNo & "=" & EnumContactSource.Customer)
            Dim QueryCondition As String = ""
            Dim strs As IEnumerable(Of String) = From Contact In ContactList Select CStr(Contact.ContactNo)
            QueryCondition = String.Join(",", strs.ToArray)
            QueryCondition = " " & DbTable.ContactGroups & "." & DbColumns.ContactNo & " In (" & QueryCondition & ")"
            AddDeleteQuery(DbTable.ContactGroups, QueryCondition)
        End If
    End Function

    ''' <summary>
    ''' Saves a customer together with an optional user, fingerprints, detail rows and column
    ''' reference values as one unit. A transaction is opened only when both IsCommit and CommitSave
    ''' are True, and committed only when CommitSave is True, so a caller passing CommitSave False
    ''' must supply and finish the transaction. The Insert log depends on CreateLog; the Update log
    ''' is always written. Exceptions report code 31.
    ''' </summary>
    Public Function SaveCustomer(ByVal NewCustomer As Customer, ByVal user As User, ByVal NewCustFinger As List(Of CustomerFinger), ByVal NewCustomerDetail As List(Of CustomerDetail), ByVal ColumnReferencesValues As List(Of ColumnReferencesValue), ByRef OldObject As XElement, ByVal IsCommit As Boolean, Optional ByVal CommitSave As Boolean = True, Optional ByVal CreateLog As Boolean = True) As Boolean
        Try
            If IsCommit Then
                If CommitSave Then
                    BeginTransaction(_TransactionIsoLevel)
                End If
                If CreateLog Then
                    InsertLog(EnumActionType.Insert, NewCustomer.CustomerNo, NewCustomer.CustomerID, EnumSource.Customer, "Pelanggan", Nothing, OldObject)
                End If
            Else
                InsertLog(EnumActionType.Update, NewCustomer.CustomerNo, NewCustomer.CustomerID, EnumSource.Customer, "Pelanggan", Nothing, OldObject)
            End If
            ' DP and Balance are recomputed from the database rather than taken from the caller.
            ' DP is the sum of DPLeft over this customer's down payments, and Balance is the sum
            ' of MustPay over its sales; for example, down payments with 100 and 50 left give DP
            ' 150.
            NewCustomer.DP = SelectRecord("SUM", DbTable.CustomerDownPayment, DbColumns.DPLeft, DbColumns.CustomerNo, NewCustomer.CustomerNo)
            Dim Balance As Decimal = SelectRecord("SUM", DbTable.Sales, DbColumns.MustPay, DbColumns.CustomerNo, NewCustomer.CustomerNo)
            NewCustomer.Balance = Balance
            ' When a user is given, it is queued ahead of the customer.
            If Not user Is Nothing Then
                AddInsertTransactionObject(user)
            End If
            AddInsertTransactionObject(NewCustomer)
            ' No contact comes back for a blank HP, or for a number already held, in which case
            ' SaveContactList has rolled the transaction back and the save stops.
            If SaveContactList(NewCustomer) Is Nothing AndAlso Not (NewCustomer.HP Is Nothing OrElse NewCustomer.HP.Trim() = "") Then
                Return False
            End If

            ' Each fingerprint is stamped with the customer's number before it is queued, so
            ' callers may pass entries without it. The detail rows and column reference values
            ' below are bulk inserted as given, with no number set here.
            If NewCustFinger IsNot Nothing AndAlso NewCustFinger.Count > 0 Then
                For i = 0 To NewCustFinger.Count - 1
                    Dim _Item As CustomerFinger = NewCustFinger(i)
                    _Item.CustomerNo = NewCustomer.CustomerNo
                    AddInsertTransactionObject(_Item)
                Next
            End If

            If NewCustomerDetail IsNot Nothing AndAlso NewCustomerDetail.Count > 0 Then
                BulkInsertObject(NewCustomerDetail.ToArray())
            End If

            If ColumnReferencesValues IsNot Nothing AndAlso ColumnReferencesValues.Count > 0 Then
                BulkInsertObject(ColumnReferencesValues.ToArray())
            End If


            ' As in the other saves, CommitSave False returns True with the queued work still
            ' uncommitted.
            If CommitSave Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(31, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a customer. With IsCommit True it refuses a customer that still appears in sales,
    ''' POS sales, delivery orders, sales orders, sales returns, customer payments or down payments,
    ''' checking in that order and stopping at the first hit, and then checks authorization. Once
    ''' inside the Try, the row, its details and its column reference values are always queued; the
    ''' rest depends on IsCommit. Exceptions report code 32.
    ''' </summary>
    Public Function DeleteCustomer(ByVal EditedCustomer As Customer, ByVal IsMembershipSystem As Boolean, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        If IsCommit Then
            Dim TotalCheck As Double = 0
            TotalCheck = SelectRecord("COUNT", DbTable.Sales & _NOLOCK, DbColumns.CustomerNo, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pelanggan " & EditedCustomer.CustomerName & " tidak bisa dihapus karena terdapat di menu penjualan", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            TotalCheck = SelectRecord("COUNT", DbTable.POSSales & _NOLOCK, DbColumns.CustomerNo, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pelanggan " & EditedCustomer.CustomerName & " tidak bisa dihapus karena terdapat di menu POS Sales", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            TotalCheck = SelectRecord("COUNT", DbTable.DeliveryOrder & _NOLOCK, DbColumns.CustomerNo, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pelanggan " & EditedCustomer.CustomerName & " tidak bisa dihapus karena terdapat di menu DO", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            TotalCheck = SelectRecord("COUNT", DbTable.SalesOrder & _NOLOCK, DbColumns.CustomerNo, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pelanggan " & EditedCustomer.CustomerName & " tidak bisa dihapus karena terdapat di menu SO", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            TotalCheck = SelectRecord("COUNT", DbTable.SalesReturn & _NOLOCK, DbColumns.CustomerNo, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pelanggan " & EditedCustomer.CustomerName & " tidak bisa dihapus karena terdapat di retur jual", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            TotalCheck = SelectRecord("COUNT", DbTable.CustomerPayment & _NOLOCK, DbColumns.CustomerNo, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pelanggan " & EditedCustomer.CustomerName & " tidak bisa dihapus karena terdapat di menu pelunasan", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            TotalCheck = SelectRecord("COUNT", DbTable.CustomerDownPayment & _NOLOCK, DbColumns.CustomerNo, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pelanggan " & EditedCustomer.CustomerName & " tidak bisa dihapus karena terdapat di menu DP", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.Pelanggan, User) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedCustomer.CustomerNo, EnumSource.Customer)

            ' Column reference values are matched on RefNo against the customer's number, while
            ' detail rows are matched on CustomerNo.
            AddDeleteQuery(DbTable.CustomerDetail, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
            AddDeleteQuery(DbTable.ColumnReferencesValue, DbColumns.RefNo, EditedCustomer.CustomerNo)

            AddDeleteTransactionObject(EditedCustomer)
            ' Without IsCommit, fingerprints are deleted only when IsMembershipSystem is set, and
            ' the transaction stays open for the caller because Commit is not reached.
            If Not IsCommit Then
                If IsMembershipSystem Then
                    AddDeleteQuery(DbTable.CustomerFinger, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
                End If
            End If


            ' With IsCommit, fingerprints are deleted whatever IsMembershipSystem says, together
            ' with customer logs, point history and contacts. Everything is committed after the
            ' log entry is written.
            If IsCommit Then
                AddDeleteQuery(DbTable.CustomerFinger, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
                AddDeleteQuery(DbTable.CustomerLogs, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
                AddDeleteQuery(DbTable.HistoryPoint, DbColumns.CustomerNo, EditedCustomer.CustomerNo)
                DeleteContactList(EditedCustomer)
                InsertLog(EnumActionType.Delete, EditedCustomer.CustomerNo, EditedCustomer.CustomerID, EnumSource.Customer, "Pelanggan", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(32, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a contact and its group memberships. IsCommit chooses an Insert or Update log and
    ''' whether a transaction is opened here, but Commit runs in both cases. For a default contact,
    ''' the number is copied into the HP column of the owning customer, collector, supplier or
    ''' salesman row found by RefNo; default contacts of any other source change no owner row.
    ''' Exceptions report code 31.
    ''' </summary>
    Public Function SaveContact(ByVal NewContact As Contact, ByVal GroupList As List(Of ContactGroup), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewContact.ContactNo.ToString(), Nothing, EnumSource.Contact, "Contact", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewContact.ContactNo.ToString(), Nothing, EnumSource.Contact, "Contact", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewContact)

            If NewContact.IsDefault Then
                If NewContact.ContactSourceNo = EnumContactSource.Customer Then
                    AddUpdateQuery(DbTable.Customer, DbColumns.HP, DbColumns.CustomerNo, NewContact.RefNo, NewContact.PhoneNumber)
                ElseIf NewContact.ContactSourceNo = EnumContactSource.Collector Then
                    AddUpdateQuery(DbTable.Collector, DbColumns.HP, DbColumns.CollectorNo, NewContact.RefNo, NewContact.PhoneNumber)
                ElseIf NewContact.ContactSourceNo = EnumContactSource.Supplier Then
                    AddUpdateQuery(DbTable.Supplier, DbColumns.HP, DbColumns.SupplierNo, NewContact.RefNo, NewContact.PhoneNumber)
                ElseIf NewContact.ContactSourceNo = EnumContactSource.Salesman Then
                    AddUpdateQuery(DbTable.Salesman, DbColumns.HP, DbColumns.SalesmanNo, NewContact.RefNo, NewContact.PhoneNumber)
                End If
            End If

            ' Each membership is rebuilt as a new ContactGroup that carries only the incoming
            ' GroupNo and this contact's number; no other fields of the incoming groups are
            ' copied. A Nothing list adds no memberships.
            If Not GroupList Is Nothing Then
                For i = 0 To GroupList.Count - 1
                    Dim Group As ContactGroup = GroupList(i)
                    Dim NewGroup As New ContactGroup
                    NewGroup.ContactNo = NewContact.ContactNo
                    NewGroup.GroupNo = Group.GroupNo
                    AddInsertTransactionObject(NewGroup)
                Next
            End If

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(31, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a contact and its group memberships. With IsCommit True it refuses when the
    ''' contact's RefNo matches a supplier, customer, salesman or collector key, and then checks
    ''' authorization. Each of these lookups compares RefNo with that table's key whatever the
    ''' contact's source is. Exceptions report code 32.
    ''' </summary>
    Public Function DeleteContact(ByVal EditedContact As Contact, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim User As User = Nothing
        If IsCommit Then
            Dim TotalCheck As Double = 0
            TotalCheck = SelectRecord("COUNT", DbTable.Supplier & _NOLOCK, DbColumns.SupplierNo, DbColumns.SupplierNo, EditedContact.RefNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & EditedContact.ContactName & " tidak bisa dihapus karena terdapat di menu supplier", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            TotalCheck = SelectRecord("COUNT", DbTable.Customer & _NOLOCK, DbColumns.CustomerNo, DbColumns.CustomerNo, EditedContact.RefNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & EditedContact.ContactName & " tidak bisa dihapus karena terdapat di menu pelanggan", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            TotalCheck = SelectRecord("COUNT", DbTable.Salesman & _NOLOCK, DbColumns.SalesmanNo, DbColumns.SalesmanNo, EditedContact.RefNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & EditedContact.ContactName & " tidak bisa dihapus karena terdapat di menu salesman", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            TotalCheck = SelectRecord("COUNT", DbTable.Collector & _NOLOCK, DbColumns.CollectorNo, DbColumns.CollectorNo, EditedContact.RefNo)
            If TotalCheck > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Supplier " & EditedContact.ContactName & " tidak bisa dihapus karena terdapat di menu kolektor", ErrorInfo.ErrorType.Critical))
                Return False
            End If


            If Not CheckDeleteAuthorization(ModuleItemTypes.Contact, User) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedContact.ContactNo.ToString(), EnumSource.Contact)

            AddDeleteTransactionObject(EditedContact)
            AddDeleteQuery(DbTable.ContactGroups, DbColumns.ContactNo, EditedContact.ContactNo)
            If IsCommit Then
                ' With IsCommit, only contacts of source Others are deleted; any other source
                ' rolls back the queued work and returns False without raising an error. With
                ' IsCommit False the source is not checked and the transaction is left open.
                If EditedContact.ContactSourceNo <> EnumContactSource.Others Then
                    RollBack()
                    Return False
                Else
                    InsertLog(EnumActionType.Delete, EditedContact.ContactNo.ToString(), Nothing, EnumSource.Contact, "Contact", Nothing, OldObject)
                    Commit()
                End If
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(32, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

End Class
End Namespace
