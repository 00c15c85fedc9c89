' Reads the serial numbers recorded against one service work order by joining its item serial
' entries to their product serial records, inside a transaction scope built from the shared
' connection, scope, isolation and timeout settings.
Imports IxroRel
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function SelectSerialNumberBySWONo(ByVal SWONo As String) As List(Of ProductSerialNumberInherit)
        ' When no row matches, ToList yields an empty list, so callers get Nothing only if the
        ' query is never reached.
        Dim myReturn As List(Of ProductSerialNumberInherit) = Nothing

        Using CntDB As New BisDataContext(_SQLCon)
            Using ts As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is switched off since the projected rows are only read, never saved.
                CntDB.ObjectTrackingEnabled = False
                CntDB.Transaction = _Transac
                CntDB.CommandTimeout = _TimeOut

                ' The group join followed by From a In grp1 acts as an inner join, so entries
                ' without a matching serial record are dropped; DetailNo and Qty come from the
                ' work-order row.
                myReturn = (From p In CntDB.ServiceWorkOrderItemSNs
                            Group Join q In CntDB.ProductSerialNumbers On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo Into grp1 = Group
                            From a In grp1
                            Where p.ServiceWorkOrderNo = SWONo
                            Select New ProductSerialNumberInherit With
                            {
                                .DetailNo = p.ServiceWorkOrderItemDetailNo,
                                .ExpiredDate = a.ExpiredDate,
                                .ProductNo = a.ProductNo,
                                .ProductSerialNumberID = a.ProductSerialNumberID,
                                .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                .Qty = p.Qty,
                                .RefNo = a.RefNo
                            }).ToList

                ' Completing the scope marks the transaction successful; otherwise it rolls back
                ' when the scope is disposed.
                ts.Complete()
            End Using

            CntDB.Dispose()
        End Using

        Return myReturn
    End Function
End Class
End Namespace
