' Reads the serial numbers recorded against one item transfer-out document, joining each
' transfer-out serial row to its product serial record and returning them as a list that also
' carries the row's detail number and quantity.
Imports System.Data.SqlClient
Imports VegaDAL
Imports VB = Microsoft.VisualBasic
Imports System.Transactions
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq


Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Function"

#Region "SalesArea"


    Public Function SelectSerialNumberByItemTransferOutNo(ItemTransferOutNo As String) As List(Of ProductSerialNumberInherit)
        Dim Data As List(Of ProductSerialNumberInherit) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            Using s As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because the rows are only read and projected, never updated.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut

                ' The group join followed by From over grp1 acts as an inner join, so transfer
                ' rows with no matching product serial are dropped. DetailNo and Qty come from the
                ' transfer row, the rest from the serial record.
                Dim q = (From p In db.ItemTransferOutSNs Group Join a In db.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into grp1 = Group From a In grp1 Where p.ItemTransferOutNo = ItemTransferOutNo Select New ProductSerialNumberInherit With {.DetailNo = p.ItemTransferOutDetailNo, .ExpiredDate = a.ExpiredDate, .ProductNo = a.ProductNo, .ProductSerialNumberID = a.ProductSerialNumberID, .ProductSerialNumberNo = a.ProductSerialNumberNo, .Qty = p.Qty})
                Data = q.ToList()


                s.Complete()
            End Using
            db.Dispose()
        End Using

        ' An empty list comes back when the document has no matching serial rows.
        Return Data
    End Function
#End Region

#End Region

End Class
End Namespace
