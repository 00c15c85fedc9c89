' Reads the serial numbers recorded against one material result detail, joining each result row to
' its product serial number and returning them with that row's quantity.
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Transactions
Imports IxroRel

Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

#Region "ClassAttribute"
#End Region

#Region "Function/Procedure"

        Public Function SelectSerialNumberByMaterialResultDetailNo(MaterialResultDetailNo As String) As List(Of ProductSerialNumberInherit)
            Dim ee As List(Of ProductSerialNumberInherit) = Nothing
            Using xt As New ZentavioDataContext(_SQLCon)
                Using TransactionScope = New TransactionScope(
            _ScopeOption,
            New TransactionOptions() With {
            .IsolationLevel = _OtherIsoLevel
                                            })
                    ' Change tracking is off because these rows are only read here.
                    xt.ObjectTrackingEnabled = False
                    xt.Transaction = _Transac
                    xt.CommandTimeout = _TimeOut

                    ' Group Join followed by From y In grp acts as an inner join, so result rows
                    ' without a matching serial number are dropped, and an unknown detail number
                    ' gives an empty list, not Nothing.
                    ee = (From x In xt.MaterialResultSNs
                          Group Join y In xt.ProductSerialNumbers On x.ProductSerialNumberNo Equals y.ProductSerialNumberNo Into grp = Group
                          From y In grp
                          Where x.MaterialResultDetailNo = MaterialResultDetailNo
                          Select New ProductSerialNumberInherit With {
                        .DetailNo = x.MaterialResultDetailNo,
            .ExpiredDate = y.ExpiredDate,
            .ProductNo = y.ProductNo,
            .ProductSerialNumberID = y.ProductSerialNumberID,
            .ProductSerialNumberNo = y.ProductSerialNumberNo,
            .Qty = x.Qty
        }).ToList

                    ' ToList has already run the query inside the scope, so it is completed only
                    ' after the data is read.
                    TransactionScope.Complete()
                End Using
                xt.Dispose()
            End Using

            Return ee

        End Function


#End Region

    End Class
End Namespace
