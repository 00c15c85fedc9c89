' Returns the serial-numbered items recorded against one receipt as ProductSerialNumberInherit
' rows, with product number, ID and expiry date taken from the matching serial number master row.
' IsAll chooses between every serial on the receipt and only those whose serial number is absent
' from PurchaseSNs. Both queries run inside a transaction scope built from the class's connection,
' transaction, scope option, isolation level and timeout fields.
Imports System.Data.Common
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Material Return"


    Public Function SelectSerialNumberByRINo(RINo As String, IsAll As Boolean) As List(Of ProductSerialNumberInherit)

        Dim res As List(Of ProductSerialNumberInherit) = Nothing

        Using DB As New BisDataContext(_SQLCon)
            Using scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Rows are only read and projected, so change tracking is not needed.
                DB.ObjectTrackingEnabled = False
                DB.Transaction = _Transac
                DB.CommandTimeout = _TimeOut

                If IsAll Then
                    ' Group Join followed by From a In grp1 acts as an inner join, so a receipt
                    ' serial with no master row is dropped.
                    res = (From p In DB.ReceivedItemSNs
                           Group Join q In DB.ProductSerialNumbers On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo Into grp1 = Group
                           From a In grp1
                               Where p.ReceiptNo = RINo
                               Select New ProductSerialNumberInherit With {
                                   .DetailNo = p.ReceiptDetailNo,
                                   .ExpiredDate = a.ExpiredDate,
                                   .ProductNo = a.ProductNo,
                                   .ProductSerialNumberID = a.ProductSerialNumberID,
                                   .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                   .Qty = p.Qty,
                                   .RefNo = p.ReceiptNo
                               }).ToList
                Else
                    ' Example: if a receipt holds serials A, B and C and only B appears in
                    ' PurchaseSNs, this query returns A and C.
                    res = (From p In DB.ReceivedItemSNs
                           Group Join q In DB.ProductSerialNumbers On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo Into grp1 = Group
                           From a In grp1
                               Where p.ReceiptNo = RINo AndAlso DB.PurchaseSNs.Select(Function(r) r.ProductSerialNumberNo).Contains(p.ProductSerialNumberNo) = False
                               Select New ProductSerialNumberInherit With {
                                   .DetailNo = p.ReceiptDetailNo,
                                   .ExpiredDate = a.ExpiredDate,
                                   .ProductNo = a.ProductNo,
                                   .ProductSerialNumberID = a.ProductSerialNumberID,
                                   .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                   .Qty = p.Qty,
                                   .RefNo = p.ReceiptNo
                               }).ToList
                End If


                ' Without Complete, disposing the scope would roll the transaction back.
                scope.Complete()
            End Using
            DB.Dispose()
        End Using

        ' ToList gives an empty list when no rows match the receipt number.
        Return res

    End Function
#End Region

End Class
End Namespace
