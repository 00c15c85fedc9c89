' Supports cost-of-goods and serial-number bookkeeping when a reference document is saved again,
' sharing the class's queued delete and insert actions and its connection and transaction
' settings. The three CheckDeleted functions load the rows stored for a reference number and
' either remove them all through the DeleteAll helpers or queue one delete by reference number,
' depending on whether every row still has the given date. The number generators draw the next
' keys from their tables. CheckTransactionOrder keeps or replaces the order record for a
' reference, and GetLastCOGSAvg reads the latest average-cost row before a given position.
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


    ''' <summary>
    ''' Returns an empty list when nothing is stored. Returns Nothing when every row's RefDate
    ''' equals RefDate exactly, after handing them to DeleteAllAvgCogs with MrList. Otherwise it
    ''' queues a delete of all rows for RefNo and returns them. For example, rows dated D, D and E
    ''' checked against D take the last path.
    ''' </summary>
    Private Function CheckDeletedAVGCOGS(RefNo As String, RefDate As Date, ByRef MrList As List(Of RefProcess)) As List(Of COGSAverage)
        Dim CheckDate = RefDate
        Dim _
            CogsAvg _
                As List(Of COGSAverage) = SelectAvgCOGS(RefNo)
        If CogsAvg.Count = 0 Then Return CogsAvg

        Dim _
            DeletedCogs =
                From cg In CogsAvg
                Where cg.RefDate <> CheckDate
                Select cg
        ' Zero mismatches means every stored row has the same date as the incoming document.
        If DeletedCogs.Count = 0 Then
            DeleteAllAvgCogs(CogsAvg, MrList)
            Return Nothing
        Else
            AddDeleteQuery(DbTable.COGSAverage, DbColumns.RefNo, RefNo)
            Return CogsAvg
        End If
    End Function

    ''' <summary>
    ''' Has the same three outcomes as the average-cost check. No MrList is passed on.
    ''' </summary>
    Private Function CheckDeletedSNHistory(RefNo As String, RefDate As Date) As List(Of SNHistory)
        Dim CheckDate = RefDate
        Dim _
            History _
                As List(Of SNHistory) = SelectSNHistory(RefNo)
        If History.Count = 0 Then Return History

        Dim _
            DeletedHistory =
                From cg In History
                Where cg.RefDate <> CheckDate
                Select cg
        If DeletedHistory.Count = 0 Then
            DeleteAllSNHistory(History)
            Return Nothing
        Else
            AddDeleteQuery(DbTable.SNHistory, DbColumns.RefNo, RefNo)
            Return History
        End If
    End Function

    ''' <summary>
    ''' Mirrors the average-cost check for FIFO rows and forwards MrList to DeleteAllFifoCogs.
    ''' </summary>
    Private Function CheckDeletedFIFOCOGS(RefNo As String, RefDate As Date,
                                          ByRef MrList As List(Of RefProcess)) As List(Of COGSFIFO)
        Dim CheckDate = RefDate
        Dim _
            CogsFifo _
                As List(Of COGSFIFO) = SelectFifoCOGS(RefNo)
        If CogsFifo.Count = 0 Then Return CogsFifo

        Dim _
            DeletedCogs =
                From cg In CogsFifo
                Where cg.RefDate <> CheckDate
                Select cg
        If DeletedCogs.Count = 0 Then
            DeleteAllFifoCogs(CogsFifo, MrList)
            Return Nothing
        Else
            AddDeleteQuery(DbTable.COGSFifo, DbColumns.RefNo, RefNo)
            Return CogsFifo
        End If
    End Function

    ''' <summary>
    ''' Average costing uses no master number and yields 0. FIFO and LIFO both take the next FIFONo
    ''' from the COGSFifo table. Any other method also leaves 0.
    ''' </summary>
    Private Function GenerateCOGSNo() As Long
        Dim MstNo As Long
        If _COGSMethod = EnumCOGSMethod.AVG Then
            MstNo = 0
        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Then
            MstNo = GenerateNo(DbTable.COGSFifo, DbColumns.FIFONo)
        ElseIf _COGSMethod = EnumCOGSMethod.LIFO Then
            MstNo = GenerateNo(DbTable.COGSFifo, DbColumns.FIFONo)
        Else
        End If
        Return MstNo
    End Function

    Private Function GenerateSNHistoryNo() As Long
        Return GenerateNo(DbTable.SNHistory, DbColumns.No)
    End Function

    ''' <summary>
    ''' Returns the stored order unchanged when its date matches RefDate by day. If the day differs,
    ''' the old order is queued for deletion and a new one is built and queued for insertion.
    ''' OldOrder is set only when a stored order exists.
    ''' </summary>
    Private Function CheckTransactionOrder(RefNo As String, RefID As String, RefDate As Date,
                                           Source As EnumSource, ByRef OldOrder As TransactionOrder) As TransactionOrder
        Dim _
            TrOrder As _
                TransactionOrder =
                    SelectObject(Of TransactionOrder)(
                        DbColumns.RefNo, RefNo, "")
        Dim InsertData As Boolean = False
        If TrOrder IsNot Nothing Then
            OldOrder = TrOrder
            If TrOrder.RefDate.Date <> RefDate.Date Then
                AddDeleteTransactionObject(TrOrder)
                InsertData = True
            Else
                Return TrOrder
            End If
        Else
            InsertData = True
        End If
        If InsertData Then
            Dim NewOrder = New TransactionOrder
            NewOrder.No = GenerateNo(DbTable.TransactionOrder, DbColumns.No)
            ' The order number is generated from the day and the source.
            NewOrder.OrderNo = GenerateTransactionOrderNo(RefDate.Date, Source)
            NewOrder.RefDate = RefDate
            NewOrder.RefNo = RefNo
            NewOrder.SourceNo = Source
            NewOrder.RefID = RefID
            ' When the generated OrderNo already belongs to a stored order, UpdateTransactionOrder
            ' runs before the new order is queued.
            TrOrder = SelectObject(Of TransactionOrder)(DbColumns.OrderNo, NewOrder.OrderNo, "")
            If TrOrder IsNot Nothing Then UpdateTransactionOrder(NewOrder.OrderNo)
            AddInsertTransactionObject(NewOrder)
            Return NewOrder
        Else
            Return TrOrder
        End If
    End Function

    ''' <summary>
    ''' With OrderNo 5 on day D, the highest OrderNo below 5 on D wins, for example 4. If D has
    ''' none, the latest row from an earlier day is used. Without an OrderNo, rows on D itself also
    ''' count. Returns Nothing when no row qualifies.
    ''' </summary>
    Public Function GetLastCOGSAvg(RefDate As Date, ProductNo As String, OrderNo As Integer?) As COGSAverage
        Dim _Res As COGSAverage = Nothing
        Using _db As New BisDataContext(_SQLCon)
            Using _Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With _db
                    ' Tracking is turned off because the query only reads rows.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut
                    If OrderNo.HasValue Then
                        Dim wh = From p In .COGSAverages Where p.RefDate.Date = RefDate.Date AndAlso p.OrderNo < OrderNo.Value AndAlso
                                 p.ProductNo = ProductNo Order By p.RefDate Descending, p.OrderNo Descending
                        Dim selwh = wh.Select(Function(p) p)
                        If selwh.Count > 0 Then
                            _Res = selwh.ToList.Item(0)
                        Else
                            wh = From p In .COGSAverages Where p.RefDate.Date < RefDate.Date AndAlso p.ProductNo = ProductNo Order By p.RefDate Descending, p.OrderNo Descending
                            selwh = wh.Select(Function(p) p)
                            If selwh.Count > 0 Then
                                _Res = selwh.ToList.Item(0)
                            End If
                        End If
                    Else
                        Dim wh = From p In .COGSAverages Where p.RefDate.Date <= RefDate.Date AndAlso p.ProductNo = ProductNo Order By p.RefDate Descending, p.OrderNo Descending
                        Dim selwh = wh.Select(Function(p) p)
                        If selwh.Count > 0 Then
                            _Res = selwh.ToList.Item(0)
                        End If
                    End If
                End With
                ' The scope must be completed before disposal, or the ambient transaction is
                ' rolled back.
                _Scope.Complete()
            End Using
            _db.Dispose()
        End Using
        Return _Res
    End Function

End Class
End Namespace
