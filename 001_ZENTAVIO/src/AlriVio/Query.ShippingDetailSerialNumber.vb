' Looks up the serial numbers recorded against one shipping detail and returns each as a
' ProductSerialNumberInherit carrying the shipped quantity.
Imports System.Transactions
Imports System.Data
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Xml.Serialization
Imports System.Data.Objects.SqlClient
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters

Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework

    Function SelectSerialNumberByShippingDetailNo2(ByVal ShippingDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim rst As List(Of ProductSerialNumberInherit) = Nothing
        Using dx As New ZENTAVIODataContext(_SQLCon)
            ' The read runs under the class's configured scope option and isolation level.
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With dx
                    ' Tracking is off because the rows are only read and projected, never updated
                    ' through this context.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut
                    ' Group Join followed by From b In grp1 acts as an inner join, so a shipping
                    ' row whose serial number has no ProductSerialNumbers match is dropped; Qty
                    ' comes from the shipping row.
                    rst =
                        (From a In dx.ShippingSNs
                         Group Join b In dx.ProductSerialNumbers
                         On a.ProductSerialNumberNo Equals b.ProductSerialNumberNo Into grp1 = Group
                         From b In grp1
                         Where a.ShippingDetailNo = ShippingDetailNo
                         Select New ProductSerialNumberInherit With {.DetailNo = a.ShippingDetailNo, .ExpiredDate = b.ExpiredDate, .ProductNo = b.ProductNo, .ProductSerialNumberID = b.ProductSerialNumberID, .ProductSerialNumberNo = b.ProductSerialNumberNo, _
                                                                 .Qty = a.Qty}).ToList
                End With
                scope.Complete()
            End Using
            dx.Dispose()
        End Using
        ' ToList gives an empty list, not Nothing, when the detail has no serials.
        Return rst
    End Function


End Class
End Namespace
