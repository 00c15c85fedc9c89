' Reads the serial numbers recorded against one material result by joining its result-serial rows
' to the product serial table inside a transaction scope.
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports VB = Microsoft.VisualBasic

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "SerialNumber"

    Function SelectSerialNumberByMaterialResultNo(MaterialResultNo As String) As List(Of ProductSerialNumberInherit)
        Dim olist As List(Of ProductSerialNumberInherit) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            Using Tx As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' The context is only read from, so change tracking is turned off.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut
                ' The inner join drops result rows with no matching product serial; DetailNo and
                ' Qty come from the result row. ToList runs the query here, inside the scope, and
                ' gives an empty list when nothing matches.
                olist = (From x In db.MaterialResultSNs
                         Join a In db.ProductSerialNumbers On x.ProductSerialNumberNo Equals a.ProductSerialNumberNo
                         Where x.MaterialResultNo = MaterialResultNo
                         Select New ProductSerialNumberInherit With
                         {.DetailNo = x.MaterialResultDetailNo, .ExpiredDate = a.ExpiredDate,
                          .ProductNo = a.ProductNo, .ProductSerialNumberID = a.ProductSerialNumberID,
                          .ProductSerialNumberNo = a.ProductSerialNumberNo, .Qty = x.Qty}).ToList
                ' Without Complete, disposing the scope rolls it back and dooms any ambient
                ' transaction it joined.
                Tx.Complete()
            End Using
        End Using
        Return olist
    End Function

#End Region

End Class
End Namespace
