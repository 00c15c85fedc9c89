' Loads the serial numbers recorded against one warehouse transfer, pairing each transfer serial
' row with its product serial number record and returning them with the transfer's detail number
' and quantity. The query runs read-only inside a transaction scope built from the class's shared
' connection, transaction, isolation level and timeout settings.
Imports System.Transactions
Imports AlriVio.ClassHelper
Imports System.Data.Linq
Imports IxroRel

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function SelectSerialNumberByWarehouseTransferNo(WarehouseTransferNo As String) As List(Of ProductSerialNumberInherit)
        Dim Result As List(Of ProductSerialNumberInherit) = Nothing

        Using dt As New ZentavioDataContext(_SQLCon)
            Using TransactionScope As New TransactionScope(_ScopeOption,
                                                           New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because the rows are only projected and read, never submitted
                ' back.
                dt.ObjectTrackingEnabled = False
                dt.Transaction = _Transac
                dt.CommandTimeout = _TimeOut

                ' The group join followed by From a In grp acts as an inner join, so transfer rows
                ' with no matching serial number record are dropped.
                Result = (From p In dt.WarehouseTransferSNs
                          Group Join b In dt.ProductSerialNumbers On p.ProductSerialNumberNo Equals b.ProductSerialNumberNo Into grp = Group
                          From a In grp
                          Where p.WarehouseTransferNo = WarehouseTransferNo Select New ProductSerialNumberInherit With {
                                                                                .DetailNo = p.WarehouseTransferDetailNo,
                                                                                .ExpiredDate = a.ExpiredDate,
                                                                                .ProductNo = a.ProductNo,
                                                                                .ProductSerialNumberID = a.ProductSerialNumberID,
                                                                                .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                                                                .Qty = p.Qty}).Tolist


                ' Without Complete, disposing the scope would roll back the transaction.
                TransactionScope.Complete()

            End Using

            dt.Dispose()

        End Using

        ' ToList gives an empty list, not Nothing, when the transfer has no serial rows.
        Return Result
    End Function


End Class
End Namespace
