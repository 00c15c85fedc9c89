' Reads a warehouse's cost-of-goods history. It takes COGS average rows, joins each to its source
' name, optionally limits them to a date range, orders them by reference date and then order
' number, and turns them into ItemHistory objects. The read runs inside a BisDataContext on the
' shared connection and a TransactionScope built from the class's scope option, isolation level,
' transaction and timeout fields. The scope is completed only after the whole list has been
' loaded.
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Transactions
Imports BIS.SharedClass
Imports BIS.Serialization
Imports BIS.Timers
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "COGS"

    ''' <summary>
    ''' Only FromDate decides whether dates filter the rows. When FromDate has a value, ToDate must
    ''' have one too, because reading .Value on an empty Nullable throws InvalidOperationException.
    ''' </summary>
    Public Function SelectWarehouseHistory(WarehouseNo As String, FromDate As Date?, ToDate As Date?) As List(Of ItemHistory)
        Dim Result As List(Of ItemHistory)

        Result = Nothing

        Using Conn As New BisDataContext(_SQLCon)
            Using Scope As New TransactionScope(_ScopeOption,
                                                New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})

                ' Rows are only read and copied into new objects, so change tracking is turned
                ' off. This must happen before any query runs on the context.
                Conn.ObjectTrackingEnabled = False
                Conn.Transaction = _Transac
                Conn.CommandTimeout = _TimeOut

                ' Both sides of each comparison use .Date, so the time of day is ignored and both
                ' ends are inclusive. For example, FromDate 5 March 14:00 with ToDate 5 March
                ' 09:00 still returns every row dated 5 March.
                If FromDate.HasValue Then
                    'With date
                    Result =
                        (From p In Conn.COGSAverages
                            Group Join a In Conn.Sources On p.SourceNo Equals a.SourceNo Into grp1 = Group
                            From a In grp1
                            Where p.WarehouseNo = WarehouseNo AndAlso p.RefDate.Date >= FromDate.Value.Date AndAlso
                                  p.RefDate.Date <= ToDate.Value.Date
                            Order By p.RefDate, p.OrderNo
                            Select New ItemHistory With {.BasePrice = p.BasePrice,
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
                                                            .TotalOut = p.TotalOut}).ToList
                Else
                    ' Without a FromDate, every row for the warehouse is returned. In both
                    ' branches, Group Join followed by From a In grp1 acts as an inner join, so a
                    ' COGS row whose SourceNo has no match in Sources is left out.
                    Result =
                        (From p In Conn.COGSAverages
                            Group Join a In Conn.Sources On p.SourceNo Equals a.SourceNo Into grp1 = Group
                            From a In grp1
                            Where p.WarehouseNo = WarehouseNo
                            Order By p.RefDate, p.OrderNo
                            Select New ItemHistory With {.BasePrice = p.BasePrice,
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
                                                            .TotalOut = p.TotalOut}).ToList
                End If
                ' The scope completes only after ToList has run the query. If the query throws,
                ' the scope is disposed without completing.
                Scope.Complete()
            End Using
        End Using
        ' ToList always produces a list, so the result is empty rather than Nothing when no rows
        ' match.
        Return Result
    End Function

#End Region

End Class
End Namespace
