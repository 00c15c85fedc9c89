' Looks up the neighbouring cost rows for one product. One helper finds the next COGSFIFO row
' after a given one, and the other finds the COGSAverage row just before a given one. Both open a
' BisDataContext on the class's shared connection and enlist it in the shared transaction. They
' run their queries inside a TransactionScope and return Nothing when no row matches.
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports System.Windows.Forms

Imports ZENTAVIO.AlriVio
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "COGS"
    ''' <summary>
    ''' Same-day rows with a higher OrderNo come first; only if there are none is the earliest row
    ''' on any later day used. Example: for day D, order 5, a row at D order 7 wins over D+1 order
    ''' 1.
    ''' </summary>
    Private Function GetNextCOGSFifo1(ByVal CogsFifo As COGSFIFO) As COGSFIFO

        GetNextCOGSFifo1 = Nothing
        Using dc = New BisDataContext(_SQLCon)
            Using ts As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = _Transac
                dc.CommandTimeout = _TimeOut

                'Look only for the original fifo, not for InX.
                'Check in
                Dim Query = (From p In dc.COGSFIFOs
                             Where p.RefDate.Date = CogsFifo.RefDate.Date AndAlso p.ProductNo = CogsFifo.ProductNo AndAlso p.OrderNo > CogsFifo.OrderNo
                             Order By p.RefDate, p.OrderNo Take 1 Select p)
                ' Count and ToList(0) each send the query to the database.
                If Query.Count > 0 Then
                    GetNextCOGSFifo1 = Query.ToList(0)
                Else
                    'Check out (do not include order no, because out doesn't have order no)
                    Query = (From p In dc.COGSFIFOs
                             Where p.RefDate.Date > CogsFifo.RefDate.Date AndAlso p.ProductNo = CogsFifo.ProductNo
                             Order By p.RefDate, p.OrderNo Take 1 Select p)
                    If Query.Count > 0 Then
                        GetNextCOGSFifo1 = Query.ToList(0)
                    Else
                        'Outs after RefDate that are not in the table are already checked by cogsout in TotalCOGSAvg
                    End If
                End If

                ' Without Complete, disposing the scope rolls the transaction back.
                ts.Complete()
            End Using
            dc.Dispose()
        End Using
    End Function
    ''' <summary>
    ''' Searches the same day for a lower OrderNo first, then earlier days, taking the latest of
    ''' either and skipping the row with the same No. Example: for day D, order 5, D order 4 beats D
    ''' order 3, and both beat any D-1 row.
    ''' </summary>
    Private Function GetBeforeCOGSAvg(ByVal CogsAvg As COGSAverage) As COGSAverage

        GetBeforeCOGSAvg = Nothing
        Using dc = New BisDataContext(_SQLCon)
            Using ts As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = _Transac
                dc.CommandTimeout = _TimeOut


                Dim Query = (From p In dc.COGSAverages
                             Where p.RefDate.Date = CogsAvg.RefDate.Date AndAlso p.No <> CogsAvg.No AndAlso p.ProductNo = CogsAvg.ProductNo AndAlso p.OrderNo < CogsAvg.OrderNo
                             Order By p.RefDate Descending, p.OrderNo Descending
                             Take 1 Select p)

                ' Query2 is deferred and only runs when the same-day query finds nothing.
                Dim Query2 = (From p In dc.COGSAverages
                              Where p.RefDate.Date < CogsAvg.RefDate.Date AndAlso p.No <> CogsAvg.No AndAlso p.ProductNo = CogsAvg.ProductNo
                              Order By p.RefDate Descending, p.OrderNo Descending
                              Take 1 Select p)

                If Query.Count > 0 Then
                    GetBeforeCOGSAvg = Query.ToList(0)
                ElseIf Query2.Count > 0 Then
                    GetBeforeCOGSAvg = Query2.ToList(0)
                End If

                ts.Complete()
            End Using
            dc.Dispose()
        End Using
    End Function


#End Region

End Class
End Namespace
