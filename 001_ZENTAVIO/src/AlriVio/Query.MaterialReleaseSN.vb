' Reads the serial-number rows recorded against one material release inside a transaction scope,
' using the connection, transaction, timeout and isolation settings shared across the partial
' Query class; it is compiled only when these conditional symbols hold.
#If (_DBSIS = 1 And _DBPIS = 1 And _DBLOG = 1 And _DBACC = 1) Or _DBWAR = 1 Then
Imports IxroRel.AdoNetOOP
Imports IxroRel.SQLDatabase
Imports System.Transactions
Imports System.Data.SqlClient
Imports System.Linq.Expressions

Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework



#Region "SELECT"

    Public Function SelectSerialNumberByMaterialReleaseNo(MaterialReleaseNo As String) As List(Of ProductSerialNumberInherit)
        Dim _MaterialReleases As List(Of ProductSerialNumberInherit) = Nothing
        Using _DB As New BisDataContext(_SQLCon)

            ' The query runs inside this scope, using the class-level scope option and isolation
            ' level.
            Using _scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With _DB
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut
                    ' Group Join with DefaultIfEmpty makes a left outer join, so every release row
                    ' is kept: three release rows with two matching serial numbers still give
                    ' three items, with Qty and DetailNo from the release row.
                    _MaterialReleases = (From msn In .MaterialReleaseSNs
                                         Group Join sn In .ProductSerialNumbers On msn.ProductSerialNumberNo Equals sn.ProductSerialNumberNo Into Group
                                         From a In Group.DefaultIfEmpty
                                         Where msn.MaterialReleaseNo = MaterialReleaseNo
                                         Select New ProductSerialNumberInherit With
                                             {.DetailNo = msn.MaterialReleaseDetailNo,
                                              .ExpiredDate = a.ExpiredDate,
                                              .ProductNo = a.ProductNo,
                                              .ProductSerialNumberID = a.ProductSerialNumberID,
                                              .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                              .Qty = msn.Qty}).ToList
                End With
                ' Completing the scope lets it commit when disposed; otherwise it rolls back.
                _scope.Complete()
            End Using
            _DB.Dispose()
        End Using

        ' ToList yields an empty list, not Nothing, when no rows match.
        Return _MaterialReleases
    End Function

#End Region


End Class
End Namespace
#End If
