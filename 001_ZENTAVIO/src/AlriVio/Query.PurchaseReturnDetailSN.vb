' Looks up the serial numbers recorded against one purchase return detail row, joining return
' serial records to product serial numbers and returning rows that pair the return's quantity with
' the serial's fields.
Imports ZENTAVIO.AlriVio
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Transactions
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Form Related"
#Region "PurchaseRequisition"
    Public Function SelectSerialNumberByPRDetailNo(PRDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim oResult As List(Of ProductSerialNumberInherit) = Nothing
        Using dbx As New ZentavioDataContext(_SQLCon)
            Using scope As New TransactionScope(Me._ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                ' Tracking is off because rows are only read.
                dbx.ObjectTrackingEnabled = False : dbx.Transaction = _Transac : dbx.CommandTimeout = _TimeOut
                ' Group Join followed by From over the group acts as an inner join, so return rows
                ' without a matching serial number are dropped.
                oResult = (From p In dbx.PurchaseReturnSNs Group Join q In dbx.ProductSerialNumbers On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo Into grp1 = Group From a In grp1
                            Where p.PurchaseReturnDetailNo = PRDetailNo
                            Select New ProductSerialNumberInherit With {.DetailNo = p.PurchaseReturnDetailNo, .ExpiredDate = a.ExpiredDate, .ProductNo = a.ProductNo, .ProductSerialNumberID = a.ProductSerialNumberID,
                                   .ProductSerialNumberNo = a.ProductSerialNumberNo, .Qty = p.Qty, .RefNo = a.RefNo}).ToList

                ' Without Complete, disposing the scope rolls the transaction back.
                scope.Complete()
            End Using
            dbx.Dispose()
        End Using
        Return oResult
    End Function
#End Region
#End Region
End Class
End Namespace
