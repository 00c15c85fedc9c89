' Reads the serial numbers recorded against one sales return detail line. Each return serial row
' is joined to its product serial record, and both are projected into ProductSerialNumberInherit
' objects. The connection, scope option, isolation level, transaction and timeout all come from
' fields shared by the Query class.
Imports IxroRel.AdoNetOOP
Imports IxroRel.AdoNetOOP.SQLHelper
Imports IxroRel.AdoNetOOP.SQLFramework
Imports IxroRel.Extensions.ServiceExtensions
Imports System.Data.Linq
Imports System.Linq
Imports System.Data.Common
Imports Newtonsoft.Json
Imports ZENTAVIO.AlriVio.QueryExtensions
Imports ZENTAVIO.AlriVio.Models
Imports System.Transactions
Imports System.Text.RegularExpressions

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function SelectSerialNumberBySRDetailNo(SRDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim Data As List(Of ProductSerialNumberInherit) = Nothing
        Using Context As New ZentavioDataContext(_SQLCon)
            Using Scope As New TransactionScope(_ScopeOption,
                                              New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With Context
                    ' Must be set before any query runs on this context; the rows are only read,
                    ' so change tracking is switched off.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut


                    ' Group Join followed by From a In Group acts as an inner join, so a return
                    ' serial row with no matching ProductSerialNumbers row is dropped. When no row
                    ' matches SRDetailNo, ToList gives an empty list rather than Nothing.
                    Data = (From p In .SalesReturnSNs
                            Group Join a In .ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into Group
                            From a In Group
                            Where p.SalesReturnDetailNo = SRDetailNo
                            Select New ProductSerialNumberInherit With {.DetailNo = p.SalesReturnDetailNo, .ExpiredDate = a.ExpiredDate, .ProductNo = a.ProductNo,
                                                                        .ProductSerialNumberID = a.ProductSerialNumberID, .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                                                        .Qty = p.Qty, .RefNo = p.SalesReturnNo}).ToList

                    ' Without Complete, disposing the scope would abort the transaction instead of
                    ' committing it.
                    Scope.Complete()
                End With
            End Using
            Context.Dispose()
        End Using
        Return Data
    End Function


End Class
End Namespace
