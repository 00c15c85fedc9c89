' Reads the serial numbers recorded against one production order by joining production result
' serial rows to serial number records. It uses the query class's shared connection, transaction,
' isolation level and timeout.
Imports System.Data.Linq.SqlClient
Imports System.Text.RegularExpressions
Imports System.Transactions
Imports ZENTAVIO.AlriVio.BPMBridge
Imports System.Web.UI.WebControls
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports TraceSrvRef

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework


    Public Function SelectSerialNumberByProductionResultsNo(ByVal ProductionNo As String) As List(Of ProductSerialNumberInherit)
        Dim oDN As List(Of ProductSerialNumberInherit) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            Using asd As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut
                ' The Group Join followed by From over the group, without DefaultIfEmpty, acts as
                ' an inner join, so result rows with no matching serial number record are dropped.
                Dim PSNs = From p In db.ProductionResultSNs Group Join a In db.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into grp1 = Group From a In grp1 Where p.ProductionNo = ProductionNo

                ' DetailNo and Qty come from the production result row; the rest come from the
                ' serial number record.
                oDN = (From p In PSNs Select New ProductSerialNumberInherit With {
                           .DetailNo = p.p.ProductionResultNo,
                           .ExpiredDate = p.a.ExpiredDate,
                           .ProductNo = p.a.ProductNo,
                           .ProductSerialNumberID = p.a.ProductSerialNumberID,
                           .ProductSerialNumberNo = p.a.ProductSerialNumberNo,
                           .Qty = p.p.Qty}).ToList
                ' Without Complete, disposing the scope rolls it back.
                asd.Complete()
            End Using
            db.Dispose()
        End Using

        ' If nothing matches, the list is empty rather than Nothing.
        Return oDN
    End Function
End Class
End Namespace
