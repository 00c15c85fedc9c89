' Reads the serial numbers recorded against one material release detail, joining each release
' serial row to its product serial number record and returning them as a list with the release
' quantity attached.
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports System.Transactions
Imports System.Linq.Dynamic
Imports System.Linq.Expressions
Imports IxroRel.LinqGeneric


Namespace AlriVio
Partial Public Class Query
	Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function SelectSerialNumberByMaterialReleaseDetailNo(MaterialReleaseDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim Results As List(Of ProductSerialNumberInherit) = Nothing
        Using Bdc As New ZentavioDataContext(_SQLCon)

            ' The scope uses the class's scope option and its alternate isolation level, while the
            ' shared transaction and timeout are set on the context below.
            Using ts As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})

                With Bdc
                    ' Tracking is off, so the returned objects are not change-tracked by this
                    ' context.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    ' Group Join followed by From over the group acts as an inner join, so release
                    ' rows with no matching serial number are dropped; DetailNo takes the release
                    ' number, not the detail number.
                    Dim QueryResult =
                        From p In .MaterialReleaseSNs
                        Group Join a In .ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into grp = Group
                        From a In grp
                        Where p.MaterialReleaseDetailNo = MaterialReleaseDetailNo
                        Select New ProductSerialNumberInherit With {
                            .DetailNo = p.MaterialReleaseNo,
                            .ExpiredDate = a.ExpiredDate,
                            .ProductNo = a.ProductNo,
                            .ProductSerialNumberID = a.ProductSerialNumberID,
                            .ProductSerialNumberNo = a.ProductSerialNumberNo,
                            .Qty = p.Qty
                        }
                    ' ToList runs the query here, while the scope and connection are still open; a
                    ' detail number with no rows gives an empty list.
                    Results = QueryResult.ToList()

                End With
                ' Without Complete, disposing the scope would roll it back.
                ts.Complete()
            End Using
            Bdc.Dispose()
        End Using

        Return Results

    End Function


End Class
End Namespace
