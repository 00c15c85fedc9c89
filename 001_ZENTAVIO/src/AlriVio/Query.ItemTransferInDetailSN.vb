' Reads the serial numbers recorded against one transfer-in detail line by joining transfer serial
' rows to the product serial table, running inside a transaction scope built from the class's
' shared connection, transaction, isolation level and timeout settings.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.SQLHandler
Imports System.Web
Imports System.Web.Hosting
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports IxroRel
Imports System.Net.Mail
Imports System.Collections.Generic
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Returns an empty list, not Nothing, when no row carries the given detail number.
    ''' </summary>
    Public Function SelectSerialNumberByItemTransferInDetailNo(ItemTransferInDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim rtn As List(Of ProductSerialNumberInherit) = Nothing
        Using db As New BisDataContext(_SQLCon)
            Using s As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                With db
                    ' Tracking must be switched off before any query runs on the context, and the
                    ' results cannot be submitted back.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    ' Flattening the group join makes it an inner join, so transfer rows without a
                    ' matching serial record are dropped; Qty comes from the transfer row,
                    ' everything else from the serial record.
                    rtn = (From Tx In .ItemTransferInSNs _
                           Group Join Sn In .ProductSerialNumbers _
                           On Tx.ProductSerialNumberNo Equals Sn.ProductSerialNumberNo _
                           Into grp = Group _
                           From a In grp _
                           Where Tx.ItemTransferInDetailNo = ItemTransferInDetailNo _
                           Select New ProductSerialNumberInherit() With {
                               .DetailNo = Tx.ItemTransferInDetailNo,
                               .ExpiredDate = a.ExpiredDate,
                               .ProductNo = a.ProductNo,
                               .ProductSerialNumberID = a.ProductSerialNumberID,
                               .ProductSerialNumberNo = a.ProductSerialNumberNo,
                               .Qty = Tx.Qty}
                    ).ToList

                    ' Completing the scope lets it commit rather than roll back when disposed.
                    s.Complete()
                End With
            End Using
            db.Dispose()
        End Using
        Return rtn
    End Function

End Class
End Namespace
