' Reads the serial numbers recorded against one received-item detail line by joining receipt
' serial rows to the serial-number master and projecting each match into a
' ProductSerialNumberInherit. The connection, outer transaction, scope option, isolation level and
' timeout all come from shared Query state. IsAll chooses between every serial on the line or only
' those absent from purchase serial rows.
Imports BISFramework.ClassConstant
Imports BISFramework.ClassCenter
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.Data.Common
Imports BISFramework.SharedClass
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function SelectSerialNumberByRIDetailNo(ByVal RIDetailNo As String, IsAll As Boolean) As List(Of ProductSerialNumberInherit)
        Dim msg As List(Of ProductSerialNumberInherit) = Nothing

        Using db As New BisDataContext(Me._SQLCon)
            Using ts As New TransactionScope(Me._ScopeOption, New TransactionOptions With {.IsolationLevel = Me._OtherIsoLevel})
                ' Entities are only read, so change tracking is turned off before any query runs.
                db.ObjectTrackingEnabled = False
                db.Transaction = Me._Transac
                db.CommandTimeout = Me._TimeOut

                If IsAll = True Then
                    ' Group Join followed by From over the group behaves as an inner join, so
                    ' receipt serial rows without a master serial row are dropped.
                    msg = (From p In db.ReceivedItemSNs
                           Group Join a In db.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into grp1 = Group
                           From a In grp1
                           Where p.ReceiptDetailNo = RIDetailNo
                           Select New ProductSerialNumberInherit With {.DetailNo = p.ReceiptDetailNo, .ExpiredDate = a.ExpiredDate, .ProductNo = a.ProductNo, .ProductSerialNumberID = a.ProductSerialNumberID, .ProductSerialNumberNo = a.ProductSerialNumberNo, .Qty = p.Qty, .RefNo = p.ReceiptNo}).ToList
                Else
                    ' Example: if the line holds serials A, B and C and only B appears in
                    ' PurchaseSNs, only A and C are returned.
                    msg = (From p In db.ReceivedItemSNs
                           Group Join a In db.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into grp1 = Group
                           From a In grp1
                           Where p.ReceiptDetailNo = RIDetailNo AndAlso db.PurchaseSNs.Select(Function(r) r.ProductSerialNumberNo).Contains(p.ProductSerialNumberNo) = False
                           Select New ProductSerialNumberInherit With {.DetailNo = p.ReceiptDetailNo, .ExpiredDate = a.ExpiredDate, .ProductNo = a.ProductNo, .ProductSerialNumberID = a.ProductSerialNumberID, .ProductSerialNumberNo = a.ProductSerialNumberNo, .Qty = p.Qty, .RefNo = p.ReceiptNo}).ToList
                End If

                ts.Complete()
            End Using
            db.Dispose()
        End Using
        ' Both branches assign a list from ToList, so no matches gives an empty list rather than
        ' Nothing.
        Return msg

    End Function
End Class
End Namespace
