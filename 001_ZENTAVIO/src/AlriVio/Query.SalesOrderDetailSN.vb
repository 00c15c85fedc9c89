' Reads, for one sales order detail line, the serial numbers linked to it, joining the sales-order
' serial rows to the product serial number rows with LINQ to SQL. The query runs inside a
' TransactionScope and a data context built from the inherited connection, transaction, timeout
' and isolation-level fields. Each match becomes a ProductSerialNumberInherit, with quantity and
' detail number from the sales-order row and the rest from the product serial row.
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Private Class DetailNoFilter
        Public DetailNo As String
    End Class
    Public Function SelectSerialNumberBySODetailNo(SODetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim filter As New DetailNoFilter With {.DetailNo = SODetailNo}
        ' Gets its value only once ToList runs. The Group Join followed by From over the group
        ' acts as an inner join, so sales-order serial rows with no matching product serial number
        ' are dropped and none match gives an empty list.
        Dim results As List(Of ProductSerialNumberInherit) = Nothing

        Using db As New BisDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, _
                                     New System.Transactions.TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})

                ' Tracking is off because rows are only read and projected into new objects, never
                ' updated through this context.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut

                'LINQ to SQL
                'QUERY RESULT
                results = (From p In db.SalesOrderSNs
                           Group Join a In db.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into grp1 = Group
                           From a In grp1
                           Where p.SalesOrderDetailNo = filter.DetailNo
                           Select New ProductSerialNumberInherit With {
                                           .DetailNo = p.SalesOrderDetailNo,
                                           .ExpiredDate = a.ExpiredDate,
                                           .ProductNo = a.ProductNo,
                                           .ProductSerialNumberID = a.ProductSerialNumberID,
                                           .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                           .Qty = p.Qty,
                                           .RefNo = a.RefNo
                                           }).ToList

                ' Without Complete, leaving the Using block aborts the scope's transaction instead
                ' of letting it commit.
                scope.Complete()
            End Using
            db.Dispose()
        End Using

        Return results
    End Function
End Class
End Namespace
