' Finds a product's average-cost history up to a date and turns its latest row into a
' closing-balance summary. One query joins COGSAverages to Sources, filters and orders the rows,
' and projects them into ItemHistory objects. The last row is then reworked in place and returned.
' Connection, transaction, timeout, scope option and isolation level all come from shared instance
' fields.
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework


    Public Function SelectLastAvgHistory(ProductNo As String, _
                                         FromDate As Date) As ItemHistory
        Dim myHistories As List(Of ItemHistory) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            Using scope = New Transactions.TransactionScope(Me._ScopeOption,
                                                            New System.Transactions.TransactionOptions With {
                                                                .IsolationLevel = _OtherIsoLevel})
                ' Set before the query runs; rows are only read, so change tracking is not needed.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut
                ' Group Join followed by From a In grp1 acts as an inner join, so history rows
                ' without a matching source are dropped. Source 4 takes SellPrice as BasePrice. A
                ' null TotalBalance falls back to QtyLeft × COGS, or zero when QtyLeft is
                ' negative.
                myHistories =
                   (From p In db.COGSAverages
                    Group Join a In db.Sources On p.SourceNo Equals a.SourceNo Into grp1 = Group
                    From a In grp1
                    Where p.ProductNo = ProductNo AndAlso
                          p.RefDate.Date <= FromDate
                    Order By p.RefDate, p.OrderNo
                    Select New ItemHistory With {
                       .BasePrice = If(p.SourceNo = 4, p.SellPrice, p.BasePrice),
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
                       .WarehouseNo = p.WarehouseNo,
                       .TotalBalance = If(p.TotalBalance.HasValue, p.TotalBalance.Value, If(p.QtyLeft < Decimal.Zero, Decimal.Zero, p.QtyLeft * p.COGS))
                       }).ToList()
                ' Without Complete, disposing the scope aborts the enclosing transaction.
                scope.Complete()
            End Using
            db.Dispose()
        End Using
        ' No matching rows returns Nothing.
        If myHistories.Count > 0 Then
            Dim LastHistory = myHistories(myHistories.Count - 1)
            LastHistory.Total = LastHistory.COGS * LastHistory.QtyLeft
            LastHistory.TotalBalance = LastHistory.TotalBalance
            ' Selisih compares the stored balance with the recomputed Total, e.g. balance 150,
            ' COGS 10 and QtyLeft 14 give Total 140 and Selisih 10.
            LastHistory.Selisih = RoundDecimal(LastHistory.TotalBalance, 2) - RoundDecimal(LastHistory.Total, 2)
            LastHistory.SourceName = "Per Tanggal " + FromDate.ToString("dd-MMMM-yyyy")
            LastHistory.RefID = ""
            LastHistory.QtyIn = 0
            LastHistory.QtyOut = 0
            LastHistory.BasePrice = 0
            LastHistory.SourceNo = 0
            LastHistory.COGS = LastHistory.COGS
            LastHistory.RefDate = FromDate
            Return LastHistory
        Else
            Return Nothing
        End If

    End Function
End Class
End Namespace
