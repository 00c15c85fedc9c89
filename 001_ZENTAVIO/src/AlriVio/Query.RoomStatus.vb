' Saves and deletes master records (room, locker, therapist and table statuses, branches,
' technicians and their types, brands, request info, queues, queue departments and budgets) and
' cancels table and room reservations, all through transaction helpers inherited from
' SQLFramework. Most methods follow one pattern: open a transaction at _TransactionIsoLevel, write
' an audit entry with InsertLog, stage the insert, update or delete object, then Commit. Any
' exception inside the Try leads to RollBack and an OnErrorOccured report, and the function then
' returns False, the Boolean default. Delete methods read the stored record as XML through
' GetOldObjectXML into the ByRef OldObject before staging the delete, so the caller gets the prior
' state back. When IsCommit is False, delete methods skip the reference and authorization checks,
' write no log and do not commit, leaving the transaction they opened uncommitted.
Imports ZENTAVIO.SQLProvider
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports System.Xml.Linq
Imports IxroRel.Printing
Imports IxroRel.CrystalReport
Imports System.Transactions.IsolationLevel
Imports IxroRel.Data.DbObject
Imports IxroRel

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Returns True once the delete is staged, and committed as well when IsCommit is True. Returns
    ''' False when authorization fails or any step throws, because the Catch block ends without a
    ''' Return statement.
    ''' </summary>
    Public Function DeleteQueue(ByVal EditedQueue As Queue, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim UserAuth As User = Nothing
        ' Authorization is checked only on the committing path, so with IsCommit False the delete
        ' is staged without CheckDeleteAuthorization being called.
        If IsCommit Then
            If CheckDeleteAuthorization(ModuleItemTypes.Antrian, UserAuth) = False Then
                Return False
            End If
        End If


        Try
            BeginTransaction(_TransactionIsoLevel)

            ' The old record is read before the delete is staged, so the XML reflects the row as
            ' stored. It goes back to the caller through OldObject and also into the Delete log
            ' entry below.
            OldObject = GetOldObjectXML(EditedQueue.QueueNo.ToString, EnumSource.Queue)

            AddDeleteTransactionObject(EditedQueue)

            ' Without IsCommit there is no log entry and no Commit, so the transaction begun above
            ' is still open when True is returned.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedQueue.QueueNo.ToString, Nothing, EnumSource.Queue, "Queue", Nothing, OldObject)
                Commit()
            End If
            Return True

        Catch ex As Exception
            ' Discards everything staged since BeginTransaction, including the delete object.
            RollBack()
            ' The exception is reported through the error event instead of being rethrown, so
            ' callers must rely on the False return or on a handler of that event.
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same flow as DeleteQueue, plus a guard that refuses the delete while any queue still refers
    ''' to the department.
    ''' </summary>
    Public Function DeleteQueueDepartment(ByVal EditedQueue As QueueDepartment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim UserAuth As User = Nothing
        If IsCommit Then
            Dim CountQueue As Double = 0
            ' Asks SelectRecord for a Count over the Queue table where QueueDepartmentNo equals
            ' this department's number. For example, two queues that reference department 5 give
            ' 2, and the delete is refused.
            CountQueue = SelectRecord("Count", DbTable.Queue & _NOLOCK, DbColumns.QueueDepartmentNo, DbColumns.QueueDepartmentNo, EditedQueue.QueueDepartmentNo)

            ' This check runs before authorization and outside the Try, so an exception from
            ' SelectRecord reaches the caller instead of OnErrorOccured.
            If CountQueue > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Antrian Department " & EditedQueue.QueueDepartmentName & " tidak bisa dihapus karena terdapat di Antrian", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If CheckDeleteAuthorization(ModuleItemTypes.AntrianDepartment, UserAuth) = False Then
                Return False
            End If
        End If


        Try
            BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedQueue.QueueDepartmentNo.ToString, EnumSource.QueueDepartment)

            AddDeleteTransactionObject(EditedQueue)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedQueue.QueueDepartmentNo.ToString, Nothing, EnumSource.QueueDepartment, "QueueDepartment", Nothing, OldObject)
                Commit()
            End If
            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' IsCommit chooses the logged action: True opens a transaction and logs Insert, while False
    ''' logs Update without opening one. Both paths then stage the same object and call Commit.
    ''' </summary>
    Public Function SaveRoomStatus(ByVal NewCity As RoomStatus, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                ' OldObject is only passed on to InsertLog as the previous state. It is not read
                ' back here, so on Insert it holds whatever the caller supplied.
                InsertLog(EnumActionType.Insert, NewCity.RoomStatusNo.ToString, Nothing, EnumSource.RoomStatus, "Room Status", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCity.RoomStatusNo.ToString, Nothing, EnumSource.RoomStatus, "Room Status", Nothing, OldObject)
            End If

            ' Both the insert and update paths use AddInsertTransactionObject. Only the action
            ' type recorded in the log tells them apart.
            AddInsertTransactionObject(NewCity)

            ' Unlike the delete methods, Commit is called whatever the value of IsCommit.
            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            ' A failed save is reported with error number 37, while the delete methods use 38.
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Follows DeleteQueue step for step, keyed by RoomStatusNo and logged under
    ''' EnumSource.RoomStatus.
    ''' </summary>
    Public Function DeleteRoomStatus(ByVal EditedCategory As RoomStatus, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim UserAuth As User = Nothing
        If IsCommit Then
            If CheckDeleteAuthorization(ModuleItemTypes.RoomStatus, UserAuth) = False Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedCategory.RoomStatusNo.ToString, EnumSource.RoomStatus)

            AddDeleteTransactionObject(EditedCategory)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedCategory.RoomStatusNo.ToString, Nothing, EnumSource.RoomStatus, "Room Status", Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' The entity is LokerStatus, but the log source and authorization type are spelled
    ''' LockerStatus. The label stored in the log is "Loker Status".
    ''' </summary>
    Public Function SaveLokerStatus(ByVal NewCity As LokerStatus, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewCity.LokerStatusNo.ToString, Nothing, EnumSource.LockerStatus, "Loker Status", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCity.LokerStatusNo.ToString, Nothing, EnumSource.LockerStatus, "Loker Status", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewCity)

            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same delete flow as DeleteRoomStatus, checked against ModuleItemTypes.LockerStatus.
    ''' </summary>
    Public Function DeleteLokerStatus(ByVal EditedCategory As LokerStatus, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim UserAuth As User = Nothing
        If IsCommit Then
            If CheckDeleteAuthorization(ModuleItemTypes.LockerStatus, UserAuth) = False Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedCategory.LokerStatusNo.ToString, EnumSource.LockerStatus)

            AddDeleteTransactionObject(EditedCategory)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedCategory.LokerStatusNo.ToString, Nothing, EnumSource.LockerStatus, "Loker Status", Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same save flow as SaveRoomStatus, keyed by TherapystStatusNo.
    ''' </summary>
    Public Function SaveTherapystStatus(ByVal NewCity As TherapystStatus, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewCity.TherapystStatusNo.ToString, Nothing, EnumSource.TherapystStatus, "Therapyst Status", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCity.TherapystStatusNo.ToString, Nothing, EnumSource.TherapystStatus, "Therapyst Status", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewCity)

            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same delete flow as DeleteRoomStatus, with no reference check before authorization.
    ''' </summary>
    Public Function DeleteTherapystStatus(ByVal EditedCategory As TherapystStatus, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim UserAuth As User = Nothing
        If IsCommit Then
            If CheckDeleteAuthorization(ModuleItemTypes.TherapystStatus, UserAuth) = False Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedCategory.TherapystStatusNo.ToString, EnumSource.TherapystStatus)

            AddDeleteTransactionObject(EditedCategory)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedCategory.TherapystStatusNo.ToString, Nothing, EnumSource.TherapystStatus, "Therapyst Status", Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same save flow as SaveRoomStatus, keyed by TableStatusNo and logged as "Table Status".
    ''' </summary>
    Public Function SaveTableStatus(ByVal NewCity As TableStatus, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewCity.TableStatusNo.ToString, Nothing, EnumSource.TableStatus, "Table Status", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCity.TableStatusNo.ToString, Nothing, EnumSource.TableStatus, "Table Status", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewCity)

            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same delete flow as DeleteRoomStatus, checked against ModuleItemTypes.TableStatus.
    ''' </summary>
    Public Function DeleteTableStatus(ByVal EditedCategory As TableStatus, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim UserAuth As User = Nothing
        If IsCommit Then
            If CheckDeleteAuthorization(ModuleItemTypes.TableStatus, UserAuth) = False Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedCategory.TableStatusNo.ToString, EnumSource.TableStatus)

            AddDeleteTransactionObject(EditedCategory)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedCategory.TableStatusNo.ToString, Nothing, EnumSource.TableStatus, "Table Status", Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same save flow as SaveRoomStatus, keyed by BranchNo. No delete method for branches sits
    ''' beside it.
    ''' </summary>
    Public Function SaveBranch(ByVal NewCategory As Branch, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewCategory.BranchNo.ToString, Nothing, EnumSource.Branch, "Branch", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCategory.BranchNo.ToString, Nothing, EnumSource.Branch, "Branch", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewCategory)

            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other save methods, this one passes TechnicianNo without ToString and supplies
    ''' TechnicianID as the second InsertLog argument, which the others leave as Nothing.
    ''' </summary>
    Public Function SaveTechnician(ByVal NewTechnician As Technician, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewTechnician.TechnicianNo, NewTechnician.TechnicianID, EnumSource.Technician, "Technician", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewTechnician.TechnicianNo, NewTechnician.TechnicianID, EnumSource.Technician, "Technician", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewTechnician)

            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Before authorization, refuses deletion while the technician appears either on a service work
    ''' order or in the work order technician table.
    ''' </summary>
    Public Function DeleteTechnician(ByVal EditedTechnician As Technician, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim UserAuth As User = Nothing
        If IsCommit Then
            Dim count As Double = 0
            Dim count2 As Double = 0

            ' Counts ServiceWorkOrder rows whose TechnicianNo matches. Any count above zero blocks
            ' the delete.
            count = SelectRecord("Count", DbTable.ServiceWorkOrder & _NOLOCK, DbColumns.ServiceWorkOrderNo, DbColumns.TechnicianNo, EditedTechnician.TechnicianNo)

            If count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Teknisi " & EditedTechnician.TechnicianName & " Tidak Dapat Dihapus Karena Terdapat di Menu Work Oder Service", ErrorInfo.ErrorType.Critical))
                ' Exit Function returns False, because the return value was never assigned. No
                ' transaction has been started yet, so there is nothing to roll back.
                Exit Function
            End If

            ' Repeats the count against ServiceWorkOrderTechnician. A technician assigned only
            ' through that table is caught here even when the first count was zero.
            count2 = SelectRecord("Count", DbTable.ServiceWorkOrderTechnician & _NOLOCK, DbColumns.ServiceWorkOrderNo, DbColumns.TechnicianNo, EditedTechnician.TechnicianNo)

            If count2 > 0 Then
                ' The message is the same as for the first check, so the user cannot tell which
                ' table holds the reference.
                OnErrorOccured(Me, New ErrorInfo(1, "Teknisi " & EditedTechnician.TechnicianName & " Tidak Dapat Dihapus Karena Terdapat di Menu Work Oder Service", ErrorInfo.ErrorType.Critical))
                Exit Function
            End If

            ' Authorization is checked only after both reference counts come back zero.
            If CheckDeleteAuthorization(ModuleItemTypes.Technician, UserAuth) = False Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            ' TechnicianNo goes straight to GetOldObjectXML and InsertLog, with no ToString as
            ' used for the other keys.
            OldObject = GetOldObjectXML(EditedTechnician.TechnicianNo, EnumSource.Technician)

            AddDeleteTransactionObject(EditedTechnician)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedTechnician.TechnicianNo, EditedTechnician.TechnicianID, EnumSource.Technician, "Technician", Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same save flow as SaveRoomStatus, keyed by TechnicianTypeNo.
    ''' </summary>
    Public Function SaveTechnicianType(ByVal NewTechnician As TechnicianType, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewTechnician.TechnicianTypeNo.ToString, Nothing, EnumSource.TechnicianType, "TechnicianType", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewTechnician.TechnicianTypeNo.ToString, Nothing, EnumSource.TechnicianType, "TechnicianType", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewTechnician)

            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Refuses deletion while any technician still has this type, then follows the usual delete
    ''' flow.
    ''' </summary>
    Public Function DeleteTechnicianType(ByVal EditedTechnician As TechnicianType, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim UserAuth As User = Nothing
        If IsCommit Then
            Dim count As Double = 0

            ' Counts Technician rows whose TechnicianTypeNo equals this type's number. For
            ' example, one technician of type 3 gives 1 and blocks the delete of type 3.
            count = SelectRecord("Count", DbTable.Technician & _NOLOCK, DbColumns.TechnicianNo, DbColumns.TechnicianTypeNo, EditedTechnician.TechnicianTypeNo)

            If count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Tipe Teknisi " & EditedTechnician.TechnicianTypeName & " Tidak Dapat Dihapus Karena Terdapat di Menu Teknisi", ErrorInfo.ErrorType.Critical))
                ' Returns False through Exit Function before any transaction is opened.
                Exit Function
            End If

            If CheckDeleteAuthorization(ModuleItemTypes.TechnicianType, UserAuth) = False Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedTechnician.TechnicianTypeNo.ToString, EnumSource.TechnicianType)

            AddDeleteTransactionObject(EditedTechnician)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedTechnician.TechnicianTypeNo.ToString, Nothing, EnumSource.TechnicianType, "TechnicianType", Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Takes no IsCommit flag, so it always opens and commits its own transaction. EditReservasi is
    ''' the stored reservation and NewReservasi its cancelled form, and both go to
    ''' AddUpdateTransactionObject.
    ''' </summary>
    Public Function SaveCancelTableReservation(ByVal EditReservasi As TableReservation, ByRef OldObject As XElement, ByVal NewReservasi As TableReservation) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)

            ' The log key comes from NewReservasi, so both reservation objects are expected to
            ' carry the same TableReservationNo.
            InsertLog(EnumActionType.Update, NewReservasi.TableReservationNo.ToString, Nothing, EnumSource.TableReservation, "Reservasi Meja", Nothing, OldObject)

            AddUpdateTransactionObject(EditReservasi, NewReservasi)

            ' In the same transaction, sets TableStatusNo to EnumTableStatus.Available on the
            ' Table row whose TableNo matches the reservation. The cancellation and the freed
            ' table therefore commit or roll back together.
            AddUpdateQuery(DbTable.Table, DbColumns.TableStatusNo, DbColumns.TableNo, NewReservasi.TableNo, EnumTableStatus.Available)

            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(51, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Room counterpart of SaveCancelTableReservation, with the same single transaction and no
    ''' IsCommit flag.
    ''' </summary>
    Public Function SaveCancelRoomReservation(ByVal EditReservasi As RoomReservation, ByRef OldObject As XElement, ByVal NewReservasi As RoomReservation) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)

            InsertLog(EnumActionType.Update, NewReservasi.RoomReservationNo.ToString, Nothing, EnumSource.RoomReservation, "Reservasi Ruangan", Nothing, OldObject)

            AddUpdateTransactionObject(EditReservasi, NewReservasi)

            ' Sets RoomStatusNo to EnumRoomStatus.Available on the Rooms row for
            ' NewReservasi.RoomNo, inside the transaction that stores the cancellation.
            AddUpdateQuery(DbTable.Rooms, DbColumns.RoomStatusNo, DbColumns.RoomNo, NewReservasi.RoomNo, EnumRoomStatus.Available)

            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(51, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same save flow as SaveRoomStatus, but failures are reported with error number 51 instead of
    ''' 37.
    ''' </summary>
    Public Function SaveBrand(ByVal NewBrand As Brand, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewBrand.BrandNo.ToString, Nothing, EnumSource.Brand, "Brand", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewBrand.BrandNo.ToString, Nothing, EnumSource.Brand, "Brand", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewBrand)

            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(51, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same save flow as SaveBrand, keyed by POSRequestInfoNo and also reporting failures as 51.
    ''' </summary>
    Public Function SaveRequestInfo(ByVal NewRequestInfo As POSRequestInfo, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewRequestInfo.POSRequestInfoNo.ToString, Nothing, EnumSource.POSRequestInfo, "POS Request Info", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewRequestInfo.POSRequestInfoNo.ToString, Nothing, EnumSource.POSRequestInfo, "POS Request Info", Nothing, OldObject)
            End If

            AddInsertTransactionObject(NewRequestInfo)

            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(51, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a budget together with its detail and period rows, all in one transaction.
    ''' </summary>
    Public Function DeleteBudget(ByVal EditedBudget As Budget, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim UserAuth As User = Nothing
        If IsCommit Then
            If CheckDeleteAuthorization(ModuleItemTypes.AccountBudget, UserAuth) = False Then
                Return False
            End If
        End If


        Try
            BeginTransaction(_TransactionIsoLevel)

            ' BudgetNo is passed without ToString, both here and in the log entry below.
            OldObject = GetOldObjectXML(EditedBudget.BudgetNo, EnumSource.Budget)

            ' The BudgetDetail and BudgetPeriods rows keyed by this BudgetNo are staged ahead of
            ' the budget row itself. A rollback therefore restores the parent and its child rows
            ' together.
            AddDeleteQuery(DbTable.BudgetDetail, DbColumns.BudgetNo, EditedBudget.BudgetNo)
            AddDeleteQuery(DbTable.BudgetPeriods, DbColumns.BudgetNo, EditedBudget.BudgetNo)
            AddDeleteTransactionObject(EditedBudget)

            ' With IsCommit False, all three deletes stay staged in the open transaction without a
            ' log entry.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedBudget.BudgetNo, Nothing, EnumSource.Budget, "Anggaran Akun", Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            ' Budget delete failures are reported as 52, separate from the 38 used by the other
            ' delete methods.
            OnErrorOccured(Me, New ErrorInfo(52, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

End Class
End Namespace
