' Adds save and delete routines to the Query data layer for groups, cost centers, currencies,
' ticket departments, voucher types, ticket categories and tickets, all built on the inherited
' transaction helpers. Each delete works in three steps when IsCommit is True. It first refuses if
' a dependent table still references the record, then checks delete authorization, and only then
' opens a transaction. Inside the transaction it captures the current record as XML into the
' caller's OldObject and adds the delete. It logs and commits only when IsCommit is True. Each
' save chooses an Update or Insert log entry from IsCommit, adds the object and commits; any
' exception rolls back, raises OnErrorOccured and returns False.
Imports System.Xml.Linq
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text.RegularExpressions
Imports IxroRel.AdoNetOOP
Imports System.Web.Script.Serialization
Imports System.Windows.Forms
Imports System.Drawing

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Group"
    ''' <summary>
    ''' IsCommit selects the log action. When True, this method opens its own transaction and logs
    ''' an Update. When False, it logs an Insert without calling BeginTransaction here. In both
    ''' cases the object is added and Commit is called.
    ''' </summary>
    Public Function SaveGroup(NewGroup As Group, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If (IsCommit) Then
        End If

        Try


            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                ' OldObject is passed through as the caller supplied it, so the log can record the
                ' state before this save.
                InsertLog(EnumActionType.Update, NewGroup.GroupNo.ToString(), Nothing, EnumSource.Group, "Group", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Insert, NewGroup.GroupNo.ToString(), Nothing, EnumSource.Group, "Group", Nothing, OldObject)
            End If

            ' The same call is used for both new and edited groups. Only the log action recorded
            ' above tells the two apart.
            AddInsertTransactionObject(NewGroup)

            Commit()

            Return True
        Catch ex As Exception
            ' OnErrorOccured carries the exception message, and the False return lets the caller
            ' tell failure from success.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reference and authorization checks run only when IsCommit is True, so a False call skips
    ''' straight to the transactional delete. For example, if ContactGroups holds 2 rows with this
    ''' GroupNo, Count is 2, the error is raised and False is returned before any transaction is
    ''' opened.
    ''' </summary>
    Public Function DeleteGroup(ByVal EditedGroup As Group, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim Cekauthorization As User = Nothing
        If IsCommit Then
            Dim Count As Double = 0
            Count = SelectRecord("Count", DbTable.ContactGroups & _NOLOCK, DbColumns.GroupNo, DbColumns.GroupNo, EditedGroup.GroupNo)
            If Count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Grup " & EditedGroup.GroupName & " tidak bisa dihapus karena terdapat di menu contact", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' Authorization is checked after the reference check. A group that is still in use is
            ' therefore reported as in use even to a user who may not delete it.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Group, Cekauthorization) Then
                Return False
            End If

        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The current record is read as XML inside the transaction and before the delete is
            ' added. This way the ByRef OldObject returned to the caller, and the log entry, hold
            ' the row as it was.
            OldObject = GetOldObjectXML(EditedGroup.GroupNo.ToString(), EnumSource.Group)
            AddDeleteTransactionObject(EditedGroup)


            ' With IsCommit False, the delete stays in the transaction this method opened,
            ' uncommitted, and no log entry is written here. True is still returned.
            If (IsCommit) Then
                InsertLog(EnumActionType.Delete, EditedGroup.GroupNo.ToString(), Nothing, EnumSource.Group, "Group", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

#Region "Cost Center"
    ''' <summary>
    ''' Follows the same IsCommit rule as SaveGroup: True opens a transaction and logs Update, False
    ''' logs Insert. The add and Commit run either way.
    ''' </summary>
    Public Function SaveCostCenter(NewCostCenter As CostCenter, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If (IsCommit) Then
        End If

        Try


            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Update, NewCostCenter.CostCenterNo.ToString(), Nothing, EnumSource.CostCenter, "Cost Center", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Insert, NewCostCenter.CostCenterNo.ToString(), Nothing, EnumSource.CostCenter, "Cost Center", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewCostCenter)

            Commit()

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(33, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' A cost center is blocked from deletion while any AccountHistory row references its
    ''' CostCenterNo. This check and authorization run only when IsCommit is True.
    ''' </summary>
    Public Function DeleteCostCenter(ByVal EditedCostCenter As CostCenter, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim Cekauthorization As User = Nothing
        If IsCommit Then
            Dim Count As Double = 0
            Count = SelectRecord("Count", DbTable.AccountHistory & _NOLOCK, DbColumns.CostCenterNo, DbColumns.CostCenterNo, EditedCostCenter.CostCenterNo)
            If Count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Cost Center " & EditedCostCenter.CostCenterName & " tidak bisa dihapus karena terdapat di menu account history", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.CostCenter, Cekauthorization) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The XML snapshot is taken before AddDeleteTransactionObject. Reversing the order
            ' could capture the record after it is removed.
            OldObject = GetOldObjectXML(EditedCostCenter.CostCenterNo.ToString(), EnumSource.CostCenter)
            AddDeleteTransactionObject(EditedCostCenter)


            If (IsCommit) Then
                InsertLog(EnumActionType.Delete, EditedCostCenter.CostCenterNo.ToString(), Nothing, EnumSource.CostCenter, "Cost Center", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(34, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

#Region "Currency"
    ''' <summary>
    ''' Same pattern as the other saves. The log entry uses the label "Mata Uang" under
    ''' EnumSource.Currency.
    ''' </summary>
    Public Function SaveCurrency(NewCurrency As Currency, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If (IsCommit) Then
        End If

        Try


            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Update, NewCurrency.CurrencyNo.ToString(), Nothing, EnumSource.Currency, "Mata Uang", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Insert, NewCurrency.CurrencyNo.ToString(), Nothing, EnumSource.Currency, "Mata Uang", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewCurrency)

            Commit()

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(35, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The supplier and customer tables are checked in order, and the first hit returns False. For
    ''' example, if 2 suppliers use the currency, the supplier message is raised and the customer
    ''' table is never queried.
    ''' </summary>
    Public Function DeleteCurrency(ByVal EditedCurrency As Currency, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim Cekauthorization As User = Nothing
        If IsCommit Then
            Dim Count As Double = 0
            Count = SelectRecord("Count", DbTable.Supplier & _NOLOCK, DbColumns.CurrencyNo, DbColumns.CurrencyNo, EditedCurrency.CurrencyNo)
            If Count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Mata uang " & EditedCurrency.CurrencyName & " tidak bisa dihapus karena terdapat di menu supplier", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' Count is reused, and it is overwritten here only because the supplier count was 0.
            Count = SelectRecord("Count", DbTable.Customer & _NOLOCK, DbColumns.CurrencyNo, DbColumns.CurrencyNo, EditedCurrency.CurrencyNo)
            If Count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Mata uang " & EditedCurrency.CurrencyName & " tidak bisa dihapus karena terdapat di menu pelanggan", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.MataUang, Cekauthorization) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedCurrency.CurrencyNo.ToString(), EnumSource.Currency)
            AddDeleteTransactionObject(EditedCurrency)


            If (IsCommit) Then
                InsertLog(EnumActionType.Delete, EditedCurrency.CurrencyNo.ToString(), Nothing, EnumSource.Currency, "Mata Uang", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(36, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

#End Region

#Region "Ticket Department"
    ''' <summary>
    ''' A department is blocked while it appears as a target in TicketDepartmentto or as a source in
    ''' TicketFromDepartment. Both checks raise the same message, so the text does not say which
    ''' table matched.
    ''' </summary>
    Public Function DeleteTicketDepartment(ByVal EditedTicketDepartment As TicketDepartment, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim Cekauthorization As User = Nothing
        If IsCommit Then
            Dim Count As Double = 0
            Count = SelectRecord("Count", DbTable.TicketDepartmentto & _NOLOCK, DbColumns.ToTicketDepartmentNo, DbColumns.ToTicketDepartmentNo, EditedTicketDepartment.TicketDepartmentNo)
            If Count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Ticket Department " & EditedTicketDepartment.TicketDepartmentName & " tidak bisa dihapus karena terdapat di menu ticket department", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' Reached only when the first count is 0. A department referenced in both tables stops
            ' at the first check.
            Count = SelectRecord("Count", DbTable.TicketFromDepartment & _NOLOCK, DbColumns.FromDepartmentNo, DbColumns.FromDepartmentNo, EditedTicketDepartment.TicketDepartmentNo)
            If Count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Ticket Department " & EditedTicketDepartment.TicketDepartmentName & " tidak bisa dihapus karena terdapat di menu ticket department", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.TicketDepartment, Cekauthorization) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedTicketDepartment.TicketDepartmentNo.ToString(), EnumSource.TicketDepartment)
            AddDeleteTransactionObject(EditedTicketDepartment)
            ' Detail rows are removed by TicketDepartmentNo in the same transaction as the
            ' department. They commit or roll back together.
            AddDeleteQuery(DbTable.TicketDepartmentDetail, DbColumns.TicketDepartmentNo, EditedTicketDepartment.TicketDepartmentNo)


            If (IsCommit) Then
                InsertLog(EnumActionType.Delete, EditedTicketDepartment.TicketDepartmentNo.ToString(), Nothing, EnumSource.TicketDepartment, "Ticket Department", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Ticketuser holds the detail rows saved together with the department. An empty list saves
    ''' only the department. A Nothing list throws when Count is read, which the Catch turns into a
    ''' rollback and a False return.
    ''' </summary>
    Public Function SaveTicketDepartment(NewDepartment As TicketDepartment, Ticketuser As List(Of TicketDepartmentDetail), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If (IsCommit) Then
        End If
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Update, NewDepartment.TicketDepartmentNo.ToString(), Nothing, EnumSource.TicketDepartment, "Ticket Department", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Insert, NewDepartment.TicketDepartmentNo.ToString(), Nothing, EnumSource.TicketDepartment, "Ticket Department", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewDepartment)
            ' One insert is added per detail. For example, 3 details plus the department give 4
            ' added objects before Commit.
            For i As Integer = 0 To Ticketuser.Count - 1
                AddInsertTransactionObject(Ticketuser(i))
            Next

            Commit()

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

#Region "Voucher Type"
    ''' <summary>
    ''' A voucher type cannot be deleted while any Voucher row uses its VoucherTypeNo. The check
    ''' runs only when IsCommit is True.
    ''' </summary>
    Public Function DeleteVoucherType(ByVal EditedVoucherType As VoucherType, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim Cekauthorization As User = Nothing
        If IsCommit Then
            Dim Count As Double = 0
            Count = SelectRecord("Count", DbTable.Voucher & _NOLOCK, DbColumns.VoucherTypeNo, DbColumns.VoucherTypeNo, EditedVoucherType.VoucherTypeNo)
            If Count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Tipe Voucher " & EditedVoucherType.VoucherTypeName & " tidak bisa dihapus karena terdapat di menu voucher", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.VoucherType, Cekauthorization) Then
                Return False
            End If

        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedVoucherType.VoucherTypeNo.ToString(), EnumSource.VoucherType)
            AddDeleteTransactionObject(EditedVoucherType)


            If (IsCommit) Then
                InsertLog(EnumActionType.Delete, EditedVoucherType.VoucherTypeNo.ToString(), Nothing, EnumSource.VoucherType, "Voucher Type", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same IsCommit handling as the other saves: Update log with its own transaction when True,
    ''' Insert log otherwise, then add and commit.
    ''' </summary>
    Public Function SaveVoucherType(NewVouchertype As VoucherType, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If (IsCommit) Then
        End If
        Try


            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Update, NewVouchertype.VoucherTypeNo.ToString(), Nothing, EnumSource.VoucherType, "Voucher Type", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Insert, NewVouchertype.VoucherTypeNo.ToString(), Nothing, EnumSource.VoucherType, "Voucher Type", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewVouchertype)

            Commit()

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

#Region "Ticket Category"
    ''' <summary>
    ''' A category cannot be deleted while any Ticket row references it. With IsCommit False, the
    ''' check and authorization are skipped.
    ''' </summary>
    Public Function DeleteTicketCategory(ByVal EditedTicketCategory As TicketCategory, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim Cekauthorization As User = Nothing
        If IsCommit Then
            Dim Count As Double = 0
            Count = SelectRecord("Count", DbTable.Ticket & _NOLOCK, DbColumns.TicketCategoryNo, DbColumns.TicketCategoryNo, EditedTicketCategory.TicketCategoryNo)
            If Count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Kategori Tiket " & EditedTicketCategory.TicketCategoryName & " tidak bisa dihapus karena terdapat di menu tiket", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.TicketCategory, Cekauthorization) Then
                Return False
            End If

        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedTicketCategory.TicketCategoryNo.ToString(), EnumSource.TicketCategory)
            AddDeleteTransactionObject(EditedTicketCategory)
            ' The log label here is "Ticket Kategori". It must match the label used by
            ' SaveTicketCategory so both entries share one name.
            If (IsCommit) Then
                InsertLog(EnumActionType.Delete, EditedTicketCategory.TicketCategoryNo.ToString(), Nothing, EnumSource.TicketCategory, "Ticket Kategori", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the same log label and IsCommit rule as DeleteTicketCategory's log entry.
    ''' </summary>
    Public Function SaveTicketCategory(NewCategory As TicketCategory, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If (IsCommit) Then
        End If
        Try


            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Update, NewCategory.TicketCategoryNo.ToString(), Nothing, EnumSource.TicketCategory, "Ticket Kategori", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Insert, NewCategory.TicketCategoryNo.ToString(), Nothing, EnumSource.TicketCategory, "Ticket Kategori", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewCategory)

            Commit()

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

#Region "Ticket"
    ''' <summary>
    ''' If any ServiceWorkOrder row still references this ticket, the method jumps to endProcedure
    ''' instead of returning directly. Because the function then ends with no Return, VB yields the
    ''' Boolean default False.
    ''' </summary>
    Public Function DeleteTicket(EditedTicket As Ticket, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim CekAuthorization As User = Nothing
        If (IsCommit) Then
            Dim count As Double = 0
            ' The counted column is ServiceWorkOrderNo, filtered on TicketNo, so any count above 0
            ' means a work order is linked.
            count = SelectRecord("count", DbTable.ServiceWorkOrder & _NOLOCK, DbColumns.ServiceWorkOrderNo, DbColumns.TicketNo, EditedTicket.TicketNo)
            If count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Ticket : " & EditedTicket.TicketID & " Tidak Dapat DIhapus Karena Terdapat di menu Service Work Order", ErrorInfo.ErrorType.Critical))
                GoTo endProcedure
            End If
            ' Unlike the reference check, a failed authorization returns False directly rather
            ' than jumping to endProcedure.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Ticket, CekAuthorization) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            ' TicketNo is passed as it is here, whereas the other entities call ToString first.
            OldObject = GetOldObjectXML(EditedTicket.TicketNo, EnumSource.Ticket)
            Dim ticreply As List(Of TicketReponse) = Nothing
            ' Replies are read only when IsCommit is True, and before the TicketResponse delete is
            ' added below. This keeps their TicketReplyNo values available for removing their
            ' files.
            If IsCommit Then ticreply = SelectTable(Of TicketReponse)(DbColumns.TicketNo, EditedTicket.TicketNo, "")
            ' The ticket and its rows in the file, recipient, department, sender and favourite
            ' tables are removed on every call. Response rows are removed only in the committed
            ' branch.
            AddDeleteTransactionObject(EditedTicket)
            AddDeleteQuery(DbTable.Ticketfile, DbColumns.TicketNo, EditedTicket.TicketNo)
            AddDeleteQuery(DbTable.TicketTo, DbColumns.TicketNo, EditedTicket.TicketNo)
            AddDeleteQuery(DbTable.TicketDepartmentto, DbColumns.TicketNo, EditedTicket.TicketNo)
            AddDeleteQuery(DbTable.TicketFromUser, DbColumns.TicketNo, EditedTicket.TicketNo)
            AddDeleteQuery(DbTable.TicketFromDepartment, DbColumns.TicketNo, EditedTicket.TicketNo)
            AddDeleteQuery(DbTable.TicketFavourite, DbColumns.TicketNo, EditedTicket.TicketNo)
            ' Replies and their files are deleted only when IsCommit is True. With IsCommit False,
            ' these rows are left untouched.
            If IsCommit Then
                AddDeleteQuery(DbTable.TicketResponse, DbColumns.TicketNo, EditedTicket.TicketNo)
                If ticreply IsNot Nothing Then
                    For c As Integer = 0 To ticreply.Count - 1
                        ' One delete is added per loaded reply. For example, 3 replies add 3 file
                        ' deletes, each keyed by that reply's TicketReplyNo.
                        AddDeleteQuery(DbTable.TicketResponseFiles, DbColumns.TicketNo, ticreply(c).TicketReplyNo)
                    Next
                End If
                ' This is the only log call in this code that passes a second identifier,
                ' TicketID, alongside TicketNo.
                InsertLog(EnumActionType.Delete, EditedTicket.TicketNo.ToString(), EditedTicket.TicketID.ToString(), EnumSource.Ticket, "Ticket", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            ' The Catch has no Return, so control falls through to endProcedure and the function
            ' returns False.
            OnErrorOccured(Me, New ErrorInfo(30, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
' This is the shared exit for both the referenced-ticket case and exceptions. Both leave the
' return value at its default of False.
endProcedure:
    End Function
#End Region

End Class
End Namespace
