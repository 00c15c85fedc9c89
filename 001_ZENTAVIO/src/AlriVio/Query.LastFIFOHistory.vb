' Loads a product's FIFO cost history up to a date and returns only its latest entry, reshaped as
' an opening-balance row. The query runs inside a transaction scope on the class's shared
' connection, transaction, timeout and isolation settings.
Imports System.Transactions
Imports IxroRel
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework

    Public Function SelectLastFIFOHistory(ProductNo As String, FromDate As Date) As ItemHistory
        Dim List As List(Of ItemHistory) = Nothing
        Using Context As New ZentavioDataContext(_SQLCon)
            Using Scope = New TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Context.ObjectTrackingEnabled = False
                Context.Transaction = _Transac
                Context.CommandTimeout = _TimeOut
                ' The Group Join followed by From over the group acts as an inner join, so FIFO
                ' rows with no matching Source are dropped. Ordering by RefDate then OrderNo makes
                ' the final list element the latest entry whose date part falls on or before
                ' FromDate.
                List = (From p In Context.COGSFIFOs
                    Group Join a In Context.Sources On p.SourceNo Equals a.SourceNo Into grp1 = Group
                    From a In grp1
                    Where p.ProductNo = ProductNo AndAlso p.RefDate.Date <= FromDate
                    Order By p.RefDate, p.OrderNo
                    Select New ItemHistory With {.BasePrice = 0, .COGS = 0, .No = p.FIFONo, .OrderNo = p.OrderNo,
                        .ProductNo = p.ProductNo, .QtyIn = p.QtyIn, .QtyLeft = p.QtyLeft, .QtyOut = p.QtyOut,
                        .RefDate = p.RefDate, .RefID = p.RefID, .RefNo = p.RefNo, .SourceName = a.SourceName,
                        .SourceNo = p.SourceNo, .TotalIn = p.TotalIn, .TotalOut = p.TotalOut, .WarehouseNo = p.WarehouseNo,
                        .Total = p.TotalValue}).ToList
                Scope.Complete()
            End Using
            Context.Dispose()
        End Using
        ' With no matching rows, the caller gets Nothing.
        If List.Count > 0 Then
            Dim lastRow = List(List.Count - 1)
            lastRow.SourceName = "Per Tanggal " & FromDate.ToString("dd-MMMM-yyyy")
            lastRow.RefID = ""
            ' Movement fields are cleared, while QtyLeft and the totals are kept, so the row reads
            ' as a balance rather than a transaction.
            lastRow.QtyIn = 0
            lastRow.QtyOut = 0
            lastRow.BasePrice = 0
            lastRow.SourceNo = 0
            lastRow.COGS = lastRow.COGS
            lastRow.RefDate = FromDate
            Return lastRow
        Else
            Return Nothing
        End If
    End Function

End Class
End Namespace
