' Reads the serial numbers shipped under one shipping number by joining shipping rows to serial
' number rows, inside a transaction scope built from the inherited connection, transaction,
' isolation and timeout settings.
Imports System.Transactions
Imports System.Data.SqlClient
Imports System.Data.Linq.SqlClient

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework
    Public Function SelectSerialNumberByShippingNo2(ShippingNo As String) As List(Of ProductSerialNumberInherit)
        Dim result As List(Of ProductSerialNumberInherit) = Nothing
        Using cb As New ZentavioDataContext(_SQLCon)
            Using trans As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                cb.ObjectTrackingEnabled = False
                cb.Transaction = _Transac
                cb.CommandTimeout = _TimeOut
                ' Group Join followed by From over the group acts as an inner join, so shipping
                ' rows without a matching serial number are dropped; DetailNo and Qty come from
                ' the shipping row.
                Dim s = From p In cb.ShippingSNs Group Join a In cb.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into grp1 = Group _
                        From a In grp1 _
                        Where p.ShippingNo = ShippingNo _
                        Select New ProductSerialNumberInherit With _
                        {
                            .DetailNo = p.ShippingDetailNo,
                            .ExpiredDate = a.ExpiredDate,
                            .ProductNo = a.ProductNo,
                            .ProductSerialNumberID = a.ProductSerialNumberID,
                            .ProductSerialNumberNo = a.ProductSerialNumberNo,
                            .Qty = p.Qty
                        }
                ' ToList runs the query here, inside the scope; no match yields an empty list.
                result = s.ToList
                ' Without Complete the scope rolls back on dispose.
                trans.Complete()
            End Using
            cb.Dispose()
        End Using
        Return result
    End Function
End Class
End Namespace
