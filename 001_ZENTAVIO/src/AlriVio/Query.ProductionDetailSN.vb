' Reads the serial numbers recorded against one production detail by joining production
' serial-number rows to their product serial-number records. The query runs in a transaction scope
' using the class's shared connection, transaction, isolation level and timeout.
Imports System.Transactions
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports IxroRel
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Class Member"
#End Region


#Region "SELECT"
#Region "SELECT Linq To SQL"
    Public Function SelectSerialNumberByProductionDetailNo(ProductionDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim ls As List(Of ProductSerialNumberInherit) = Nothing

        Using dbx As New ZentavioDataContext(_SQLCon)
            Using CurrentTransaction As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                dbx.ObjectTrackingEnabled = False
                dbx.Transaction = _Transac
                dbx.CommandTimeout = _TimeOut

                ' Group Join followed by From a In Group works as an inner join, so production
                ' rows with no matching serial-number record are dropped, and Qty comes from the
                ' production row.
                ls = (From p In dbx.ProductionSNs
                      Group Join a In dbx.ProductSerialNumbers On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo Into Group
                      From a In Group
                      Where p.ProductionDetailNo = ProductionDetailNo
                      Select New ProductSerialNumberInherit With {.DetailNo = p.ProductionDetailNo, .ExpiredDate = a.ExpiredDate, .ProductNo = a.ProductNo, .ProductSerialNumberID = a.ProductSerialNumberID, .ProductSerialNumberNo = a.ProductSerialNumberNo, .Qty = p.Qty}).ToList

                ' Without Complete the scope rolls back when disposed.
                CurrentTransaction.Complete()
            End Using
            dbx.Dispose()
        End Using

        ' Empty list when nothing matches.
        Return ls
    End Function
#End Region

#End Region

End Class
End Namespace
