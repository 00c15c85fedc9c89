' Provides read-only lookups for FIFO cost-of-goods records, their out-details, an average-cost
' order number and a dining table's effective status. Each query method opens its own
' ZentavioDataContext on _SQLCon with tracking off. It runs inside a TransactionScope built from
' the shared _ScopeOption and _OtherIsoLevel, attaches the shared _Transac, applies _TimeOut, and
' completes the scope after reading. Results come back as materialized lists or values, so callers
' never touch the context.
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Returns the FIFO rows of the same product that follow CurrentFifo in (RefDate day, OrderNo)
    ''' order, optionally minus ExceptCOGS. For example, if the current row is on day D with OrderNo
    ''' 5, it returns day-D rows with OrderNo 6 or more, plus every row on a later day.
    ''' </summary>
    Private Function GetNextCOGSFifo(CurrentFifo As COGSFIFO, ExceptCOGS As COGSFIFO) As List(Of COGSFIFO)
        Dim result As New List(Of COGSFIFO)
        Using oDB As New ZentavioDataContext(_SQLCon)
            Using oTrans As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With oDB
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    ' Rows are fetched only when _UseStoreProcedure is False; otherwise result
                    ' stays the empty list and the steps below act on it.
                    If Not _UseStoreProcedure Then
                        Dim query1 = (From p In .COGSFIFOs
                                      Where p.RefDate.Date = CurrentFifo.RefDate.Date AndAlso p.ProductNo = CurrentFifo.ProductNo AndAlso p.OrderNo > CurrentFifo.OrderNo
                                      Order By p.RefDate, p.OrderNo
                                      Select p).AsQueryable

                        Dim query2 = (From p In .COGSFIFOs
                                      Where p.RefDate.Date > CurrentFifo.RefDate.Date AndAlso p.ProductNo = CurrentFifo.ProductNo
                                      Order By p.RefDate, p.OrderNo
                                      Select p).AsQueryable

                        ' Union merges the same-day and later-day sets as a set union, so its
                        ' output order is not guaranteed, which is why the list is sorted again
                        ' below.
                        result = query1.Union(query2).ToList()


                    End If

                    ' The exclusion runs in memory on the fetched list, matched by FIFONo.
                    If Not ExceptCOGS Is Nothing Then
                        result = (From p As COGSFIFO In result
                                  Where p.FIFONo <> ExceptCOGS.FIFONo
                                  Select p).ToList()

                    End If

                    ' This final sort fixes the order callers walk the FIFO chain in: by RefDate
                    ' first, then OrderNo within equal RefDate values.
                    result = (From p In result
                              Order By p.RefDate, p.OrderNo
                              Select p).ToList()
                End With
                oTrans.Complete()
            End Using
            oDB.Dispose()
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Lists the out-detail rows whose FIFOInNo matches, meaning every consumption recorded against
    ''' one incoming FIFO entry.
    ''' </summary>
    Private Function GetCOGSFifoOutDetailByFifoIn(FifoNo As Long) As List(Of COGSFIFOOutDetail)
        Dim result As New List(Of COGSFIFOOutDetail)
        Using oDB As New ZentavioDataContext(_SQLCon)
            Using oTrans As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With oDB
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    Dim query = (From p In .COGSFIFOOutDetails
                                 Where p.FIFOInNo = FifoNo
                                 Select p).AsQueryable

                    result = query.ToList()

                End With
                oTrans.Complete()
            End Using
            oDB.Dispose()
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Mirror of the lookup above, keyed on FIFOOutNo instead, giving the detail rows that belong
    ''' to one outgoing FIFO entry.
    ''' </summary>
    Private Function GetCOGSFifoOutDetailByFifoOut(FifoNo As Long) As List(Of COGSFIFOOutDetail)
        Dim result As New List(Of COGSFIFOOutDetail)
        Using oDB As New ZentavioDataContext(_SQLCon)
            Using oTrans As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With oDB
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    Dim query = (From p In .COGSFIFOOutDetails
                                 Where p.FIFOOutNo = FifoNo
                                 Select p).AsQueryable

                    result = query.ToList()

                End With
                oTrans.Complete()
            End Using
            oDB.Dispose()
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Looks up the COGSAverage row by RefDetailNo and returns its OrderNo, or Nothing when
    ''' SelectObject yields no object.
    ''' </summary>
    Private Function GetOrderNo(DetailNo As String) As Integer?
        Dim COGSAve = SelectObject(Of COGSAverage)(DbColumns.RefDetailNo, DetailNo, "")
        If Not COGSAve Is Nothing Then
            Return COGSAve.OrderNo
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Computes the effective status without writing it. It checks OutOfOrder first, then an open
    ''' sale for InOrder, then a stored Reserve, and otherwise gives Available. An unknown TableNo
    ''' also gives Available.
    ''' </summary>
    Private Function SetTableStatus(TableNo As Integer) As EnumTableStatus
        Dim Result As EnumTableStatus
        Result = EnumTableStatus.Available

        Using oDB As New ZentavioDataContext(_SQLCon)

            Using oTrans As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With oDB
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    Dim Query = (From p In .Tables
                                Where p.TableNo = TableNo
                                Select p).AsQueryable
                    Dim oTable As Table = Nothing
                    If Query.Count > 0 Then
                        oTable = Query.ToList()(0)
                        If oTable.TableStatusNo = EnumTableStatus.OutOfOrder Then
                            Result = EnumTableStatus.OutOfOrder
                        Else

                            ' An open sale means POSSalesStatusNo equals 1, TableNo is set and
                            ' equal, and no payment method is recorded yet. Any such sale marks
                            ' the table InOrder even if it is stored as Reserve.
                            Dim QueryPOSSales = (From p In .POSSales
                                            Where p.POSSalesStatusNo = 1 AndAlso
                                            p.TableNo.HasValue AndAlso
                                            p.TableNo = TableNo AndAlso
                                            p.PaymentMethodNo.HasValue = False
                                                 Select p).AsQueryable()

                            If QueryPOSSales.Count > 0 Then
                                Result = EnumTableStatus.InOrder
                            Else
                                ' A stored Reserve is only reported when no open sale exists. Any
                                ' other stored status falls back to Available.
                                If oTable.TableStatusNo = EnumTableStatus.Reserve Then
                                    Result = EnumTableStatus.Reserve
                                Else
                                    Result = EnumTableStatus.Available
                                End If
                            End If
                        End If

                    End If


                End With
                oTrans.Complete()
            End Using

            oDB.Dispose()
        End Using
        Return Result
    End Function

End Class
End Namespace
