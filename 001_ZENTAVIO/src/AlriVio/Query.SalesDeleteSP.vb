' Deletes four kinds of posted records, namely stock adjustments, sales orders, sales invoices and
' sales returns, each through its own stored procedure, as methods of the partial Query class
' built on the SQLFramework base. Each method follows the same path: a committing call checks
' delete authorization first, and for orders, invoices and returns it also refuses the delete
' while dependent documents still reference the record. Every call then refuses records validated
' by another user, opens a transaction, stores an XML snapshot of the record in the ByRef
' OldObject, and calls the posting or source routines with -1 before running the stored procedure.
' Only when IsCommit is True does it write a delete log and commit; any exception rolls back,
' raises OnErrorOccured and makes the function return False.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel
Imports ZENTAVIO.AlriVio

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    ''' <summary>
    ''' Removes an adjustment. UpdatedDet only supplies product numbers to the procedure, mResult is
    ''' filled through PostAdjustment, and OldObject receives the pre-delete snapshot. With IsCommit
    ''' False the authorization check and the commit are skipped, and the transaction opened here is
    ''' left uncommitted by this method.
    ''' </summary>
    Public Function DeleteAdjustmentWithSP(ByVal NewAdj As Adjustment,
                                           ByVal UpdatedDet As List(Of AdjustmentDetail),
                                           ByRef mResult As List(Of RefProcess),
                                           ByRef OldObject As XElement,
                                           ByVal IsCommit As Boolean) As Boolean
        Dim oUser As User = Nothing

        ' Authorization is checked only for a committing call; a non-committing call skips it.
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Penyesuaian, oUser) Then
                Return False
            End If
        End If

        ' A validated record may be deleted only by the user who validated it; e.g. ValidateBy "A"
        ' with login "B" fails, while an unvalidated record passes whatever ValidateBy holds.
        If NewAdj.HasValidate AndAlso Not NewAdj.ValidateBy = _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        Try
            BeginTransaction()

            ' The snapshot is taken inside the transaction but before anything changes, so it
            ' reflects the record as it was; it is later passed to InsertLog as the old value.
            OldObject = GetOldObjectXML(NewAdj.AdjustmentNo, EnumSource.AdjPlus)

            Dim strProductNo As String = "" 'product no yang akan diupdate
            ' Builds a comma-separated list of product numbers from the changed details, e.g.
            ' details with ProductNo 12 and 40 give "12,40"; a null or empty list leaves the empty
            ' string, which is still sent to the procedure.
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                Dim AllProductNo = From Adj In UpdatedDet
                                   Select Adj.ProductNo

                If AllProductNo IsNot Nothing AndAlso AllProductNo.Count > 0 Then
                    strProductNo = String.Join(",", AllProductNo.ToArray)
                End If


            End If

            '==============================() Delete Adjustment

            Dim Paramssp As New List(Of DbParameter)
            Dim ParamSp As SqlParameter
            ' Parameter names must match the stored procedure's declared parameters; QuickCalc and
            ' IsCommit are forwarded so the procedure receives both flags.
            ParamSp = New SqlParameter("@AdjNo", NewAdj.AdjustmentNo)
            Paramssp.Add(ParamSp)

            ParamSp = New SqlParameter("@QuickCalc", QuickCalc)
            Paramssp.Add(ParamSp)

            ParamSp = New SqlParameter("@IsCommit", IsCommit)
            Paramssp.Add(ParamSp)

            ParamSp = New SqlParameter("@UpdatedDetailProductNo", strProductNo)
            Paramssp.Add(ParamSp)

            ' Called before the stored procedure and inside the same transaction, so it works on
            ' the adjustment as it stands before that procedure executes; it receives the -1
            ' factor and fills mResult.
            PostAdjustment(NewAdj.AdjustmentNo, -1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteAdjustmentWithSP, Paramssp.ToArray, True)

            ' The log entry and the commit happen only for a committing call; otherwise the
            ' changes stay in the open transaction.
            If IsCommit Then



                ' IsPositive chooses the log source: AdjPlus for positive adjustments, AdjMin
                ' otherwise.
                If NewAdj.IsPositive Then
                    InsertLog(EnumActionType.Delete, NewAdj.AdjustmentNo, NewAdj.AdjustmentID, EnumSource.AdjPlus, "Penyesuaian", Nothing, OldObject)
                Else
                    InsertLog(EnumActionType.Delete, NewAdj.AdjustmentNo, NewAdj.AdjustmentID, EnumSource.AdjMin, "Penyesuaian", Nothing, OldObject)
                End If

                Commit()

            End If

            Return True

        Catch ex As Exception
            ' Rolls back everything done since BeginTransaction, including the work of
            ' PostAdjustment; the function then ends without a Return and so yields False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(59, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Removes a sales order. When committing, it refuses while any purchase order, delivery order
    ''' or sales invoice detail still carries this order's number; the tables are checked in that
    ''' order and the first hit is reported.
    ''' </summary>
    Public Function DeleteSOWithSP(ByVal EditedSO As SalesOrder, ByRef Oldobject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim oUser As User = Nothing

        If IsCommit Then
            Dim JumlahTransaksi As Double = 0
            ' SelectRecord counts PurchaseOrderDetail rows whose SalesOrderNo equals this order's
            ' number, read with the NOLOCK suffix and before any transaction is opened; any count
            ' above zero blocks the delete.
            JumlahTransaksi = SelectRecord("Count", DbTable.PurchaseOrderDetail & _NOLOCK, DbColumns.SalesOrderNo, DbColumns.SalesOrderNo, EditedSO.SalesOrderNo)
            If JumlahTransaksi > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Sales Order " & EditedSO.SalesOrderID & " tidak bisa dihapus karena terdapat di menu Purchase Order", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            JumlahTransaksi = SelectRecord("Count", DbTable.DeliveryOrderDetail & _NOLOCK, DbColumns.SalesOrderNo, DbColumns.SalesOrderNo, EditedSO.SalesOrderNo)
            If JumlahTransaksi > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Sales Order " & EditedSO.SalesOrderID & " tidak bisa dihapus karena terdapat di menu Delivery Order", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            JumlahTransaksi = SelectRecord("Count", DbTable.SalesDetail & _NOLOCK, DbColumns.SalesOrderNo, DbColumns.SalesOrderNo, EditedSO.SalesOrderNo)
            If JumlahTransaksi > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Sales Order " & EditedSO.SalesOrderID & " tidak bisa dihapus karena terdapat di menu Penjualan", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' Authorization is checked only after all dependency checks pass, so a blocked order
            ' reports the dependency rather than a rights problem.
            If Not CheckDeleteAuthorization(ModuleItemTypes.SO, oUser) Then
                Return False
            End If
        End If

        If EditedSO.HasValidate AndAlso Not EditedSO.ValidateBy = _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        Try
            ' Uses _TransactionIsoLevel, while the adjustment, invoice and return deletes call
            ' BeginTransaction without an argument.
            BeginTransaction(_TransactionIsoLevel)

            '------------------------Old Object
            Oldobject = GetOldObjectXML(EditedSO.SalesOrderNo, EnumSource.SalesOrder)

            Dim AllOldDetail As New List(Of String)

            Dim Paramssp As New List(Of DbParameter)
            Dim ParamSp As SqlParameter

            ParamSp = New SqlParameter("@SalesOrderNo", EditedSO.SalesOrderNo)
            Paramssp.Add(ParamSp)

            ' Source application with -1 runs before the stored procedure within the same
            ' transaction, so it acts on the order as it stands before that procedure executes.
            ApplySalesOrderSources(EditedSO.SalesOrderNo, -1)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteSOWithSP, Paramssp.ToArray, True)

            ' A non-committing call writes no log and leaves the transaction open.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedSO.SalesOrderNo, EditedSO.SalesOrderID, EnumSource.SalesOrder, "SO", Nothing, Oldobject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(48, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Removes a sales invoice. When committing, it refuses while a sales return, customer payment
    ''' or either shipping detail table references the invoice, while instalments are not fully
    ''' settled, or while the invoice has a recurring link, and only then checks authorization.
    ''' PostSales returns the down payments the invoice used, which are refreshed after the
    ''' procedure runs.
    ''' </summary>
    Public Function DeleteSalesWithSP(ByVal EditedSales As Sales, _
                                        ByVal UpdatedDet As List(Of SalesDetail), _
                                        ByRef mResult As List(Of RefProcess), _
                                        ByRef OldObject As XElement, _
                                        ByVal IsCommit As Boolean) As Boolean
        Dim oUser As User = Nothing

        ' Each dependency count is read outside the transaction; the first table with a count
        ' above zero ends the method with False.
        If IsCommit Then
            'cek apakah sudah ada transaksi lain setelah transaksi ini
            Dim JumlahTransaksi As Double = 0
            JumlahTransaksi = SelectRecord("Count", DbTable.SalesReturnDetail & _NOLOCK, DbColumns.SalesNo, DbColumns.SalesNo, EditedSales.SalesNo)
            If JumlahTransaksi > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Penjualan " & EditedSales.SalesID & " tidak bisa dihapus karena terdapat di menu Retur Penjualan", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            JumlahTransaksi = SelectRecord("Count", DbTable.CustomerPaymentDetail & _NOLOCK, DbColumns.SalesNo, DbColumns.SalesNo, EditedSales.SalesNo)
            If JumlahTransaksi > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Penjualan " & EditedSales.SalesID & " tidak bisa dihapus karena terdapat di menu Pelunasan Customer", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            JumlahTransaksi = SelectRecord("Count", DbTable.ShippingDetails & _NOLOCK, DbColumns.SalesNo, DbColumns.SalesNo, EditedSales.SalesNo)
            If JumlahTransaksi > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Penjualan " & EditedSales.SalesID & " tidak bisa dihapus karena terdapat di menu Shipping", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            JumlahTransaksi = SelectRecord("Count", DbTable.ShippingDetail2 & _NOLOCK, DbColumns.SalesNo, DbColumns.SalesNo, EditedSales.SalesNo)
            If JumlahTransaksi > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Penjualan " & EditedSales.SalesID & " tidak bisa dihapus karena terdapat di menu Shipping", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            'cek apakah cicilan sales yang bukan first installment (cicilan pertama) sudah dibayar semua
            'karena setelah pembayaran cicilan bisa dari mana saja, jadi tidak perlu di cek satu satu sesuai nomor inst 
            'yang sudah dibayar
            'membandingkan grandtotal atau sales dengan jumlah total dari inst sales
            If EditedSales.TotalInstallment > 1 Then
                ' Sums MustPay over this invoice's instalment rows; e.g. GrandTotal 1,000 with
                ' rows summing 1,000 passes, while rows summing 600 refuse the delete. The
                ' comparison is exact equality on Doubles.
                Dim totalinst As Double = SelectRecord("Sum", DbTable.SalesInstallment, DbColumns.MustPay, DbColumns.SalesNo, EditedSales.SalesNo)
                If Not (totalinst = EditedSales.GrandTotal) Then

                    OnErrorOccured(Me, New ErrorInfo(1, "Penjualan " & EditedSales.SalesID & " tidak bisa dihapus karena Cicilan Penjualan Belum Habis", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

            End If
            ' Any invoice whose RecurringSalesNo is set is refused, whatever the instalment check
            ' above found.
            If EditedSales.RecurringSalesNo IsNot Nothing Then
                OnErrorOccured(Me, New ErrorInfo(1, "Penjualan " & EditedSales.SalesID & " tidak bisa dihapus karena Penjualan Dalam Cicilan", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not CheckDeleteAuthorization(ModuleItemTypes.FakturJual, oUser) Then
                Return False
            End If
        End If

        If EditedSales.HasValidate AndAlso Not EditedSales.ValidateBy = _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        Try
            BeginTransaction()

            OldObject = GetOldObjectXML(EditedSales.SalesNo, EnumSource.Sales)

            'Update Produk Terkait
            Dim strProductNo As String = "" 'product no yang akan diupdate
            ' Same list as in the adjustment delete, e.g. details with ProductNo 3 and 8 give
            ' "3,8".
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                Dim AllProductNo = From theUpDet In UpdatedDet
                                   Select theUpDet.ProductNo

                If AllProductNo IsNot Nothing AndAlso AllProductNo.Count > 0 Then
                    strProductNo = String.Join(",", AllProductNo.ToArray)
                End If

            End If

            Dim Paramssp As New List(Of DbParameter)
            Dim ParamSp As SqlParameter
            ParamSp = New SqlParameter("@SalesNo", EditedSales.SalesNo)
            Paramssp.Add(ParamSp)

            ParamSp = New SqlParameter("@QuickCalc", QuickCalc)
            Paramssp.Add(ParamSp)

            ParamSp = New SqlParameter("@IsCommit", IsCommit)
            Paramssp.Add(ParamSp)

            ' _AutoCalcPoin is forwarded as an extra flag, alongside the QuickCalc and IsCommit
            ' flags the other deletes also send.
            ParamSp = New SqlParameter("@AutoCalcPoin", _AutoCalcPoin)
            Paramssp.Add(ParamSp)

            ParamSp = New SqlParameter("@UpdatedDet", strProductNo)
            Paramssp.Add(ParamSp)

            ' UsedDPs is captured here, before the stored procedure, and kept for
            ' RefreshCustomerDPs after it; PostSales and ApplySalesSources both run with -1 ahead
            ' of the procedure.
            Dim UsedDPs As List(Of String) = PostSales(EditedSales.SalesNo, -1, mResult)
            ApplySalesSources(EditedSales.SalesNo, -1)
            ' A deleted invoice is no longer the next one of the recurring invoice it was made from.
            If IsCommit Then AddUpdateQuery(DbTable.Sales, DbColumns.RecurringSalesNo, DbColumns.RecurringSalesNo, EditedSales.SalesNo, DBNull.Value)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteSalesWithSP, Paramssp.ToArray, True)
            ' Refreshes the down payments collected above once the procedure has run, still inside
            ' the same transaction.
            RefreshCustomerDPs(UsedDPs)

            ' The delete log and commit are written only for a committing call, after the down
            ' payments are refreshed.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedSales.SalesNo, EditedSales.SalesID, EnumSource.Sales, "Faktur Jual", Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(56, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Removes a sales return. A committing call refuses while any customer payment detail
    ''' references the return and then checks authorization. A non-committing call still applies the
    ''' payment check, but only for a pending return, and its message speaks of editing rather than
    ''' deleting.
    ''' </summary>
    Public Function DeleteSalesReturnWithSP(ByVal EditedPR As SalesReturn, _
                                                          ByVal UpdatedDet As List(Of SalesReturnDetail), _
                                                          ByRef mResult As List(Of RefProcess), _
                                                          ByRef OldObject As XElement, _
                                                          ByVal IsCommit As Boolean) As Boolean
        Dim oUser As User = Nothing

        If IsCommit Then
            'cek apakah sudah ada transaksi lain setelah transaksi ini
            Dim JumlahTransaksi As Double = 0
            JumlahTransaksi = SelectRecord("Count", DbTable.CustomerPaymentDetail & _NOLOCK, DbColumns.SalesReturnNo, DbColumns.SalesReturnNo, EditedPR.SalesReturnNo)
            If JumlahTransaksi > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Retur Jual " & EditedPR.SalesReturnID & " tidak bisa dihapus karena terdapat di menu Pelunasan Customer", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not CheckDeleteAuthorization(ModuleItemTypes.ReturJual, oUser) Then
                Return False
            End If
        Else
            ' For a non-pending return, a non-committing call runs no dependency check at all.
            If EditedPR.IsPending Then
                Dim JumlahTransaksi As Double = 0
                JumlahTransaksi = SelectRecord("Count", DbTable.CustomerPaymentDetail & _NOLOCK, DbColumns.SalesReturnNo, DbColumns.SalesReturnNo, EditedPR.SalesReturnNo)
                If JumlahTransaksi > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(1, "Retur Jual " & EditedPR.SalesReturnID & " tidak bisa diEdit karena terdapat di menu Pelunasan Customer", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            End If

        End If

        If EditedPR.HasValidate AndAlso Not EditedPR.ValidateBy = _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        Try
            BeginTransaction()

            OldObject = GetOldObjectXML(EditedPR.SalesReturnNo, EnumSource.SalesReturn)

            'Update Produk Terkait
            Dim strProductformula As String = "" 'product no yang akan diupdate
            ' Same product-number list as the other deletes, e.g. details with ProductNo 7, 7 and
            ' 9 give "7,7,9"; duplicates are kept.
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                Dim AllProductNo = From theUpDet In UpdatedDet
                                   Select theUpDet.ProductNo

                If AllProductNo IsNot Nothing AndAlso AllProductNo.Count > 0 Then
                    strProductformula = String.Join(",", AllProductNo.ToArray)
                End If

            End If

            Dim Paramssp As New List(Of DbParameter)
            Dim ParamSp As SqlParameter
            ParamSp = New SqlParameter("@SalesReturnNo", EditedPR.SalesReturnNo)
            Paramssp.Add(ParamSp)

            ParamSp = New SqlParameter("@QuickCalc", QuickCalc)
            Paramssp.Add(ParamSp)

            ParamSp = New SqlParameter("@IsCommit", IsCommit)
            Paramssp.Add(ParamSp)

            ParamSp = New SqlParameter("@UpdatedDet", strProductformula)
            Paramssp.Add(ParamSp)

            ' PostSalesReturn runs with -1 before the procedure, as in the other deletes, and
            ' fills mResult.
            PostSalesReturn(EditedPR.SalesReturnNo, -1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteSalesReturnWithSP, Paramssp.ToArray, True)


            ' Without IsCommit no log is written and nothing is committed here.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedPR.SalesReturnNo, EditedPR.SalesReturnID, EnumSource.SalesReturn, "Retur Jual", Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            ' Uses the same error code, 56, as the invoice delete; after the rollback the function
            ' returns False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(56, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

End Class
End Namespace
