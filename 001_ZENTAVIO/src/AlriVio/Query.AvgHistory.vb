' Reads a product's cost-average history rows and pairs each with its source name, returning them
' in date and order sequence as ItemHistory objects. The connection, transaction, scope option,
' isolation level and timeout all come from fields shared with the rest of Query. A nullable
' FromDate picks between a date-bounded query and an unbounded one. Both branches build identical
' objects, so a mapping change must be made in both.
Imports System.Linq
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework
#Region "History"
    Public Overloads Function SelectAvgHistory(
                                         ByVal ProductNo As String,
                                         ByVal FromDate As DateTime?,
                                         ByVal ToDate As DateTime?
                                         ) As List(Of ItemHistory)
        ' Both branches assign this, so it is Nothing on return only if the query throws.
        Dim result As List(Of ItemHistory) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            Using scope = New System.Transactions.TransactionScope(_ScopeOption, _
                                                     New System.Transactions.TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                ' LINQ to SQL requires this to be set before the first query runs. Rows are read
                ' only, so change tracking is not needed.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut
                If FromDate.HasValue Then
                    ' The Group Join followed by From a In rm acts as an inner join, so any row
                    ' whose SourceNo has no Sources match is dropped. Comparing .Date makes both
                    ' bounds whole-day inclusive: a row stamped 08:00 on the start day is kept
                    ' even when FromDate carries 15:00.
                    result = (From p In db.COGSAverages
                    Group Join d In db.Sources On p.SourceNo Equals d.SourceNo Into rm = Group
                    From a In rm Where p.ProductNo = ProductNo AndAlso p.RefDate.Date >= FromDate.Value.Date AndAlso p.RefDate.Date <= ToDate.Value.Date
                    Order By p.RefDate, p.OrderNo
                    Select New ItemHistory With {.BasePrice = If(p.SourceNo = 4, p.SellPrice, p.BasePrice),
                                                 .COGS = p.COGS,
                                                 .No = p.No,
                                                 .OrderNo = p.OrderNo,
                                                 .ProductNo = p.ProductNo,
                                                 .QtyIn = p.QtyIn,
                                                 .QtyLeft = p.QtyLeft,
                                                 .QtyOut = p.QtyOut,
                                                 .RefDate = p.RefDate,
                                                 .RefID = p.RefID,
                                                 .RefNo = p.RefNo,
                                                 .SourceName = a.SourceName,
                                                 .SourceNo = p.SourceNo,
                                                 .TotalIn = p.TotalIn,
                                                 .TotalOut = p.TotalOut,
                                                 .RefName = p.RefName,
                                                 .Remarks = p.Remarks,
                                                 .TotalBalance = If(p.TotalBalance.HasValue, p.TotalBalance.Value, If(p.QtyLeft < 0, 0, p.QtyLeft * p.COGS))}).ToList

                Else
                    ' BasePrice is taken from SellPrice when SourceNo equals 4. A stored
                    ' TotalBalance wins. Without one, it is 0 when QtyLeft is negative and QtyLeft
                    ' * COGS otherwise, so QtyLeft 10 at COGS 2.5 gives 25.
                    result = (From p In db.COGSAverages
                    Group Join d In db.Sources On p.SourceNo Equals d.SourceNo Into rm = Group
                    From a In rm Where p.ProductNo = ProductNo  _
                    Order By p.RefDate, p.OrderNo
                    Select New ItemHistory With {.BasePrice = If(p.SourceNo = 4, p.SellPrice, p.BasePrice),
                                                 .COGS = p.COGS,
                                                 .No = p.No,
                                                 .OrderNo = p.OrderNo,
                                                 .ProductNo = p.ProductNo,
                                                 .QtyIn = p.QtyIn,
                                                 .QtyLeft = p.QtyLeft,
                                                 .QtyOut = p.QtyOut,
                                                 .RefDate = p.RefDate,
                                                 .RefID = p.RefID,
                                                 .RefNo = p.RefNo,
                                                 .SourceName = a.SourceName,
                                                 .SourceNo = p.SourceNo,
                                                 .TotalIn = p.TotalIn,
                                                 .TotalOut = p.TotalOut,
                                                 .Remarks = p.Remarks,
                                                 .RefName = p.RefName,
                                                 .TotalBalance = If(p.TotalBalance.HasValue, p.TotalBalance.Value, If(p.QtyLeft < 0, 0, p.QtyLeft * p.COGS))}).ToList
                End If

                ' ToList has already materialised the rows while the context was open. Complete
                ' then marks the scope successful before disposal, so it does not roll back.
                scope.Complete()
            End Using
        End Using
        Return result
    End Function


#End Region
End Class
End Namespace
