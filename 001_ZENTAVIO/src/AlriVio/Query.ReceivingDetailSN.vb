' Returns the serial numbers recorded against one receiving detail as ProductSerialNumberInherit
' objects, read through a LINQ to SQL context inside a transaction scope set up from the
' base-class fields.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function SelectSerialNumberByReceivingDetailNo(ByVal ReceivingDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim result As List(Of ProductSerialNumberInherit) = Nothing
        Using Zentavio As New ZentavioDataContext(_SQLCon)
            Using scope = New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions() With {
            .IsolationLevel = _OtherIsoLevel}
            )
                ' Tracking is off because the rows are only read.
                Zentavio.ObjectTrackingEnabled = False
                Zentavio.Transaction = _Transac
                Zentavio.CommandTimeout = _TimeOut

                ' The Group Join followed by From a In grp1 acts as an inner join, so a
                ' ReceivingSNs row with no matching serial number is dropped; Qty comes from the
                ' receiving row.
                result = (From p In Zentavio.ReceivingSNs
                          Group Join q In Zentavio.ProductSerialNumbers On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo
                            Into grp1 = Group
                          From a In grp1
                          Where p.ReceivingDetailNo = ReceivingDetailNo
                          Select New ProductSerialNumberInherit With {
                              .DetailNo = p.ReceivingDetailNo,
                              .ExpiredDate = a.ExpiredDate,
                              .ProductNo = a.ProductNo,
                              .ProductSerialNumberID = a.ProductSerialNumberID,
                              .ProductSerialNumberNo = a.ProductSerialNumberNo,
                              .Qty = p.Qty
                          }
                    ).ToList

                ' Without Complete, the scope ends as rolled back.
                scope.Complete()
            End Using
            Zentavio.Dispose()
        End Using
        ' If no row matches, ToList gives an empty list, not Nothing.
        Return result
    End Function

End Class
End Namespace
