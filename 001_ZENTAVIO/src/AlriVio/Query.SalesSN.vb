' Reads the serial numbers recorded against one sales invoice by joining sales serial rows to
' product serial rows. The query runs in a transaction scope that takes its scope option,
' isolation level, transaction and timeout from shared framework fields.
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Transactions
Imports ZENTAVIO.AlriVio.Data
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework
    Public Function SelectSerialNumberBySINo(ByVal SINo As String) As List(Of ProductSerialNumberInherit)
        Dim listOfEmp As List(Of ProductSerialNumberInherit) = Nothing
        Using dbml As New ZentavioDataContext(_SQLCon)
            Using scope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because the rows are only read, which also means they can't be
                ' submitted back through this context.
                dbml.ObjectTrackingEnabled = False
                dbml.Transaction = _Transac
                dbml.CommandTimeout = _TimeOut

                ' The Group Join followed by From over the group acts as an inner join, so sales
                ' rows without a matching serial number are dropped.
                Dim listEmp = From p In dbml.SalesSNs Group Join y In dbml.ProductSerialNumbers _
                                On p.ProductSerialNumberNo Equals y.ProductSerialNumberNo Into grp1 = Group _
                              From a In grp1 _
                              Where p.SalesNo = SINo _
                                Select New ProductSerialNumberInherit With { _
                                    .DetailNo = p.SalesDetailNo, _
                                    .ExpiredDate = a.ExpiredDate, _
                                    .ProductNo = a.ProductNo, _
                                    .ProductSerialNumberID = a.ProductSerialNumberID, _
                                    .ProductSerialNumberNo = a.ProductSerialNumberNo, _
                                    .Qty = p.Qty, _
                                    .RefNo = a.RefNo _
                                }
                ' ToList runs the query here, inside the scope and before Complete.
                listOfEmp = listEmp.ToList
                scope.Complete()
            End Using
            dbml.Dispose()
        End Using
        ' An invoice with no matching rows gives an empty list, not Nothing.
        Return listOfEmp
    End Function
End Class
End Namespace
