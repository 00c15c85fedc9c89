' Looks up the serial numbers recorded against one sales detail line and returns them with their
' product serial data. The query joins sales serial rows to product serial numbers inside a
' transaction scope, using connection, transaction, isolation level and timeout settings held by
' the class.
Imports System.Transactions
Imports BaseFrameworkDAL
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq
Imports System.Linq
Imports System.ServiceProcess
Imports System.Security.Cryptography
Imports Telerik.Reporting
Imports Telerik.Reporting.Processing
Imports BIS.VegatechLib
Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure
Imports System.Data.SqlClient
Imports System.Data.Objects
Imports System.Data.Entity.Core.Objects

Namespace AlriVio
Partial Public Class Query

    Inherits SQLFramework

    ''' <summary>
    ''' Returns a fresh list. When no rows match SIDetailNo, ToList yields an empty list rather than
    ''' Nothing.
    ''' </summary>
    Public Function SelectSerialNumberBySIDetailNo(ByVal SIDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim result As List(Of ProductSerialNumberInherit) = Nothing
        Using db As New BisDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Results are only projected into new objects, so change tracking is not needed.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut
                ' Group Join followed by From a In grp1 acts as an inner join, so sales serial
                ' rows without a matching product serial number are dropped. Qty comes from the
                ' sales row, while every other field except DetailNo comes from the product serial
                ' number.
                result = (From p In db.SalesSNs
                          Group Join q In db.ProductSerialNumbers On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo Into grp1 = Group
                          From a In grp1
                          Where p.SalesDetailNo = SIDetailNo
                          Select New ProductSerialNumberInherit With {
                              .DetailNo = p.SalesDetailNo,
                              .ExpiredDate = a.ExpiredDate,
                              .ProductNo = a.ProductNo,
                              .ProductSerialNumberID = a.ProductSerialNumberID,
                              .ProductSerialNumberNo = a.ProductSerialNumberNo,
                              .Qty = p.Qty,
                              .RefNo = a.RefNo
                          }).ToList()
                ' Without Complete, disposing the scope would roll back the transaction rather
                ' than commit it.
                scope.Complete()
            End Using
            db.Dispose()
        End Using
        Return result
    End Function

End Class
End Namespace
