' Fetches the serial-numbered products recorded on one adjustment by joining its serial lines to
' product serial numbers. The query runs read-only inside a transaction scope, using connection,
' transaction, isolation and timeout settings from the inherited framework.
Imports ZENTAVIO.AlriVio
Imports System.Transactions
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports System.Transactions.TransactionScope
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function SelectSerialNumberByAdjustmentNo(AdjustmentNo As String) As List(Of ProductSerialNumberInherit)
        Dim res As List(Of ProductSerialNumberInherit) = Nothing
        Using db As New BisDataContext(_SQLCon)
            Using xScope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut
                ' Group Join followed by From over the group acts as an inner join, so adjustment
                ' lines with no matching serial number are dropped; DetailNo and Qty come from the
                ' adjustment line.
                Dim qAdj = From p In db.AdjustmentSNs
                    Group Join
                    a In db.ProductSerialNumbers
                    On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo
                    Into grp1 = Group
                    From a In grp1
                    Where p.AdjustmentNo = AdjustmentNo
                    Select New ProductSerialNumberInherit With
                    {
                        .DetailNo = p.AdjustmentDetailNo,
                        .ExpiredDate = a.ExpiredDate,
                        .ProductNo = a.ProductNo,
                        .ProductSerialNumberID = a.ProductSerialNumberID,
                        .ProductSerialNumberNo = a.ProductSerialNumberNo,
                        .Qty = p.Qty
                    }
                ' ToList runs the query now, while the scope is still open.
                res = qAdj.ToList
                xScope.Complete()
            End Using
            db.Dispose()
        End Using
        ' An adjustment with no matching rows returns an empty list.
        Return res
    End Function

End Class
End Namespace
