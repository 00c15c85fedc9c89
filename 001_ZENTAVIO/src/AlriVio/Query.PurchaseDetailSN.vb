' Loads the serial numbers recorded against one purchase detail, pairing each purchase serial link
' with its product serial record and returning them as ProductSerialNumberInherit objects. The
' read runs inside a transaction scope that uses the connection, transaction, timeout and
' isolation settings shared by the Query class.
Imports ZENTAVIO.SQLServer
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Transactions
Imports System.Data.Odbc
Imports ZENTAVIO.AlriVio.Security
Imports System.Linq.Dynamic
Imports System.Math


Namespace AlriVio

	Partial Public Class Query
		Inherits SQLFramework

        ''' <summary>
        ''' Returns an empty list when nothing matches; exceptions from the query propagate.
        ''' </summary>
        Public Function SelectSerialNumberByPIDetailNo(PIDetailNo As String) As List(Of ProductSerialNumberInherit)
            Dim result As List(Of ProductSerialNumberInherit) = Nothing

            Using dbx As New ZentavioDataContext(_SQLCon)
                Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {
                                                    .IsolationLevel = _OtherIsoLevel})

                    ' Tracking is disabled because the rows are only read, never updated.
                    dbx.ObjectTrackingEnabled = False
                    dbx.Transaction = _Transac
                    dbx.CommandTimeout = _TimeOut

                    ' The Group Join followed by From over grp1 drops link rows that have no
                    ' matching serial record, so it acts as an inner join; Qty and RefNo come from
                    ' the purchase link.
                    result = (From p In dbx.PurchaseSNs
                              Group Join a In dbx.ProductSerialNumbers
                                On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo
                                Into grp1 = Group
                              From a In grp1
                              Where p.PurchaseDetailNo = PIDetailNo
                              Select New ProductSerialNumberInherit With {
                                            .DetailNo = p.PurchaseDetailNo,
                                            .ExpiredDate = a.ExpiredDate,
                                            .ProductNo = a.ProductNo,
                                            .ProductSerialNumberID = a.ProductSerialNumberID,
                                            .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                            .Qty = p.Qty,
                                            .RefNo = p.PurchaseNo
                              }).ToList()


                    ' Without Complete, disposing the scope rolls the transaction back.
                    scope.Complete()
                End Using

                dbx.Dispose()
            End Using

            Return result
        End Function

    End Class


End Namespace
