' Returns the product serial numbers recorded against one adjustment detail, pairing each
' adjustment serial row with its product serial record. The query runs read-only inside a
' transaction scope and uses the class's shared connection, scope option, isolation level,
' transaction and timeout fields.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports System.Transactions
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
    Public Function SelectSerialNumberByAdjustmentDetailNo(ByVal AdjustmentDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim _Result As List(Of ProductSerialNumberInherit) = Nothing
        Using _ZentavioDataContext As New ZentavioDataContext(_SQLCon)
            Using _Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking must be turned off before any query runs on this context; it keeps the
                ' read from caching entities for later updates.
                _ZentavioDataContext.ObjectTrackingEnabled = False
                _ZentavioDataContext.Transaction = _Transac
                _ZentavioDataContext.CommandTimeout = _TimeOut
                ' The group join followed by From acts as an inner join, so adjustment rows with
                ' no matching serial record are dropped. No matches gives an empty list. Qty comes
                ' from the adjustment row and the other fields from the serial record.
                _Result =
                    (From p In _ZentavioDataContext.AdjustmentSNs
                    Group Join a In _ZentavioDataContext.ProductSerialNumbers
                    On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into grp = Group
                    From a In grp
                    Where p.AdjustmentDetailNo = AdjustmentDetailNo
                    Select New ProductSerialNumberInherit With
                    {
                        .DetailNo = p.AdjustmentDetailNo,
                        .ExpiredDate = a.ExpiredDate,
                        .ProductNo = a.ProductNo,
                        .ProductSerialNumberID = a.ProductSerialNumberID,
                        .ProductSerialNumberNo = a.ProductSerialNumberNo,
                        .Qty = p.Qty
                    }).ToList
                ' Without Complete, disposing the scope would treat the transaction as aborted.
                _Scope.Complete()
            End Using
            _ZentavioDataContext.Dispose()
        End Using
        Return _Result
    End Function
End Class
End Namespace
