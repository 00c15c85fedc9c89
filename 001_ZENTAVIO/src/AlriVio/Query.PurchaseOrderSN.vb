' Loads the serial numbers recorded for one purchase order by joining purchase-order serial rows
' to product serial records inside a transaction scope built from the class's shared connection
' settings.
Imports System.Data.SqlClient
Imports System.Transactions
Imports VGT = IxroRel
Imports System.Data.Linq.SqlClient

Namespace AlriVio
    Partial Public Class Query
        Inherits VGT.AdoNetOOP.SQLFramework



        Public Function SelectSerialNumberByPONo(ByVal PONo As String) As List(Of ProductSerialNumberInherit)
            Dim result As List(Of ProductSerialNumberInherit) = Nothing
            Using db As New ZentavioDataContext(_SQLCon)
                Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    ' Must be set before any query runs on this context; it makes the read
                    ' query-only.
                    db.ObjectTrackingEnabled = False
                    db.Transaction = _Transac
                    db.CommandTimeout = _TimeOut

                    ' Group Join followed by From over the group acts as an inner join, so rows
                    ' without a matching serial record are dropped; Qty and DetailNo come from the
                    ' purchase-order row.
                    result = (From p In db.PurchaseOrderSNs
                              Group Join q In db.ProductSerialNumbers
                                  On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo Into grp1 = Group
                              From a In grp1
                              Where p.PurchaseOrderNo = PONo
                              Select New ProductSerialNumberInherit With _
                                {
                                    .DetailNo = p.PurchaseOrderDetailNo,
                                    .ExpiredDate = a.ExpiredDate,
                                    .ProductNo = a.ProductNo,
                                    .ProductSerialNumberID = a.ProductSerialNumberID,
                                    .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                    .Qty = p.Qty,
                                    .RefNo = p.PurchaseOrderNo
                                }).ToList

                    scope.Complete()
                End Using
                db.Dispose()
            End Using
            ' ToList never gives Nothing, so an order without serials returns an empty list.
            Return result

        End Function


    End Class

End Namespace
