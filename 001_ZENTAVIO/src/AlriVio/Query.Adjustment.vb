' Reverses and removes stock adjustments, and adds or removes product serial number records, as
' members of the partial Query data-access class. Each method queues its database work through the
' inherited transaction helpers (BeginTransaction, the Add...Query and Add...TransactionObject
' calls, Commit and RollBack). Failures are reported through OnErrorOccured instead of being
' thrown. In the two delete methods, IsCommit chooses between a stand-alone operation with
' authorization, logging and commit, and a step inside a transaction that the caller keeps open.
' DeleteAdjustment undoes each detail row's stock, serial-number, combination and cost-of-goods
' effects before it queues the row deletes.
Option Strict Off
Imports IxroRel.AdoNetOOP
Imports System.Xml.Linq
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Undoes a saved adjustment and removes it. Each detail row's stock movement is applied again
    ''' with the opposite sign, and its COGS entries, serial-number quantities and combination
    ''' quantities are reversed. Every row tied to the adjustment number is then queued for
    ''' deletion. mResult is passed to the COGS removals and, on commit, to ReCreateAccount. With
    ''' IsCommit False the work stays in the caller's open transaction. Returns False when a check
    ''' fails or an exception occurs.
    ''' </summary>
    Public Function DeleteAdjustment(NewAdj As Adjustment, UpdatedDet As List(Of AdjustmentDetail), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim mUser As User = Nothing
        If IsCommit Then
            ' Authorization is only checked for a stand-alone delete; a nested call with IsCommit
            ' False skips it.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Penyesuaian, mUser) Then
                Return False
            End If
        End If
        ' A validated adjustment can only be deleted by the user who validated it. Anyone else
        ' gets a critical error before any transaction is started.
        If NewAdj.HasValidate AndAlso NewAdj.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If
        Try
            BeginTransaction()
            ' The old state is captured as XML before anything changes, for the delete log written
            ' at commit. The AdjPlus source is used whatever the adjustment's sign.
            OldObject = GetOldObjectXML(NewAdj.AdjustmentNo, EnumSource.AdjPlus)
            ' Collects transfer-out numbers from linked negative rows so their statuses can be
            ' refreshed after the deletes are queued. A number is added once per linked row, so it
            ' can appear more than once.
            Dim mListItemTraksferOutNo As New List(Of String)
            ' Apostrophes in the adjustment number are doubled so the value stays inside the
            ' quoted SQL literal of the filter.
            Dim mListDet = SelectTable(Of AdjustmentDetail)(DbColumns.AdjustmentNo & "='" & Replace(NewAdj.AdjustmentNo, "'", "''") & "'", -1, "")
            ' Combination rows for the whole adjustment are loaded once here and filtered per
            ' detail row inside the loop.
            Dim mListDetCom = SelectTable(Of AdjustmentDetailCombination)(DbColumns.AdjustmentNo & "='" & Replace(NewAdj.AdjustmentNo, "'", "''") & "'", -1, "")
            For i As Integer = 0 To mListDet.Count - 1
                Dim mDet = mListDet(i)
                ' The product row is read with the _XLOCK hint inside the open transaction, so its
                ' type can be checked. Only Inventory products have their warehouse and product
                ' quantities moved.
                Dim mProduct As Product = SelectObject(Of Product)(DbColumns.ProductNo, mDet.ProductNo, _XLOCK)
                ' A positive adjustment added stock, so deleting it subtracts TotalQty. For
                ' example, a +5 row gives -5 on both the warehouse item and the product total.
                If NewAdj.IsPositive Then
                    If mProduct.ProductTypeNo = EnumProductType.Inventory Then
                        UpdateWarehouseItem(mDet.ProductNo, mDet.WarehouseNo, -mDet.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                        UpdateProductQty(mDet.ProductNo, -mDet.TotalQty, 0, 0, 0, 0, 0, 0, 0, Nothing, Nothing)
                        ' COGS rows are only removed under the Perpetual transaction type. AVG and
                        ' FIFO/LIFO each have their own removal routine, and any other method
                        ' removes nothing.
                        If _TransactionType = Query.TransactionTypes.Perpetual And IsCommit Then
                            If _COGSMethod = EnumCOGSMethod.AVG Then
                                DeleteAvgCogs(mDet.AdjustmentDetailNo, mResult)
                            ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                DeleteFifoCOGS(mDet.AdjustmentDetailNo, mResult)
                            End If
                        ElseIf _TransactionType = Query.TransactionTypes.Perpetual And Not IsCommit Then
                            If QuickCalc Then
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    DeleteAvgCogs(mDet.AdjustmentDetailNo, mResult)
                                ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                    DeleteFifoCOGS(mDet.AdjustmentDetailNo, mResult)
                                End If
                            Else
                                ' When UpdatedDet is Nothing on this path, no COGS entry is
                                ' removed.
                                If UpdatedDet IsNot Nothing Then
                                    Dim qCheUpdatedDet = From x In UpdatedDet
                                                         Where x.WarehouseNo = mDet.WarehouseNo
                                                         Select x

                                    If qCheUpdatedDet.Count = 0 Then
                                        If _COGSMethod = EnumCOGSMethod.AVG Then
                                            DeleteAvgCogs(mDet.AdjustmentDetailNo, mResult)
                                        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                            DeleteFifoCOGS(mDet.AdjustmentDetailNo, mResult)
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If
                Else


                    ' A negative row linked to an item transfer out detail puts TotalQty back onto
                    ' the product, also passing it as the fourth quantity argument. It lowers that
                    ' detail's QtyReceived by TotalQty. No warehouse item change and no COGS
                    ' removal happen here. The transfer number is recorded even for non-Inventory
                    ' products, but quantities only move for Inventory ones.
                    If mDet.ItemTransferOutDetaillNo IsNot Nothing Then
                        mListItemTraksferOutNo.Add(mDet.ItemTransferOutNo)
                        If mProduct.ProductTypeNo = EnumProductType.Inventory Then
                            UpdateProductQty(mDet.ProductNo, mDet.TotalQty, 0, 0, mDet.TotalQty, 0, 0, 0, 0, Nothing, Nothing)
                            AddIncrementUpdate(DbTable.ItemTransferOutDetail, DbColumns.QtyReceived, DbColumns.ItemTransferOutDetailNo, mDet.ItemTransferOutDetaillNo, -mDet.TotalQty)
                        End If

                    Else
                        ' An unlinked negative row returns the stock, so a -3 row adds +3 to the
                        ' warehouse item and the product total. COGS handling follows the positive
                        ' branch, except that QuickCalc is not consulted and a nested call always
                        ' uses the UpdatedDet warehouse test.
                        If mProduct.ProductTypeNo = EnumProductType.Inventory Then
                            UpdateWarehouseItem(mDet.ProductNo, mDet.WarehouseNo, mDet.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                            UpdateProductQty(mDet.ProductNo, mDet.TotalQty, 0, 0, 0, 0, 0, 0, 0, Nothing, Nothing)
                            If _TransactionType = Query.TransactionTypes.Perpetual And IsCommit Then
                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    DeleteAvgCogs(mDet.AdjustmentDetailNo, mResult)
                                ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                    DeleteFifoCOGS(mDet.AdjustmentDetailNo, mResult)
                                End If
                            ElseIf _TransactionType = Query.TransactionTypes.Perpetual And Not IsCommit Then
                                If UpdatedDet IsNot Nothing Then
                                    Dim qCheUpdatedDet = From x In UpdatedDet
                                                     Where x.WarehouseNo = mDet.WarehouseNo
                                                     Select x

                                    If qCheUpdatedDet.Count = 0 Then
                                        If _COGSMethod = EnumCOGSMethod.AVG Then
                                            DeleteAvgCogs(mDet.AdjustmentDetailNo, mResult)
                                        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                            DeleteFifoCOGS(mDet.AdjustmentDetailNo, mResult)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Serial numbers recorded for this detail are reversed one by one, and each one's
                ' history entry for the detail is deleted first.
                Dim mListSN As List(Of AdjustmentSN) = SelectTable(Of AdjustmentSN)(DbColumns.AdjustmentDetailNo & "='" & Replace(mDet.AdjustmentDetailNo, "'", "''") & "'", -1, "")
                For j As Integer = 0 To mListSN.Count - 1
                    Dim mSN = mListSN(j)
                    DeleteSNHistory(mDet.AdjustmentDetailNo, mSN.ProductSerialNumberNo)
                    ' The SN quantity is multiplied by the row's ConvertionValue, so Qty 2 with
                    ' ConvertionValue 12 moves 24. A positive adjustment subtracts this from both
                    ' the SN total and its warehouse figure; a negative one adds it back.
                    Dim mQtySN = mSN.Qty * mDet.ConvertionValue
                    If NewAdj.IsPositive Then
                        UpdateSNQty(mSN.ProductSerialNumberNo, -mQtySN, 0, 0, 0, 0, 0, 0, 0, Nothing, Nothing)
                        UpdateProductSNWarehouse(mSN.ProductSerialNumberNo, mDet.WarehouseNo, -mQtySN, 0, 0, 0, 0, 0, 0, 0)
                    Else
                        UpdateSNQty(mSN.ProductSerialNumberNo, mQtySN, 0, 0, 0, 0, 0, 0, 0, Nothing, Nothing)
                        UpdateProductSNWarehouse(mSN.ProductSerialNumberNo, mDet.WarehouseNo, mQtySN, 0, 0, 0, 0, 0, 0, 0)
                    End If

                Next
                ' Only combination rows belonging to this detail are taken. Each one's quantity in
                ' the row's warehouse is reversed with the same sign rule as the serial numbers.
                If mListDetCom IsNot Nothing Then
                    Dim mListCom = (From pt In mListDetCom
                                    Where pt.AdjustmentDetailNo = mDet.AdjustmentDetailNo
                                    Select pt).ToList

                    For z As Integer = 0 To mListCom.Count - 1
                        Dim mCom = mListCom(z)

                        If NewAdj.IsPositive Then
                            UpdateCombinationQty(mCom.CombinationNo, mDet.ProductNo, -mCom.Qty, 0, 0, 0, 0, 0, 0, 0, mDet.WarehouseNo, Nothing, Nothing)
                        Else
                            UpdateCombinationQty(mCom.CombinationNo, mDet.ProductNo, mCom.Qty, 0, 0, 0, 0, 0, 0, 0, mDet.WarehouseNo, Nothing, Nothing)
                        End If
                    Next
                End If

            Next
            ' Once all rows are reversed, the account history is queued for deletion. So are the
            ' detail, SN, combination and combination-history rows keyed by the adjustment number,
            ' followed by the adjustment object itself.
            DeleteAccountHistory(NewAdj.AdjustmentNo)
            AddDeleteQuery(DbTable.AdjustmentDetail, DbColumns.AdjustmentNo, NewAdj.AdjustmentNo)
            AddDeleteQuery(DbTable.AdjustmentSN, DbColumns.AdjustmentNo, NewAdj.AdjustmentNo)
            AddDeleteQuery(DbTable.AdjustmentDetailCombination, DbColumns.AdjustmentNo, NewAdj.AdjustmentNo)
            AddDeleteQuery(DbTable.ProductCombinationHistory, DbColumns.RefNo, NewAdj.AdjustmentNo)

            AddDeleteTransactionObject(NewAdj)
            ' Each recorded transfer-out number gets a status refresh after the QtyReceived
            ' decrements above have been queued. A transfer linked by several rows is refreshed
            ' once per row.
            For i As Integer = 0 To mListItemTraksferOutNo.Count - 1
                UpdateItemTransferOutStatus(mListItemTraksferOutNo(i))
            Next
            ' Only a stand-alone delete rebuilds accounts from mResult, removes the
            ' TransactionOrder row and writes a log with AdjPlus or AdjMin by sign before
            ' committing. Otherwise the transaction is left open for the caller.
            If IsCommit Then
                ReCreateAccount(mResult)
                AddDeleteQuery(DbTable.TransactionOrder, DbColumns.RefNo, NewAdj.AdjustmentNo)
                If NewAdj.IsPositive Then
                    InsertLog(EnumActionType.Delete, NewAdj.AdjustmentNo, NewAdj.AdjustmentID, EnumSource.AdjPlus, "Penyesuaian", Nothing, OldObject)
                Else
                    InsertLog(EnumActionType.Delete, NewAdj.AdjustmentNo, NewAdj.AdjustmentID, EnumSource.AdjMin, "Penyesuaian", Nothing, OldObject)
                End If

                Commit()
            End If

            ' Reached in both modes. With IsCommit False, True only means the work is queued in
            ' the caller's transaction.
            Return True
        Catch ex As Exception
            ' Any exception rolls back the transaction and is reported as critical. The function
            ' then ends without a Return, so it yields the Boolean default False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(59, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Stores a serial number record. IsCommit True opens a transaction at _TransactionIsoLevel and
    ''' logs an Insert. IsCommit False logs an Update without opening a transaction. In both cases
    ''' the object is queued for insert and Commit is called.
    ''' </summary>
    Public Function SaveProductSerialNumber(NewSN As ProductSerialNumber, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewSN.ProductSerialNumberNo, NewSN.ProductSerialNumberID, EnumSource.ProductSerialNumber, "SN", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewSN.ProductSerialNumberNo, NewSN.ProductSerialNumberID, EnumSource.ProductSerialNumber, "SN", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewSN)
            Commit()

            Return True
        Catch ex As Exception
            ' On failure the transaction is rolled back, the error is reported, and the function
            ' returns the default False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(55, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a serial number. A stand-alone delete first refuses if the SN appears in any
    ''' document table, then checks authorization, then deletes the SN and its warehouse rows, logs
    ''' the delete and commits. With IsCommit False the checks are skipped and only the SN object
    ''' delete is queued in the open transaction.
    ''' </summary>
    Public Function DeleteProductSerialNumber(NewSN As ProductSerialNumber, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim _LoginUser As User = Nothing

        ' Each check counts rows in one SN-usage table, read with the _NOLOCK hint. The first
        ' table with a count above zero stops the delete with a message naming its menu, and later
        ' tables are not queried. Eighteen tables are checked in a fixed order.
        If IsCommit Then
            Dim mCount As Double = 0
            mCount = SelectRecord("COUNT", DbTable.AdjustmentSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Penyesuaian", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.DeliveryOrderSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Delivery Order", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.ItemTransferInSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Kiriman Masuk", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.ItemTransferOutSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Kiriman Keluar ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.POSSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu POS ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' The production result and production tables both report the same Produksi menu, so
            ' the message does not say which of the two holds the SN.
            mCount = SelectRecord("COUNT", DbTable.ProductionResultSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Produksi ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.ProductionSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Produksi ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.PurchaseOrderSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu PO ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.PurchaseReturnSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Retur Beli ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.PurchaseSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Pembelian ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.ReceivedItemSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Penerimaan Barang ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.ReceivingSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Barang Masuk ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.SalesOrderSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu SO ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.SalesReturnSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Retur Jual ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.SalesSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Penjualan", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.ShippingSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Shipping", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.WarehouseTransferSN & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Mutasi ", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            mCount = SelectRecord("COUNT", DbTable.ChangeSNDetail & _NOLOCK, DbColumns.ProductSerialNumberNo, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
            If mCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Product Serial Number " & NewSN.ProductSerialNumberID & " Tidak Dapat dihapus Karena Terdapat di menu Perubahaan SN", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' Authorization is checked only after every usage check has passed. A user without
            ' delete rights can therefore still be shown a usage error first.
            If Not CheckDeleteAuthorization(ModuleItemTypes.SN, _LoginUser) Then
                Return False
            End If

        End If
        Try
            BeginTransaction(_TransactionIsoLevel)

            ' The old state is captured before the delete is queued, so the log written below
            ' holds the record as it was.
            OldObject = GetOldObjectXML(NewSN.ProductSerialNumberNo, EnumSource.ProductSerialNumber)
            AddDeleteTransactionObject(NewSN)
            ' Warehouse rows for the SN are removed and the delete is logged only in stand-alone
            ' mode. A nested call queues just the SN object delete.
            If IsCommit Then
                AddDeleteQuery(DbTable.ProductSerialNumberWarehouse, DbColumns.ProductSerialNumberNo, NewSN.ProductSerialNumberNo)
                InsertLog(EnumActionType.Delete, NewSN.ProductSerialNumberNo, NewSN.ProductSerialNumberID, EnumSource.ProductSerialNumber, "SN", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            ' Any exception rolls back, is reported as critical, and leaves the function returning
            ' the default False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(56, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

End Class

End Namespace
