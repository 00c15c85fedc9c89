' Reads the serial numbers recorded for one receiving number by joining receiving serial-number
' rows to product serial-number rows inside a transaction scope, returning one flattened item per
' match.
Imports System.Data.Linq
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.Data.SqlClient

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Select"

    Function SelectSerialNumberByReceivingNo2(ReceivingNo As String) As List(Of ProductSerialNumberInherit)
        Dim _Result As List(Of ProductSerialNumberInherit) = Nothing


        Using Context As New ZentavioDataContext(_SQLCon)
            Using TS As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                ' Tracking is off because the results are only read and projected, never submitted
                ' back.
                Context.ObjectTrackingEnabled = False
                Context.Transaction = _Transac
                Context.CommandTimeout = _TimeOut


                ' A Group Join flattened with From and no DefaultIfEmpty acts as an inner join, so
                ' receiving rows without a matching serial number are dropped; DetailNo and Qty
                ' come from the receiving row.
                _Result = (From p In Context.ReceivingSNs Group Join a In Context.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into grp1 = Group
                                   From a In grp1 Where p.ReceivingNo = ReceivingNo
                                   Select New ProductSerialNumberInherit() With {
                                   .DetailNo = p.ReceivingDetailNo,
                                   .ExpiredDate = a.ExpiredDate,
                                   .ProductNo = a.ProductNo,
                                   .ProductSerialNumberID = a.ProductSerialNumberID,
                                   .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                   .Qty = p.Qty}).ToList

                TS.Complete()
            End Using

        End Using

        ' An empty list, not Nothing, comes back when nothing matches.
        Return _Result
    End Function
#End Region

End Class
End Namespace
