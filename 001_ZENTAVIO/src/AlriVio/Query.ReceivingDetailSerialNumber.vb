' Reads the serial numbers recorded against one receiving detail by joining receiving-serial rows
' to their product serial records. The query runs inside a transaction scope that uses the class's
' shared connection, transaction, isolation level and timeout fields.
Option Strict Off

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


    Public Function SelectSerialNumberByReceivingDetailNo2(ReceivingDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim ListToReturn As List(Of ProductSerialNumberInherit) = Nothing

        Using MyDC As New BisDataContext(_SQLCon)
            Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})

                ' Read-only query, so change tracking is turned off; LINQ to SQL requires this
                ' before any query runs on the context.
                MyDC.ObjectTrackingEnabled = False
                MyDC.Transaction = _Transac
                MyDC.CommandTimeout = _TimeOut

                ' Group Join followed by From over the group acts as an inner join, so receiving
                ' rows with no matching product serial are dropped; Qty comes from the receiving
                ' row.
                Dim _ReceivingSN = From b In MyDC.ReceivingSNs
                                   Group Join c In MyDC.ProductSerialNumbers On b.ProductSerialNumberNo Equals c.ProductSerialNumberNo Into grp = Group
                                   From a In grp
                                   Where b.ReceivingDetailNo = ReceivingDetailNo
                                   Select New ProductSerialNumberInherit With
                                         {
                                            .DetailNo = b.ReceivingDetailNo,
                                            .ExpiredDate = a.ExpiredDate,
                                            .ProductNo = a.ProductNo,
                                            .ProductSerialNumberID = a.ProductSerialNumberID,
                                            .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                            .Qty = b.Qty
                                         }

                ' The query is deferred and executes here, inside the scope; no matches gives an
                ' empty list, not Nothing.
                ListToReturn = _ReceivingSN.ToList

                Scope.Complete()
            End Using

            MyDC.Dispose()
        End Using

        Return ListToReturn
    End Function

End Class
End Namespace
