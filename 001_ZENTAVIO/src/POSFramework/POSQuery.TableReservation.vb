' Persists point-of-sale table layouts and table reservations through the inherited query's
' transaction. Each method queues its inserts, deletes or updates and commits only when IsCommit
' is True; otherwise the queued work is left for the caller to commit. On any exception the method
' rolls back, raises an error event with its own numeric code and returns False, since no Return
' is reached.
Imports ZENTAVIO.AlriVio

Namespace POSFramework
Partial Public Class POSQuery
    Inherits ZENTAVIO.AlriVio.Query

    Public Function DeleteTables(RemoveTable As Table, IsCommit As Boolean, DeleteTable As Boolean) As Boolean
        Try
            BeginTransaction()
            ' Only layout rows for this table number on the current POS terminal are removed;
            ' single quotes in the POS number are doubled before it is embedded in the SQL text.
            AddDeleteQuery(ZENTAVIO.AlriVio.DbTable.POSLayout, ZENTAVIO.AlriVio.DbColumns.TableNo & " = " & RemoveTable.TableNo & " AND  " & ZENTAVIO.AlriVio.DbColumns.POSNo & " = '" & Replace(ZENTAVIO.POSFramework.POSSetting.POSNo, "'", "''") & "'")
            If IsCommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function


    Public Function AddTables(Poslayout As System.Collections.Generic.List(Of POSLayout), IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction()
            End If
            ' The whole list is written as one bulk insert; any failure rolls back every row in
            ' it.
            BulkInsertObject(Poslayout.ToArray)
            If IsCommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    Public Function SaveReservation(NewReservasi As TableReservation, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction()
                ' The log action is Insert for a standalone save and Transaction when the save is
                ' part of a caller's larger transaction.
                InsertLog(EnumActionType.Insert, NewReservasi.TableReservationNo.ToString, Nothing, EnumSource.TableReservation, "Reservasi", Nothing, Nothing)
            Else
                InsertLog(EnumActionType.Transaction, NewReservasi.TableReservationNo.ToString, Nothing, EnumSource.TableReservation, "Reservasi", Nothing, Nothing)
            End If
            AddInsertTransactionObject(NewReservasi)
            If IsCommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(51, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    Public Function DeleteReservation(EditedReservasi As TableReservation, IsCommit As Boolean) As Boolean
        Try
            BeginTransaction()
            AddDeleteTransactionObject(EditedReservasi)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedReservasi.TableReservationNo.ToString, Nothing, EnumSource.TableReservation, "Reservasi", Nothing, Nothing)
                ' Only in the committing path is the delete logged and the reserved table set back
                ' to Available.
                AddUpdateQuery(ZENTAVIO.AlriVio.DbTable.Table, DbColumns.TableStatusNo, DbColumns.TableNo, EditedReservasi.TableNo, Query.EnumTableStatus.Available)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
End Class
End Namespace
