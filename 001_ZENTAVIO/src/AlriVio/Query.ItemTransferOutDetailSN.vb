' Reads the serial numbers recorded against one item-transfer-out detail, pairing each transfer
' serial row with its product serial record.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.XmlProperties
Imports System.Transactions

Imports Newtonsoft.Json

Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

#Region "Serial Number"
        ''' <summary>
        ''' Returns an empty list when no transfer serial rows carry the given detail number.
        ''' </summary>
        Public Function SelectSerialNumberByItemTransferOutDetailNo(ItemTransferOutDetailNo As String) As List(Of ProductSerialNumberInherit)
            Dim Result As List(Of ProductSerialNumberInherit) = Nothing

            Using SQLCmd As New BisDataContext(_SQLCon)
                Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    With SQLCmd
                        ' Tracking is turned off because the rows are only projected into new
                        ' objects, never updated.
                        .ObjectTrackingEnabled = False
                        .Transaction = _Transac
                        .CommandTimeout = _TimeOut

                        ' Group Join followed by From B In A acts as an inner join, so a transfer
                        ' serial row with no matching product serial record is dropped. Qty comes
                        ' from the transfer row, not from the product record.
                        Result = (From X In .ItemTransferOutSNs
                                  Group Join Y In .ProductSerialNumbers On X.ProductSerialNumberNo Equals Y.ProductSerialNumberNo Into A = Group
                                  From B In A
                                  Where X.ItemTransferOutDetailNo = ItemTransferOutDetailNo
                                  Select New ProductSerialNumberInherit With {.DetailNo = X.ItemTransferOutDetailNo,
                                                                              .ExpiredDate = B.ExpiredDate,
                                                                              .ProductNo = B.ProductNo,
                                                                              .ProductSerialNumberID = B.ProductSerialNumberID,
                                                                              .ProductSerialNumberNo = B.ProductSerialNumberNo,
                                                                              .Qty = X.Qty}).ToList
                    End With

                    ' Without this call, disposing the scope rolls back the transaction it created
                    ' or joined.
                    Scope.Complete()
                End Using
                SQLCmd.Dispose()
            End Using

            Return Result
        End Function
#End Region

    End Class
End Namespace
