' Reads FIFO cost rows for a product through a LINQ to SQL context, returning one row or Nothing.
' Each function opens its own context and transaction scope from the class's shared connection,
' scope option, isolation level, transaction and timeout fields. GetSecondOrFirstInFifo walks
' forward from the oldest stock receipt. GetLastCOGSFifo walks backward over rows with stock still
' left, one step behind a given row.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.GlobalFunction
Imports System.Transactions
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Picks from the two oldest rows with QtyIn above zero, ordered by RefDate then OrderNo. It
    ''' returns the second row if there is one, the only row if just one exists, and Nothing if
    ''' there are none.
    ''' </summary>
    Public Function GetSecondOrFirstInFifo(ProductNo As String, Optional CurrentDate? As Date = Nothing) As COGSFIFO
        Dim SR As COGSFIFO = Nothing

        Using Bisdb As New BisDataContext(_SQLCon)
            Using trans As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because the rows are only read, never updated through this
                ' context.
                Bisdb.ObjectTrackingEnabled = False
                Bisdb.Transaction = _Transac
                Bisdb.CommandTimeout = _TimeOut

                Dim qCogsFIFO As IQueryable(Of COGSFIFO)
                ' Without CurrentDate every receipt counts. With it, receipts dated after
                ' CurrentDate are ignored.
                If Not CurrentDate.HasValue Then
                    qCogsFIFO = From p In Bisdb.COGSFIFOs
                                Where p.ProductNo = ProductNo And p.QtyIn > 0
                                Order By p.RefDate, p.OrderNo
                                Take 2
                                Select p

                    ' Count and ToList each send the query to the database again, all inside the
                    ' same scope.
                    If qCogsFIFO.Count > 0 Then
                        If qCogsFIFO.Count > 1 Then
                            SR = qCogsFIFO.ToList()(1)
                        Else
                            SR = qCogsFIFO.ToList()(0)
                        End If
                    End If

                Else
                    qCogsFIFO = From p In Bisdb.COGSFIFOs
                                Where p.ProductNo = ProductNo And p.QtyIn > 0 And p.RefDate <= CurrentDate
                                Order By p.RefDate, p.OrderNo
                                Take 2
                                Select p

                    If qCogsFIFO.Count > 0 Then

                        If qCogsFIFO.Count > 1 Then
                            SR = qCogsFIFO.ToList()(1)
                        Else
                            SR = qCogsFIFO.ToList()(0)
                        End If
                    End If

                End If

                ' Disposing a scope that was never completed aborts the ambient transaction, so
                ' this call must run before End Using.
                trans.Complete()
            End Using
            Bisdb.Dispose()
        End Using

        Return SR
    End Function

    ''' <summary>
    ''' Without SR, returns the newest row with QtyLeft above zero. With SR, returns the row just
    ''' before SR in (RefDate, OrderNo) order.
    ''' </summary>
    Private Function GetLastCOGSFifo(ProductNo As String, Optional SR As COGSFIFO = Nothing) As COGSFIFO
        Dim Ret As COGSFIFO = Nothing

        Using Bisdb As New BisDataContext(_SQLCon)
            Using trans As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Bisdb.ObjectTrackingEnabled = False
                Bisdb.Transaction = _Transac
                Bisdb.CommandTimeout = _TimeOut

                Dim qCogsFIFO As IQueryable(Of COGSFIFO)
                If SR Is Nothing Then
                    qCogsFIFO = From p In Bisdb.COGSFIFOs
                                Where p.ProductNo = ProductNo _
                                AndAlso p.QtyLeft > 0
                                Order By p.RefDate Descending, p.OrderNo Descending
                                Take 1
                                Select p

                    If qCogsFIFO.Count > 0 Then
                        Ret = qCogsFIFO.ToList()(0)
                    End If
                Else
                    ' The search runs in two steps. It first looks for a lower OrderNo on SR's own
                    ' RefDate. Only if none exists does it move to earlier dates.
                    qCogsFIFO = From p In Bisdb.COGSFIFOs
                                Where p.ProductNo = ProductNo _
                                AndAlso p.QtyLeft > 0 _
                                AndAlso p.RefDate = SR.RefDate _
                                AndAlso p.OrderNo < SR.OrderNo
                                Order By p.RefDate Descending, p.OrderNo Descending
                                Take 1
                                Select p

                    If qCogsFIFO.Count > 0 Then
                        Ret = qCogsFIFO.ToList()(0)
                    Else
                        ' Example: the rows are (day 1, order 5), (day 1, order 7) and (day 3,
                        ' order 2). If SR is (day 3, order 2), no lower order exists on day 3, so
                        ' this query returns (day 1, order 7). If SR is (day 1, order 5), both
                        ' queries come back empty and the result is Nothing.
                        qCogsFIFO = From p In Bisdb.COGSFIFOs
                                    Where p.ProductNo = ProductNo _
                                    AndAlso p.QtyLeft > 0 _
                                    AndAlso p.RefDate < SR.RefDate
                                    Order By p.RefDate Descending, p.OrderNo Descending
                                    Take 1
                                    Select p

                        If qCogsFIFO.Count > 0 Then
                            Ret = qCogsFIFO.ToList()(0)
                        End If
                    End If

                End If

                trans.Complete()
            End Using
            Bisdb.Dispose()
        End Using

        Return Ret
    End Function

End Class
End Namespace
