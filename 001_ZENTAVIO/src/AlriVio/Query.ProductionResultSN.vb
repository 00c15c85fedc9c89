' Reads the serial numbers recorded against one production result, pairing each result row's
' quantity with its serial number's product, ID and expiry date.
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports Microsoft.SqlServer.Management.Smo
Imports System.Text.RegularExpressions

Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

        Public Function SelectSerialNumberByProductionResultNo(ProductionResultNo As String) As List(Of ProductSerialNumberInherit)
            Dim listSerialNumber As List(Of ProductSerialNumberInherit) = Nothing

            Using dbx As New ZentavioDataContext(_SQLCon)
                Using scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                    ' Tracking is off because rows are only read; LINQ to SQL requires this
                    ' setting before the context runs any query.
                    dbx.ObjectTrackingEnabled = False
                    dbx.Transaction = _Transac
                    dbx.CommandTimeout = _TimeOut

                    ' Group Join then From over the group acts as an inner join: result rows with
                    ' no matching serial number are dropped, and no matches gives an empty list.
                    listSerialNumber = (From p In dbx.ProductionResultSNs Group Join q In dbx.ProductSerialNumbers On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo Into grp1 = Group From a In grp1
                                        Where p.ProductionResultNo = ProductionResultNo
                                        Select New ProductSerialNumberInherit With
                                        {
                                            .DetailNo = p.ProductionResultNo,
                                            .ExpiredDate = a.ExpiredDate,
                                            .ProductNo = a.ProductNo,
                                            .ProductSerialNumberID = a.ProductSerialNumberID,
                                            .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                            .Qty = p.Qty
                                        }).ToList()

                    ' Without Complete, disposing the scope aborts it, which would also doom any
                    ' ambient transaction it joined.
                    scope.Complete()
                End Using
                dbx.Dispose()
            End Using

            Return listSerialNumber
        End Function
    End Class
End Namespace
