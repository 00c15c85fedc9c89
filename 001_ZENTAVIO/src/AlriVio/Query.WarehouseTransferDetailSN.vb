' Two read-only LINQ to SQL lookups for warehouse transfers: transfer-out detail rows, and the
' serial numbers attached to a transfer detail. Each method opens its own ZentavioDataContext on
' _SQLCon and runs inside a TransactionScope built from _ScopeOption and _OtherIsoLevel. Each then
' applies the shared _Transac and _TimeOut settings to the context and reads the query into a list
' with ToList before completing the scope.
Imports System.Data.SqlClient
Imports System.Transactions
Imports ZENTAVIO.SQLBuilder
Imports VGCore.GlobVar
Imports IxroRel
Imports IxroRel.SQLBuilder
Imports System.Data.Linq
Imports VGCore.TableConnectorModule

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Get Tanggal Transaksi"

    ''' <summary>
    ''' With IsAllItem True, every detail row of the transfer-out number is returned; otherwise only
    ''' rows not yet fully received, so TotalQty 10 with QtyReceived 4 is kept and QtyReceived 10 is
    ''' dropped.
    ''' </summary>
    Public Function SelectItemTransferOutDetailByItemTransferOutNo(ItemTransferOutNo As String, IsAllItem As Boolean) As List(Of ItemTransferOutDetail)
        Dim VarReturn As List(Of ItemTransferOutDetail) = Nothing
        Using Context As New ZentavioDataContext(_SQLCon)
            Using X As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because the rows are only read, never submitted back.
                Context.ObjectTrackingEnabled = False
                Context.Transaction = _Transac
                Context.CommandTimeout = _TimeOut

                If IsAllItem Then
                    VarReturn = (From p In Context.ItemTransferOutDetails
                                 Where p.ItemTransferOutNo = ItemTransferOutNo
                                 Select p).ToList
                Else
                    VarReturn = (From p In Context.ItemTransferOutDetails
                                 Where p.ItemTransferOutNo = ItemTransferOutNo AndAlso p.QtyReceived < p.TotalQty
                                 Select p).ToList
                End If

                ' ToList has already run the query, so the scope can complete and the context
                ' close without affecting the returned list.
                X.Complete()
            End Using
            Context.Dispose()
        End Using

        ' When no exception occurs this is a list, empty if nothing matched, never Nothing.
        Return VarReturn
    End Function

    ''' <summary>
    ''' The group join followed by From a In grp1 acts as an inner join, so transfer serial rows
    ''' with no matching ProductSerialNumbers row are left out.
    ''' </summary>
    Public Function SelectSerialNumberByWarehouseTransferDetailNo(WarehouseTransferDetailNo As String) As List(Of ProductSerialNumberInherit)
        Dim VarReturn As List(Of ProductSerialNumberInherit) = Nothing
        Using Context As New ZentavioDataContext(_SQLCon)
            Using X As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Context.ObjectTrackingEnabled = False
                Context.Transaction = _Transac
                Context.CommandTimeout = _TimeOut

                ' Qty and DetailNo come from the transfer serial row; the remaining fields come
                ' from the product serial number row.
                VarReturn = (From p In Context.WarehouseTransferSNs
                             Group Join
                             pb In Context.ProductSerialNumbers On p.ProductSerialNumberNo Equals pb.ProductSerialNumberNo Into grp1 = Group
                             From a In grp1
                             Where p.WarehouseTransferDetailNo = WarehouseTransferDetailNo
                             Select New ProductSerialNumberInherit With {.DetailNo = p.WarehouseTransferDetailNo,
                                                                 .ExpiredDate = a.ExpiredDate,
                                                                 .ProductNo = a.ProductNo,
                                                                 .ProductSerialNumberID = a.ProductSerialNumberID,
                                                                 .ProductSerialNumberNo = a.ProductSerialNumberNo,
                                                                 .Qty = p.Qty}).ToList

                X.Complete()
            End Using
            Context.Dispose()
        End Using

        Return VarReturn
    End Function

#End Region

End Class
End Namespace
