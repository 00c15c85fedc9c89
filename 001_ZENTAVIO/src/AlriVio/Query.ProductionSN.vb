' Returns the serial numbers recorded for one production number by joining production serial rows
' to their product serial number records. The query runs inside a TransactionScope and uses the
' inherited connection, transaction and timeout settings.
Imports System.Transactions
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Data.Linq
Imports IxroRel.AdoNetOOP
Imports System.Linq
Imports System.Data.Linq.SqlClient
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework
#Region "SelectSerialNumberByProductionNo()"

    Public Function SelectSerialNumberByProductionNo(ProductionNo As String) As List(Of ProductSerialNumberInherit)
        Dim results As List(Of ProductSerialNumberInherit) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            Using linqTran As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Rows are only read and projected, so object tracking is off; it must be set
                ' before the first query runs.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut

                ' A Group Join followed by From a In Group acts as an inner join, so production
                ' rows with no matching serial record are dropped. DetailNo and Qty come from the
                ' production row. If nothing matches, the result is an empty list.
                results = (From p In db.ProductionSNs
                        Group Join q In db.ProductSerialNumbers
                            On p.ProductSerialNumberNo Equals q.ProductSerialNumberNo
                        Into Group
                        From a In Group
                        Where p.ProductionNo = ProductionNo
                        Select New ProductSerialNumberInherit With
                               {
                                .DetailNo = p.ProductionDetailNo,
                                .ExpiredDate = a.ExpiredDate,
                                .ProductNo = a.ProductNo,
                                .ProductSerialNumberID = a.ProductSerialNumberID,
                                .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                .Qty = p.Qty
                                }
                            ).ToList
                ' ToList has already run the query, so the scope completes only after the data is
                ' read.
                linqTran.Complete()
            End Using
            db.Dispose()
        End Using
        Return results
    End Function
#End Region
End Class
End Namespace
