' Reads the serial numbers booked against one shipping detail by joining shipping serial rows to
' product serial numbers, inside a transaction scope and connection settings taken from the
' class's shared fields.
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function SelectSerialNumberByShippingDetailNo(ShippingDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim Result As List(Of ProductSerialNumberInherit) = Nothing
        Using DB As New ZentavioDataContext(_SQLCon)
            Using TS As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                DB.ObjectTrackingEnabled = False
                DB.Transaction = _Transac
                DB.CommandTimeout = _TimeOut

                ' Group Join followed by From over the group acts as an inner join, so shipping
                ' rows with no matching serial number are dropped; Qty comes from the shipping
                ' row.
                Result = (From p In DB.ShippingSNs
                Group Join q In DB.ProductSerialNumbers
                On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo
                Into grp1 = Group
                From a In grp1
                Where p.ShippingDetailNo = ShippingDetailNo
                Select New ProductSerialNumberInherit With {
                    .DetailNo = p.ShippingDetailNo,
                    .ExpiredDate = a.ExpiredDate,
                    .ProductNo = a.ProductNo,
                    .ProductSerialNumberID = a.ProductSerialNumberID,
                    .ProductSerialNumberNo = a.ProductSerialNumberNo,
                    .Qty = p.Qty
                    }).ToList


                TS.Complete()
            End Using
            DB.Dispose()
        End Using
        ' When no rows match the given ShippingDetailNo, ToList yields an empty list rather than
        ' Nothing.
        Return Result
    End Function

End Class
End Namespace
