' Looks up the serial numbers recorded against one sales order, pairing each with its order detail
' number and the quantity stored on the order link. The single query runs on the class's shared
' connection, transaction, timeout and scope settings inside a transaction scope.
Imports System.Transactions
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Apps"
    Public Function SelectSerialNumberBySONo(SONo As String) As List(Of ProductSerialNumberInherit)
        Dim res As List(Of ProductSerialNumberInherit) = Nothing
        Using x As New BisDataContext(_SQLCon)
            ' The scope uses the class's configured option and isolation level, so callers control
            ' locking behaviour.
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because the results are only read, never submitted back.
                x.ObjectTrackingEnabled = False
                x.Transaction = _Transac
                x.CommandTimeout = _TimeOut

                ' Group Join followed by From over the group acts as an inner join, so order links
                ' without a matching serial-number row are dropped.
                res = (From p In x.SalesOrderSNs
                    Group Join a In x.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into grp = Group
                    From a In grp
                    Where p.SalesOrderNo = SONo
                    Select New ProductSerialNumberInherit With
                    {
                        .DetailNo = p.SalesOrderDetailNo,
                        .ExpiredDate = a.ExpiredDate,
                        .ProductNo = a.ProductNo,
                        .ProductSerialNumberID = a.ProductSerialNumberID,
                        .ProductSerialNumberNo = a.ProductSerialNumberNo,
                        .Qty = p.Qty,
                        .RefNo = a.RefNo
                    }).ToList

                ' Completing the scope keeps disposal from aborting an enclosing transaction.
                scope.Complete()
            End Using
            x.Dispose()
        End Using

        ' An order with no serial numbers yields an empty list, not Nothing.
        Return res
    End Function
#End Region

End Class
End Namespace
