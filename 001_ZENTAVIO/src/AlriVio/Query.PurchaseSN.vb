' Reads the serial numbers recorded against one purchase by pairing each purchase serial row with
' its product serial record. The query runs inside a transaction scope built from the scope
' option, isolation level, transaction and timeout fields held by this class.
Imports System.Data.SqlClient
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework


    Public Function SelectSerialNumberByPINo(PINo As String) As List(Of ProductSerialNumberInherit)
        Dim oresult As List(Of ProductSerialNumberInherit) = Nothing
        Using _db As New BisDataContext(_SQLCon)
            Using _TransScope As New Transactions.TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking can stay off because rows are only copied into new objects, never
                ' updated.
                _db.ObjectTrackingEnabled = False
                _db.Transaction = _Transac
                _db.CommandTimeout = _TimeOut

                ' Group Join followed by From a In Group acts as an inner join, so purchase rows
                ' with no matching serial number are dropped; an unmatched PINo yields an empty
                ' list.
                oresult = (From p In _db.PurchaseSNs
                           Group Join a In _db.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into Group
                           From a In Group
                           Where p.PurchaseNo = PINo
                           Select New ProductSerialNumberInherit _
                           With {
                               .DetailNo = p.PurchaseDetailNo,
                               .ExpiredDate = a.ExpiredDate,
                               .ProductNo = a.ProductNo,
                               .ProductSerialNumberID = a.ProductSerialNumberID,
                               .ProductSerialNumberNo = a.ProductSerialNumberNo,
                               .Qty = p.Qty,
                               .RefNo = p.PurchaseNo
                           }).ToList


                ' Without Complete, disposing the scope would roll the transaction back.
                _TransScope.Complete()
            End Using
            _db.Dispose()
        End Using

        Return oresult
    End Function

End Class
End Namespace
