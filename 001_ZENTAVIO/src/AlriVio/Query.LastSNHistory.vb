' Reads serial-number history and cost-average rows relative to a point in time, as part of a
' partial Query class built on an SQL framework base. Each method opens its own data context
' inside a transaction scope configured from shared fields (_SQLCon, _ScopeOption, _OtherIsoLevel,
' _Transac, _TimeOut). Each one turns off object tracking because the rows are only read, and
' completes the scope before returning. GetLastSNHistory looks backward for the most recent
' earlier record, while GetNextCOGSAvg collects the records that come after a given one.
Imports System.Transactions
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    ''' <summary>
    ''' With an order number, it first looks for same-day rows with a lower order number, then falls
    ''' back to earlier days. Without one, it takes the latest row on or before the day. It returns
    ''' Nothing when no row matches. Example: day 5 with order 3 gives day 5's order 2 if that row
    ''' exists, otherwise the newest row from day 4 or earlier.
    ''' </summary>
    Private Function GetLastSNHistory(ByVal RefDate As DateTime, ByVal ProductSerialNumberNo As String, ByVal OrderNo As Integer?) As SNHistory
        Dim SNGet As SNHistory = Nothing
        Using Context As New BisDataContext(_SQLCon)
            Using xScope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Context.ObjectTrackingEnabled = False
                Context.Transaction = _Transac
                Context.CommandTimeout = _TimeOut
                If OrderNo IsNot Nothing Then
                    Dim SNHisTemp = (From p In Context.SNHistories
                        Where p.RefDate.Date = RefDate.Date _
                        AndAlso p.OrderNo < OrderNo.Value _
                        AndAlso p.ProductSerialNumberNo = ProductSerialNumberNo
                        Order By p.RefDate Descending, p.OrderNo Descending
                        Select p)
                    If SNHisTemp.Count > 0 Then
                        ' The descending sort makes element 0 the latest row (by date, then by
                        ' order number).
                        SNGet = SNHisTemp.ToList(0)
                    Else
                        Dim SNHisTemp2 = (From p In Context.SNHistories
                        Where p.RefDate.Date < RefDate.Date _
                        AndAlso p.ProductSerialNumberNo = ProductSerialNumberNo
                        Order By p.RefDate Descending, p.OrderNo Descending
                        Select p)
                        If SNHisTemp2.Count > 0 Then
                            SNGet = SNHisTemp2.ToList(0)
                        End If
                    End If
                Else
                    Dim SNHisTemp = (From p In Context.SNHistories
                        Where p.RefDate.Date <= RefDate.Date _
                        AndAlso p.ProductSerialNumberNo = ProductSerialNumberNo
                        Order By p.RefDate Descending, p.OrderNo Descending
                        Select p)
                    If SNHisTemp.Count > 0 Then
                        SNGet = SNHisTemp.ToList(0)
                    End If
                End If
                xScope.Complete()
            End Using
            Context.Dispose()
        End Using
        Return SNGet
    End Function

    ''' <summary>
    ''' Returns the same product's rows that come after CogsAvg: same-day rows with a higher order
    ''' number, plus every later day. Example: day 5 with order 2 yields day 5's orders 3 and 4,
    ''' then the rows from day 6 onward.
    ''' </summary>
    Private Function GetNextCOGSAvg(ByVal CogsAvg As COGSAverage, ByVal ExceptCOGS As COGSAverage) As List(Of COGSAverage)
        Dim Results As New List(Of COGSAverage)
        Using Context As New BisDataContext(_SQLCon)
            Using xScope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Context.ObjectTrackingEnabled = False
                Context.Transaction = _Transac
                Context.CommandTimeout = _TimeOut
                If _UseStoreProcedure = False Then
                    Dim CogsAvg1 = (From p In Context.COGSAverages
                                    Where p.RefDate.Date = CogsAvg.RefDate.Date _
                                        AndAlso p.ProductNo = CogsAvg.ProductNo _
                                        AndAlso p.OrderNo > CogsAvg.OrderNo
                                    Order By p.RefDate, p.OrderNo
                                    Select p)
                    Dim CogsAvg2 = (From p In Context.COGSAverages
                                    Where p.RefDate.Date > CogsAvg.RefDate.Date _
                                        AndAlso p.ProductNo = CogsAvg.ProductNo
                                    Order By p.RefDate, p.OrderNo
                                    Select p)
                    ' The two queries cover disjoint dates, and Union merges them into one list.
                    Results = CogsAvg1.Union(CogsAvg2).ToList
                Else
                End If
                ' Sorts again in memory, since the Union result carries no guaranteed order.
                Results = (From p In Results
                    Order By p.RefDate, p.OrderNo).Select(Function(p) p).ToList
                ' When ExceptCOGS is Nothing, no row is filtered out.
                If ExceptCOGS IsNot Nothing Then
                    Results = (From p In Results
                        Where p.No <> ExceptCOGS.No).Select(Function(p) p).ToList
                End If
                xScope.Complete()
            End Using
            Context.Dispose()
        End Using
        Return Results
    End Function


End Class
End Namespace
