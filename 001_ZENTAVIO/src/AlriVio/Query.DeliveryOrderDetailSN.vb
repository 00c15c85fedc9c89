' Returns the serial numbers recorded on one delivery order detail, each joined to its product
' serial number record. The connection, transaction, isolation level and timeout come from
' inherited members.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Transactions
Imports ZENTAVIO.AlriVio.Component
Imports System.Collections.Generic


Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

        Public Function SelectSerialNumberByDODetailNo(ByVal DODetailNo As String) As List(Of ProductSerialNumberInherit)
            ' Wraps the parameter so the query filter reads a captured property.
            Dim ss = New With {.drp = DODetailNo}
            Dim _List As List(Of ProductSerialNumberInherit) = Nothing
            Using _db As New ZentavioDataContext(_SQLCon)
                Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    ' Makes the context read-only; this is set before any query runs.
                    _db.ObjectTrackingEnabled = False
                    _db.Transaction = _Transac
                    _db.CommandTimeout = _TimeOut
                    ' Group Join followed by From over the group acts as an inner join, so
                    ' delivery rows without a matching serial record are dropped.
                    Dim qData = From p In _db.DeliveryOrderSNs
                                Group Join a In _db.ProductSerialNumbers
                                    On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo
                                    Into grp1 = Group
                                From a In grp1
                                Where p.DeliveryOrderDetailNo = ss.drp
                    ' The query only executes at ToList, inside the scope. Qty comes from the
                    ' delivery row, and no matches gives an empty list.
                    _List = (From p In qData
                             Select New ProductSerialNumberInherit With {.DetailNo = p.p.DeliveryOrderDetailNo, .ExpiredDate = p.a.ExpiredDate,
                                                                          .ProductNo = p.a.ProductNo, .ProductSerialNumberID = p.a.ProductSerialNumberID,
                                                                          .ProductSerialNumberNo = p.a.ProductSerialNumberNo, .Qty = p.p.Qty}).ToList
                    scope.Complete()
                End Using
                _db.Dispose()
            End Using
            Return _List
        End Function

    End Class
End Namespace
