' Data operations for a point-of-sale setup that tracks rooms, lockers, therapists, feedback and
' queues: price lookup, moving an open sale from one room, locker or therapist to another, room
' cleaning status, and queue entries. Most methods share one pattern: BeginTransaction, queue
' statements with AddUpdateQuery or the Add*TransactionObject calls, Commit, and on any exception
' RollBack, raise OnErrorOccured as a Critical transaction error and return False. The queue
' methods take an IsCommit flag. When it is False they add work without committing, so the caller
' must commit later. CreateRoomCleaningHistory never begins or commits and relies on a transaction
' opened by its caller.
Imports System.Transactions
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.POSFramework
Imports Newtonsoft.Json


Namespace POSFramework
Partial Public Class POSQuery
    Inherits Query

    ''' <summary>
    ''' Returns the product's price for a customer price level. Level 0 uses the product's own
    ''' SalesPrice, and any higher level reads the matching SalesPriceLevel row. If no row is found
    ''' the result stays 0 and does not fall back to the base price. For example, level 2 for a
    ''' product with no level-2 row returns 0.
    ''' </summary>
    Public Function GetCustomerSalesPrice(erSalesPriceLevel As Byte, ProductNo As String) As Decimal
        GetCustomerSalesPrice = 0
        If erSalesPriceLevel > 0 Then
            ' The two columns and the two values are passed in the same order, so ProductNo pairs
            ' with the product and SalesPriceLevelNo with the level.
            Dim sp = SelectTable(Of SalesPriceLevel)(DbColumns.ProductNo, DbColumns.SalesPriceLevelNo, ProductNo, erSalesPriceLevel)
            If sp IsNot Nothing Then GetCustomerSalesPrice = sp.SalesPrice
        Else
            Dim pd = SelectObject(Of Product)(DbColumns.ProductNo, ProductNo)
            If pd IsNot Nothing Then GetCustomerSalesPrice = pd.SalesPrice
        End If
    End Function

    ''' <summary>
    ''' Finds an open sale on the old room: payment still due, not voided, no locker and no DateOut.
    ''' If the sale header carries the room, both header and detail rows move. Otherwise detail rows
    ''' are searched through the joined view, and only those rows move. Returns False when neither
    ''' search finds anything.
    ''' </summary>
    Public Function MoveRoom(OldRoom As Room, NewRoom As Room) As Boolean
        Dim sales = SelectTable(Of POSSales)(DbColumns.RoomNo & "=" & OldRoom.RoomNo & " AND " & DbColumns.MustPay & ">0 AND " & DbColumns.POSSalesStatusNo & "=" & CType(EnumPOSSalesStatus.NoVoid, Byte) & " AND " & DbColumns.LokerNo & " IS NULL AND " & DbColumns.DateOut & " IS NULL ")
        If sales IsNot Nothing AndAlso sales.Count > 0 Then
            Try
                BeginTransaction()
                ' The new room takes the status object passed in for the old room, which is not
                ' re-read from the database. The old room is then set to OnClean for cleaning.
                AddUpdateQuery(DbTable.Rooms, DbColumns.RoomStatusNo, OldRoom.RoomStatusNo, DbColumns.RoomNo & "=" & NewRoom.RoomNo)
                AddUpdateQuery(DbTable.Rooms, DbColumns.RoomStatusNo, EnumRoomStatus.OnClean, DbColumns.RoomNo & "=" & OldRoom.RoomNo)
                ' Only the first matching sale is moved. The RoomNo condition keeps rows already
                ' on other rooms untouched.
                AddUpdateQuery(DbTable.POSSales, DbColumns.RoomNo, NewRoom.RoomNo, DbColumns.SalesNo & "=" & sales.ToList()(0).SalesNo & " and " & DbColumns.RoomNo & "=" & OldRoom.RoomNo)
                AddUpdateQuery(DbTable.POSSalesDetail, DbColumns.RoomNo, NewRoom.RoomNo, DbColumns.SalesNo & "=" & sales.ToList()(0).SalesNo & " and " & DbColumns.RoomNo & "=" & OldRoom.RoomNo)
                Commit()
                MoveRoom = True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(EnumErrorSource.Transaction, ex.Message, ErrorInfo.ErrorType.Critical))
                MoveRoom = False
            End Try
        Else
            ' Fallback for a sale whose header is not tied to the room. The view joins POSSales
            ' and POSSalesDetail, so columns are qualified by table, and DateOut is checked on the
            ' detail lines.
            Dim dt = SelectInherit(EnumSelectInheritType.POSSalesDetailView, " WHERE " & DbTable.POSSalesDetail & "." & DbColumns.RoomNo & "=" & OldRoom.RoomNo & " AND " & DbTable.POSSales & "." & DbColumns.MustPay & ">0 AND " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & CType(EnumPOSSalesStatus.NoVoid, Byte) & " AND " & DbTable.POSSalesDetail & "." & DbColumns.DateOut & " IS NULL ", False)
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                Try
                    BeginTransaction()
                    AddUpdateQuery(DbTable.Rooms, DbColumns.RoomStatusNo, OldRoom.RoomStatusNo, DbColumns.RoomNo & "=" & NewRoom.RoomNo)
                    AddUpdateQuery(DbTable.Rooms, DbColumns.RoomStatusNo, EnumRoomStatus.OnClean, DbColumns.RoomNo & "=" & OldRoom.RoomNo)
                    ' Only the detail rows of the first returned sale are reassigned. SalesNo
                    ' comes from the first row and is cast to Long to build the condition.
                    AddUpdateQuery(DbTable.POSSalesDetail, DbColumns.RoomNo, NewRoom.RoomNo, DbColumns.SalesNo & "=" & CType(dt.Rows(0).Item(DbColumns.SalesNo), Long) & " and " & DbColumns.RoomNo & "=" & OldRoom.RoomNo)
                    Commit()
                    MoveRoom = True
                Catch ex As Exception
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(EnumErrorSource.Transaction, ex.Message, ErrorInfo.ErrorType.Critical))
                    MoveRoom = False
                End Try
            Else
                MoveRoom = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Sets the room's status to Available and closes its open cleaning record by stamping EndTime
    ''' with the local time. Only the first record whose EndTime is null is closed. If none is open,
    ''' only the status changes.
    ''' </summary>
    Public Function UpdateRoomStatusToAvailable(RoomNo As Integer) As Boolean
        Try
            BeginTransaction()
            AddUpdateQuery(DbTable.Rooms, DbColumns.RoomStatusNo, EnumLokerStatus.Available, DbColumns.RoomNo & "=" & RoomNo)
            Dim cleaninghistory = SelectTable(Of RoomCleaningHistory)(DbColumns.RoomNo & "=" & RoomNo & " AND " & DbColumns.EndTime & " IS NULL")
            If cleaninghistory IsNot Nothing AndAlso cleaninghistory.Count > 0 Then
                AddUpdateQuery(DbTable.RoomCleaningHistory, DbColumns.EndTime, Now, DbColumns.RoomCleaningHistoryID & "=" & cleaninghistory.ToList()(0).RoomCleaningHistoryID)
            End If

            Commit()
            UpdateRoomStatusToAvailable = True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorSource.Transaction, ex.Message, ErrorInfo.ErrorType.Critical))
            UpdateRoomStatusToAvailable = False
        End Try
    End Function

    ''' <summary>
    ''' Saves the changed sale and marks the locker InUse in one transaction, so either both changes
    ''' persist or neither does.
    ''' </summary>
    Public Function UpdateLokerPosSales(sls As POSSales, LokerNo As Integer) As Boolean
        Try
            BeginTransaction()
            AddUpdateTransactionObject(sls)
            AddUpdateQuery(DbTable.Loker, DbColumns.LockerStatusNo, EnumLokerStatus.InUse, DbColumns.LokerNo & "=" & LokerNo)
            Commit()
            UpdateLokerPosSales = True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorSource.Transaction, ex.Message, ErrorInfo.ErrorType.Critical))
            UpdateLokerPosSales = False
        End Try
    End Function

    ''' <summary>
    ''' Needs a non-voided sale with payment due on the old locker. The new locker inherits the old
    ''' locker's status, the old locker becomes Available, and the first sale's LokerNo is switched.
    ''' Unlike MoveRoom, detail rows are not touched and DateOut is not checked.
    ''' </summary>
    Public Function MoveLoker(OldLoker As Loker, NewLoker As Loker) As Boolean
        'Cek di POS Sales apakah ada salesnya yang sudah ga dipake tidak
        Dim sales = SelectTable(Of POSSales)(DbColumns.LokerNo & "=" & OldLoker.LokerNo & " AND " & DbColumns.POSSalesStatusNo & "=" & CType(EnumPOSSalesStatus.NoVoid, Byte) & " AND " & DbColumns.MustPay & ">0")
        If sales IsNot Nothing AndAlso sales.Count > 0 Then
            Try
                BeginTransaction()
                AddUpdateQuery(DbTable.Loker, DbColumns.LockerStatusNo, OldLoker.LokerStatusNo, DbColumns.LokerNo & "=" & NewLoker.LokerNo)
                AddUpdateQuery(DbTable.Loker, DbColumns.LockerStatusNo, EnumLokerStatus.Available, DbColumns.LokerNo & "=" & OldLoker.LokerNo)
                AddUpdateQuery(DbTable.POSSales, DbColumns.LokerNo, NewLoker.LokerNo, DbColumns.SalesNo & "=" & sales.ToList()(0).SalesNo)
                Commit()
                MoveLoker = True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(EnumErrorSource.Transaction, ex.Message, ErrorInfo.ErrorType.Critical))
                MoveLoker = False
            End Try
        Else
            MoveLoker = False
        End If
    End Function

    Public Function CreateRoomCleaningHistory(RoomNo As Integer, Description As String) As Boolean
        ' The ID is generated before insertion. StartTime is set now, and EndTime is left empty
        ' for UpdateRoomStatusToAvailable to fill later.
        Dim RoomCleaningHistory As New RoomCleaningHistory With {.RoomCleaningHistoryID = GenerateNo(DbTable.RoomCleaningHistory, DbColumns.RoomCleaningHistoryID), .RoomNo = RoomNo, .StartTime = Now, .Description = Description}
        ' Only adds the insert to the pending transaction. The caller's Commit writes it, and the
        ' method returns True whether or not that later commit succeeds.
        AddInsertTransactionObject(RoomCleaningHistory)
        CreateRoomCleaningHistory = True
    End Function

    ''' <summary>
    ''' Finds open detail lines served by the old therapist. The new therapist inherits the old
    ''' one's status, the old one gets the Available value, and the first sale's lines are
    ''' reassigned.
    ''' </summary>
    Public Function MoveTherapyst(OldTherapyst As Therapyst, NewTherapyst As Therapyst) As Boolean
        Dim dt = SelectInherit(EnumSelectInheritType.POSSalesDetailView, " WHERE " & DbTable.POSSales & "." & DbColumns.MustPay & ">0 and " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & CType(EnumPOSSalesStatus.NoVoid, Byte) & " and " & DbTable.POSSalesDetail & "." & DbColumns.TherapystNo & "=" & OldTherapyst.TherapystNo, False)
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            Try
                BeginTransaction()
                AddUpdateQuery(DbTable.Therapyst, DbColumns.TherapystStatusNo, OldTherapyst.TherapystStatusNo, DbColumns.TherapystNo & "=" & NewTherapyst.TherapystNo)
                AddUpdateQuery(DbTable.Therapyst, DbColumns.TherapystStatusNo, EnumLokerStatus.Available, DbColumns.TherapystNo & "=" & OldTherapyst.TherapystNo)
                ' The condition matches every line of that sale that has any therapist, not only
                ' lines of the old therapist. In a sale with two therapists, both sets of lines
                ' move to the new one.
                AddUpdateQuery(DbTable.POSSalesDetail, DbColumns.TherapystNo, NewTherapyst.TherapystNo, DbColumns.SalesNo & "=" & CType(dt.Rows(0).Item(DbColumns.SalesNo), Long) & " and " & DbColumns.TherapystNo & " is not null")
                Commit()
                MoveTherapyst = True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(EnumErrorSource.Transaction, ex.Message, ErrorInfo.ErrorType.Critical))
                MoveTherapyst = False
            End Try
        Else
            MoveTherapyst = False
        End If
    End Function

    ''' <summary>
    ''' Records one feedback answer. The date comes from the server clock rather than local time. A
    ''' guest record is optional, and SalesNo is stored only when positive, so 0 leaves the feedback
    ''' unlinked.
    ''' </summary>
    Public Function SavePOSFeedBack(FeedBackNo As Integer, SalesNo As Int64, ByVal POSGuest As POSFeedbackGuest) As Boolean
        Try
            BeginTransaction()
            Dim POSFeedbackObject As New POSFeedback
            POSFeedbackObject.POSFeedbackNo = GenerateNo(DbTable.POSFeedback, DbColumns.POSFeedbackNo)
            POSFeedbackObject.FeedbackNo = FeedBackNo
            POSFeedbackObject.FeedbackDate = GetServerDateTime()
            If POSGuest IsNot Nothing Then
                POSFeedbackObject.POSFeedbackGuestNo = POSGuest.POSFeedbackGuestNo
            End If
            If SalesNo > 0 Then
                POSFeedbackObject.SalesNo = SalesNo
            End If

            ' The feedback row is queued before the guest row, both in the same transaction.
            AddInsertTransactionObject(POSFeedbackObject)
            If POSGuest IsNot Nothing Then
                AddInsertTransactionObject(POSGuest)
            End If
            Commit()
            SavePOSFeedBack = True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorSource.Transaction, ex.Message, ErrorInfo.ErrorType.Critical))
            SavePOSFeedBack = False
        End Try
    End Function

    ''' <summary>
    ''' When IsCommit is True, the queue row is first checked for existence, and the method returns
    ''' False if it is gone. A snapshot of the old row is taken before the delete and returned
    ''' through OldObject. Without IsCommit, no log is written and the caller must commit.
    ''' </summary>
    Public Function DeleteCurrentQueue(EditedQueue As QueueCurrent, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If IsCommit Then
            Dim TotalSales As Double = 0
            ' Despite its name, TotalSales holds the count of matching queue rows.
            TotalSales = SelectRecord("Count", DbTable.QueueCurrent, DbColumns.CurrentQueueNo, DbColumns.CurrentQueueNo, EditedQueue.CurrentQueueNo)
            If TotalSales = 0 Then
                Return False
            End If
        End If

        Try
            BeginTransaction()
            ' The snapshot must be read before the delete is queued, or the log would have no old
            ' values.
            OldObject = GetOldObjectXML(EditedQueue.CurrentQueueNo.ToString, EnumSource.CurrentQueue)
            AddDeleteTransactionObject(EditedQueue)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedQueue.CurrentQueueNo.ToString, Nothing, EnumSource.CurrentQueue, "Current Queue", Nothing, OldObject)

                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorSource.Transaction, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' With IsCommit, opens a transaction, logs an Insert and commits. Without it, logs AddToCart
    ''' and only queues the insert into a transaction the caller commits.
    ''' </summary>
    Public Function SaveCurrentQueue(CurrentQueue As QueueCurrent, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean

        Try
            If IsCommit Then
                BeginTransaction()
                InsertLog(EnumActionType.Insert, CurrentQueue.CurrentQueueNo.ToString, Nothing, EnumSource.CurrentQueue, "Current Queue", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.AddToCart, CurrentQueue.CurrentQueueNo.ToString, Nothing, EnumSource.CurrentQueue, "Current Queue", Nothing, OldObject)
            End If

            AddInsertTransactionObject(CurrentQueue)
            If IsCommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorSource.Transaction, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like SaveCurrentQueue but also raises the department's CurrentNo by 1 in the same
    ''' transaction. For example, a department at 7 becomes 8 together with the new queue row, so
    ''' counter and row stay in step.
    ''' </summary>
    Public Function SaveQueue(Queue As Queue, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean

        Try
            If IsCommit Then
                BeginTransaction()
                InsertLog(EnumActionType.Insert, Queue.QueueNo.ToString, Nothing, EnumSource.Queue, "Antrian", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.AddToCart, Queue.QueueNo.ToString, Nothing, EnumSource.Queue, "Antrian", Nothing, OldObject)
            End If
            AddIncrementUpdate(DbTable.QueueDepartment, DbColumns.CurrentNo, DbColumns.QueueDepartmentNo, Queue.QueueDepartmentNo, 1)
            AddInsertTransactionObject(Queue)
            If IsCommit Then
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorSource.Transaction, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
End Class
End Namespace
