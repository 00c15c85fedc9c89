' Returns the serial numbers linked to one service work order item detail, each with its stored
' quantity and its product, expiry and reference data, read inside a transaction scope that uses
' the class's shared connection, isolation, transaction and timeout settings.
Imports System.Transactions
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOop
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Serial Number"

    Public Function SelectSerialNumberBySWODetailNo(ByVal SIDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim lst As List(Of ProductSerialNumberInherit) = Nothing
        Using cn As New ZentavioDataContext(_SQLCon)
            Using Trans As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because the rows are only read and projected.
                cn.ObjectTrackingEnabled = False
                cn.Transaction = _Transac
                cn.CommandTimeout = _TimeOut

                ' This is an inner join, so a link whose number has no ProductSerialNumbers row is
                ' dropped; no match yields an empty list.
                lst = (From s In cn.ServiceWorkOrderItemSNs
                       Join a In cn.ProductSerialNumbers _
                       On s.ProductSerialNumberNo Equals a.ProductSerialNumberNo
                       Where s.ServiceWorkOrderItemDetailNo = SIDetailNo
                       Select New ProductSerialNumberInherit With {.DetailNo = s.ServiceWorkOrderItemDetailNo,
                                                               .ExpiredDate = a.ExpiredDate,
                                                               .ProductNo = a.ProductNo,
                                                               .ProductSerialNumberID = a.ProductSerialNumberID,
                                                               .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                                               .Qty = s.Qty,
                                                               .RefNo = a.RefNo}).ToList

                ' Without Complete, disposing the scope aborts the transaction, which would doom
                ' any enclosing ambient one.
                Trans.Complete()
            End Using
            cn.Dispose()
        End Using
        Return lst
    End Function
#End Region
End Class
End Namespace
