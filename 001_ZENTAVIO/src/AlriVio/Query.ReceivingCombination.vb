' Posts inventory documents inside one database transaction: it saves a receiving against purchase
' details, deletes a receiving by reversing each stock movement it made, and saves an outgoing
' item transfer. Each method walks the detail lines, works out each line's unit conversion factor,
' and queues inserts plus incremental quantity updates for product, warehouse, serial-number and
' combination stock. It then inserts the header and refreshes the parent document's status. On any
' exception the method rolls back, raises an error through OnErrorOccured and returns False,
' because a Boolean function that falls off its end returns False.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Net.Mail
Imports System.Reflection
Imports ZENTAVIO.AlriVio.Utility
Imports System.Xml.Linq
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Inventory Module"

#Region "Receive Items"
    ''' <summary>
    ''' Saves a receiving with its detail lines, serial-number allocations and combination
    ''' quantities. For each detail it fixes the unit factor, moves stock out of the purchase
    ''' detail's warehouse or adjusts it in place, and adds to QtyReceived on the purchase detail.
    ''' At the end it rejects the whole save if any touched purchase detail has now received more
    ''' than its total quantity.
    ''' </summary>
    Public Function SaveReceiving2(ByVal NewReceiving As Receivings2, ByVal ReceivingDetail As List(Of ReceivingDetails2), ByVal ProductSN As List(Of ProductSerialNumberInherit), ByVal Combinations As List(Of ReceivingDetailCombination), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then

        End If
        Try
            ' Only a committing call opens the transaction here and logs the save as an insert. A
            ' non-committing call logs it as an update, yet still reaches Commit at the end.
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)

                InsertLog(EnumActionType.Insert, NewReceiving.ReceivingNo, NewReceiving.ReceivingID, EnumSource.Receiving2, "Receiving", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewReceiving.ReceivingNo, NewReceiving.ReceivingID, EnumSource.Receiving2, "Receiving", , OldObject)
            End If

            ' Distinct purchase numbers and purchase detail numbers touched by this receiving,
            ' used after the loop for the over-receipt check and the status refresh.
            Dim UpdatedPurchases As New List(Of String)
            Dim UpdatedPurchaseDetails As New List(Of String)

            For a As Integer = 0 To ReceivingDetail.Count - 1
                Dim RDetail As ReceivingDetails2 = ReceivingDetail(a)
                ' Quantities are rounded to 4 decimals throughout so later comparisons and
                ' products stay at that precision.
                RDetail.Qty = RoundDecimal(RDetail.Qty, 4)

                Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, RDetail.ProductNo, "")
                Dim ProductUnits As List(Of ProductUnit) = SelectProductUnitByProductNo(RDetail.ProductNo, "")
                ' Unit resolution: a blank unit becomes the product's base unit with factor 1, and
                ' a unit equal to the base unit (compared without case) also gets factor 1. Any
                ' other unit takes its factor from the product's unit list.
                If RDetail.UnitName.Trim = "" Then
                    RDetail.UnitName = Product.Unit
                    RDetail.ConvertionValue = 1
                Else
                    If RDetail.UnitName.ToUpper = Product.Unit.ToUpper Then
                        RDetail.ConvertionValue = 1
                    Else
                        ' This match on unit name is case-sensitive, unlike the base-unit check
                        ' above. If no unit matches, the line keeps its unit name but gets factor
                        ' 1.
                        Dim ProductUnit = (From i In ProductUnits Where i.UnitName = RDetail.UnitName
                                                 Select i)
                        If ProductUnit.Count > 0 Then
                            RDetail.ConvertionValue = ProductUnit.ToList(0).ConvertionValue
                        Else
                            RDetail.ConvertionValue = 1
                        End If
                    End If
                End If

                ' Adds each purchase number only once, so the status refresh later runs once per
                ' purchase.
                Dim PurchaseNos = From i In UpdatedPurchases Where i = RDetail.PurchaseNo
                    Select i
                If PurchaseNos.Count = 0 Then
                    UpdatedPurchases.Add(RDetail.PurchaseNo)
                End If

                Dim DetailNos = From i In UpdatedPurchaseDetails Where i = RDetail.PurchaseDetailNo
                    Select i
                If DetailNos.Count = 0 Then
                    UpdatedPurchaseDetails.Add(RDetail.PurchaseDetailNo)
                End If

                ' The purchase detail's warehouse decides whether stock is adjusted in one
                ' warehouse or moved between two.
                Dim PD As PurchaseDetail = SelectObject(Of PurchaseDetail)(DbColumns.PurchaseDetailNo, RDetail.PurchaseDetailNo, "")

                'insert product serial number inherit
                If Not ProductSN Is Nothing Then
                    Dim CPR As Integer = 1
                    ' Serial numbers are tied to a detail line by matching DetailNo to the
                    ' receiving detail number. A Nothing list skips this step.
                    Dim RFPSN As List(Of ProductSerialNumberInherit) = (From i As ProductSerialNumberInherit In ProductSN
                                                                        Where i.DetailNo = RDetail.ReceivingDetailNo
                                                                        Select i).ToList

                    For b As Integer = 0 To RFPSN.Count - 1
                        RFPSN(b).Qty = RoundDecimal(RFPSN(b).Qty, 4)

                        Dim Receivingsn As New ReceivingSN
                        Receivingsn.ReceivingNo = NewReceiving.ReceivingNo
                        Receivingsn.ReceivingDetailNo = RDetail.ReceivingDetailNo
                        Receivingsn.ProductSerialNumberNo = RFPSN(b).ProductSerialNumberNo
                        Receivingsn.Qty = RFPSN(b).Qty
                        AddInsertTransactionObject(Receivingsn)

                        ' Same warehouse: the serial quantity is subtracted through the eighth
                        ' argument only. Different warehouses: it is taken from the purchase
                        ' warehouse's first quantity and added to the receiving warehouse's first
                        ' quantity.
                        If PD.WarehouseNo = RDetail.WarehouseNo Then
                            UpdateProductSNWarehouse(Receivingsn.ProductSerialNumberNo, RDetail.WarehouseNo, 0, 0, 0, 0, 0, -Receivingsn.Qty)
                        Else
                            UpdateProductSNWarehouse(Receivingsn.ProductSerialNumberNo, PD.WarehouseNo, -Receivingsn.Qty, 0, 0, 0, 0, -Receivingsn.Qty)
                            UpdateProductSNWarehouse(Receivingsn.ProductSerialNumberNo, RDetail.WarehouseNo, Receivingsn.Qty)
                        End If

                        ' Serial quantities are applied as entered, without the unit factor.
                        UpdateSNQty(Receivingsn.ProductSerialNumberNo, 0, 0, 0, 0, -Receivingsn.Qty)
                    Next
                End If

                If Not Combinations Is Nothing Then
                    ' Combination rows are matched to this detail line by receiving detail number
                    ' and stamped with the receiving number before insert.
                    Dim RFD_Combination As List(Of ReceivingDetailCombination) = (From i As ReceivingDetailCombination In Combinations
                                                            Where i.ReceivingDetailNo = RDetail.ReceivingDetailNo
                                                            Select i).ToList

                    For b As Integer = 0 To RFD_Combination.Count - 1

                        RFD_Combination(b).Qty = RoundDecimal(RFD_Combination(b).Qty, 4)
                        RFD_Combination(b).ReceivingNo = NewReceiving.ReceivingNo

                        AddInsertTransactionObject(RFD_Combination(b))
                        ' Subtracts the combination quantity through the tenth quantity argument,
                        ' recorded against the receiving warehouse.
                        UpdateCombinationQty(RFD_Combination(b).CombinationNo, RDetail.ProductNo, 0, 0, 0, 0, 0, 0, 0, -RFD_Combination(b).Qty, RDetail.WarehouseNo)

                        ' Adds the combination quantity to QtyReceived of the purchase detail
                        ' combination row keyed by both the purchase detail and the combination
                        ' number.
                        AddIncrementUpdate(DbTable.PurchaseDetailCombination, DbColumns.QtyReceived,
                                       DbColumns.PurchaseDetailNo, DbColumns.CombinationNo,
                                       RDetail.PurchaseDetailNo, RFD_Combination(b).CombinationNo, RFD_Combination(b).Qty)
                    Next
                End If


                'product stock
                RDetail.TotalQty = RoundDecimal(RDetail.Qty * RDetail.ConvertionValue, 4)

                ' Adds the base-unit total to the purchase detail's QtyReceived. For example, Qty
                ' 2.5 in a unit with factor 12 gives TotalQty 30.
                AddIncrementUpdate(DbTable.PurchaseDetail, DbColumns.QtyReceived, DbColumns.PurchaseDetailNo, RDetail.PurchaseDetailNo, RDetail.TotalQty)

                ' The product-level adjustment uses the converted total, passed negated in the
                ' sixth position.
                UpdateProductQty(RDetail.ProductNo, 0, 0, 0, 0, -RDetail.TotalQty)
                'warehouse qty
                If PD.WarehouseNo = RDetail.WarehouseNo Then
                    UpdateWarehouseItem(RDetail.ProductNo, RDetail.WarehouseNo, 0, 0, 0, 0, 0, -RDetail.TotalQty)
                Else
                    UpdateWarehouseItem(RDetail.ProductNo, PD.WarehouseNo, -RDetail.Qty, 0, 0, 0, 0, -RDetail.TotalQty)
                    UpdateWarehouseItem(RDetail.ProductNo, RDetail.WarehouseNo, RDetail.Qty)
                End If

                ' The detail is queued only after its unit name, factor and TotalQty are settled,
                ' so the stored row holds the resolved values.
                AddInsertTransactionObject(RDetail)
            Next

            ' The header is queued after all its detail rows.
            AddInsertTransactionObject(NewReceiving)

            ' Validation pass: each touched purchase detail is read again after the increments
            ' above, and its QtyReceived is compared with its TotalQty, both rounded to 4
            ' decimals.
            For A As Integer = 0 To UpdatedPurchaseDetails.Count - 1
                Dim i As String = UpdatedPurchaseDetails(A)
                Dim PD As PurchaseDetail = SelectObject(Of PurchaseDetail)(DbColumns.PurchaseDetailNo, UpdatedPurchaseDetails(A), "")
                Dim MR As Decimal = 0
                PD.QtyReceived = RoundDecimal(PD.QtyReceived, 4)
                PD.TotalQty = RoundDecimal(PD.TotalQty, 4)
                ' Any over-receipt rolls back every change queued so far and returns False without
                ' committing, even if other details are fine.
                If PD.QtyReceived > PD.TotalQty Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.QTY_RECEIVED_EXCEEDED, NewReceiving.ReceivingID & " tidak bisa disimpan karena qty yang diterima melebihi total qty", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            Next

            ' Status is refreshed once per distinct purchase, after all received quantities have
            ' been queued.
            For A As Integer = 0 To UpdatedPurchases.Count - 1
                UpdatePurchaseReceivingStatus(UpdatedPurchases(A))
            Next

            Commit()
            Return True
        Catch ex As Exception
            ' A failure anywhere, including in a lookup that returns no product or purchase
            ' detail, undoes the transaction and reports FAILED_SAVE_RECEIVING.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.FAILED_SAVE_RECEIVING, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a receiving by reloading its stored detail, serial and combination rows and applying
    ''' the opposite of each adjustment made on save. It then deletes the rows and refreshes the
    ''' affected purchases. With IsCommit false, the transaction is still opened, but the log entry
    ''' and the commit are skipped.
    ''' </summary>
    Public Function DeleteReceiving2(ByVal EditedReceiving As Receivings2, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        Dim LoginAuth As User = Nothing
        ' Delete authorization is checked only on a committing call. LoginAuth is passed by
        ' reference to receive the authorizing user.
        If IsCommit AndAlso CheckDeleteAuthorization(ModuleItemTypes.Receiving, LoginAuth) = False Then Return False

        ' A receiving that has been validated can be deleted only by the user who validated it.
        If EditedReceiving.HasValidate = True AndAlso EditedReceiving.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.DATA_SALES_ALREADY_VALIDATE, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            ' Captures the stored state before any delete is queued, so the later log entry
            ' records what was removed.
            OldObject = GetOldObjectXML(EditedReceiving.ReceivingNo, EnumSource.Receiving2)

            Dim UpdatedPurchases As New List(Of String)


            ' Rows are loaded from the database, not from the caller, so the reversal matches what
            ' was actually saved. Single quotes in the number are doubled to keep the filter
            ' literal valid.
            Dim ReceivingDetail As List(Of ReceivingDetails2) = SelectTable(Of ReceivingDetails2)(DbColumns.ReceivingNo & "='" & Replace(EditedReceiving.ReceivingNo, "'", "''") & "'",,)
            Dim ReceivingComb As List(Of ReceivingDetailCombination) = SelectTable(Of ReceivingDetailCombination)(DbColumns.ReceivingNo & "='" & Replace(EditedReceiving.ReceivingNo, "'", "''") & "'",,)
            For A As Integer = 0 To ReceivingDetail.Count - 1
                Dim ReceivingDetails As ReceivingDetails2 = ReceivingDetail(A)
                ReceivingDetails.Qty = RoundDecimal(ReceivingDetails.Qty, 4)

                ReceivingDetails.TotalQty = RoundDecimal(ReceivingDetails.Qty * ReceivingDetails.ConvertionValue, 4)


                ' Purchase numbers are added once per detail without removing duplicates, so a
                ' purchase with several lines gets its status refreshed several times.
                UpdatedPurchases.Add(ReceivingDetail(A).PurchaseNo)

                ' TotalQty is recomputed from the stored Qty and factor, then added back with the
                ' sign opposite to the save.
                UpdateProductQty(ReceivingDetails.ProductNo, 0, 0, 0, 0, ReceivingDetails.TotalQty)

                Dim PurchaseDetail As PurchaseDetail = SelectObject(Of PurchaseDetail)(DbColumns.PurchaseDetailNo, ReceivingDetails.PurchaseDetailNo, "")

                ' Mirrors the save's warehouse handling: one in-place adjustment when the
                ' warehouses match, otherwise a move back from the receiving warehouse to the
                ' purchase warehouse.
                If PurchaseDetail.WarehouseNo = ReceivingDetails.WarehouseNo Then
                    UpdateWarehouseItem(ReceivingDetails.ProductNo, ReceivingDetails.WarehouseNo, 0, 0, 0, 0, 0, ReceivingDetails.TotalQty)
                Else
                    UpdateWarehouseItem(ReceivingDetails.ProductNo, PurchaseDetail.WarehouseNo, ReceivingDetails.Qty, 0, 0, 0, 0, ReceivingDetails.TotalQty)
                    UpdateWarehouseItem(ReceivingDetails.ProductNo, ReceivingDetails.WarehouseNo, -ReceivingDetails.Qty)
                End If

                ' Lowers the purchase detail's QtyReceived by the same converted total that the
                ' save added.
                AddIncrementUpdate(DbTable.PurchaseDetail, DbColumns.QtyReceived, DbColumns.PurchaseDetailNo, ReceivingDetails.PurchaseDetailNo, -ReceivingDetails.TotalQty)

                Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, ReceivingDetails.ProductNo, "")

                ' Serial rows are reversed only for serial- or expiry-controlled products, and
                ' combination rows only for combination-controlled products. Each kind is chosen
                ' by the product's current control type.
                If Product.ProductControlTypeNo = EnumProductControlType.SNControl Or Product.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                    Dim RecevingSN As List(Of ReceivingSN) = SelectTable(Of ReceivingSN)(DbColumns.ReceivingDetailNo & "='" & Replace(ReceivingDetails.ReceivingDetailNo, "'", "''") & "'",,)
                    For B As Integer = 0 To RecevingSN.Count - 1
                        RecevingSN(B).Qty = RoundDecimal(RecevingSN(B).Qty, 4)

                        If PurchaseDetail.WarehouseNo = ReceivingDetails.WarehouseNo Then
                            UpdateProductSNWarehouse(RecevingSN(B).ProductSerialNumberNo, ReceivingDetails.WarehouseNo, 0, 0, 0, 0, 0, RecevingSN(B).Qty)
                        Else
                            UpdateProductSNWarehouse(RecevingSN(B).ProductSerialNumberNo, PurchaseDetail.WarehouseNo, RecevingSN(B).Qty, 0, 0, 0, 0, RecevingSN(B).Qty)
                            UpdateProductSNWarehouse(RecevingSN(B).ProductSerialNumberNo, ReceivingDetails.WarehouseNo, -RecevingSN(B).Qty)
                        End If

                        UpdateSNQty(RecevingSN(B).ProductSerialNumberNo, 0, 0, 0, 0, RecevingSN(B).Qty)
                    Next
                ElseIf Product.ProductControlTypeNo = EnumProductControlType.Combination Then

                    ' The combination rows loaded for the whole receiving are narrowed to this
                    ' detail. Each row's stock and its QtyReceived on the purchase detail
                    ' combination row are reversed.
                    If Not ReceivingComb Is Nothing Then
                        Dim RecevingComb_Detail As List(Of ReceivingDetailCombination) = (From i As ReceivingDetailCombination In ReceivingComb
                                                        Where i.ReceivingDetailNo = ReceivingDetails.ReceivingDetailNo
                                                        Select i).ToList

                        For B As Integer = 0 To RecevingComb_Detail.Count - 1
                            UpdateCombinationQty(RecevingComb_Detail(B).CombinationNo, ReceivingDetails.ProductNo, 0, 0, 0, 0, 0, 0, 0, RecevingComb_Detail(B).Qty, ReceivingDetails.WarehouseNo)
                            AddIncrementUpdate(DbTable.PurchaseDetailCombination, DbColumns.QtyReceived,
                                                          DbColumns.PurchaseDetailNo, DbColumns.CombinationNo,
                                                          ReceivingDetails.PurchaseDetailNo, RecevingComb_Detail(B).CombinationNo, -RecevingComb_Detail(B).Qty)
                        Next
                    End If
                End If
            Next

            ' Child rows are deleted before the detail rows, and those before the header. Product
            ' combination history is removed by matching RefNo to the receiving number.
            AddDeleteQuery(DbTable.ReceivingSN, DbColumns.ReceivingNo, EditedReceiving.ReceivingNo)                     'delete receiving sn
            AddDeleteQuery(DbTable.ReceivingDetailCombination, DbColumns.ReceivingNo, EditedReceiving.ReceivingNo)      'delete receiving detail combination
            AddDeleteQuery(DbTable.ReceivingDetail2, DbColumns.ReceivingNo, EditedReceiving.ReceivingNo)                'delete receiving detail
            AddDeleteQuery(DbTable.ReceivingDetailCombination, DbColumns.ReceivingNo, EditedReceiving.ReceivingNo)      'delete receiving detail combination
            AddDeleteQuery(DbTable.ProductCombinationHistory, DbColumns.RefNo, EditedReceiving.ReceivingNo)             'delete Product History
            AddDeleteTransactionObject(EditedReceiving)                                        'delete receiving

            ' Purchase statuses are refreshed after the quantity decrements and deletes have been
            ' queued.
            For A As Integer = 0 To UpdatedPurchases.Count - 1
                UpdatePurchaseReceivingStatus(UpdatedPurchases(A))
            Next
            ' Only a committing call logs the delete and commits. Otherwise the open transaction
            ' is left uncommitted when True is returned.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedReceiving.ReceivingNo, EditedReceiving.ReceivingID, EnumSource.Receiving2, "Receiving", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.FAILED_DELETE_RECEIVING, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

#Region "Item Transfer Out"
    ''' <summary>
    ''' Saves an outgoing item transfer. Each detail's stock is adjusted only in the source
    ''' warehouse through later quantity arguments, and the transfer's status is refreshed once
    ''' before commit. Logging and the transaction follow the same IsCommit rule as SaveReceiving2.
    ''' </summary>
    Public Function SaveItemTransferOut(ByVal NewItemTransferOut As ItemTransferOut, ByVal ItemTransferOutDetail As List(Of ItemTransferOutDetail), ByVal ProductSN As List(Of ProductSerialNumberInherit), ByVal Combinations As List(Of ItemTransferOutDetailCombination), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then

        End If
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)

                InsertLog(EnumActionType.Insert, NewItemTransferOut.ItemTransferOutNo, NewItemTransferOut.ItemTransferOutID, EnumSource.ItemTransferOut, "Barang Keluar", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewItemTransferOut.ItemTransferOutNo, NewItemTransferOut.ItemTransferOutID, EnumSource.ItemTransferOut, "Barang Keluar", , OldObject)
            End If

            For a As Integer = 0 To ItemTransferOutDetail.Count - 1
                Dim RDetail As ItemTransferOutDetail = ItemTransferOutDetail(a)

                Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, RDetail.ProductNo, "")
                Dim ProductUnits As List(Of ProductUnit) = SelectProductUnitByProductNo(RDetail.ProductNo, "")
                ' Same unit resolution as for receiving, except that an unmatched unit name is
                ' replaced by the product's base unit instead of being kept.
                If RDetail.UnitName.Trim = "" Then
                    RDetail.UnitName = Product.Unit
                    RDetail.ConvertionValue = 1
                Else
                    If RDetail.UnitName.ToUpper = Product.Unit.ToUpper Then
                        RDetail.ConvertionValue = 1
                    Else
                        Dim ProductUnit = (From i In ProductUnits Where i.UnitName = RDetail.UnitName
                                                 Select i)
                        If ProductUnit.Count > 0 Then
                            RDetail.ConvertionValue = ProductUnit.ToList(0).ConvertionValue
                        Else
                            RDetail.UnitName = Product.Unit
                            RDetail.ConvertionValue = 1
                        End If
                    End If
                End If

                'insert product serial number inherit
                If Not ProductSN Is Nothing Then
                    Dim CPR As Integer = 1
                    Dim RFPSN As List(Of ProductSerialNumberInherit) = (From i As ProductSerialNumberInherit In ProductSN
                                                                        Where i.DetailNo = RDetail.ItemTransferOutDetailNo
                                                                        Select i).ToList

                    ' Each serial allocation is stored as entered, but the stock adjustments use
                    ' that quantity times the line's factor. For example, serial Qty 2 with factor
                    ' 6 adjusts 12.
                    For b As Integer = 0 To RFPSN.Count - 1
                        RFPSN(b).Qty = RoundDecimal(RFPSN(b).Qty, 4)

                        Dim Receivingsn As New ItemTransferOutSN
                        Receivingsn.ItemTransferOutNo = NewItemTransferOut.ItemTransferOutNo
                        Receivingsn.ItemTransferOutDetailNo = RDetail.ItemTransferOutDetailNo
                        Receivingsn.ProductSerialNumberNo = RFPSN(b).ProductSerialNumberNo
                        Receivingsn.Qty = RFPSN(b).Qty
                        Dim TotalQty As Decimal = RoundDecimal(RFPSN(b).Qty * RDetail.ConvertionValue, 4)
                        AddInsertTransactionObject(Receivingsn)
                        ' Serial stock changes only in the source warehouse, through the sixth
                        ' argument. The serial quantity itself changes through the fifth argument.
                        UpdateProductSNWarehouse(RFPSN(b).ProductSerialNumberNo, NewItemTransferOut.FromWarehouseNo, 0, 0, 0, TotalQty)

                        UpdateSNQty(RFPSN(b).ProductSerialNumberNo, 0, 0, 0, TotalQty)
                    Next
                End If

                If Not Combinations Is Nothing Then
                    Dim RFD_Combination As List(Of ItemTransferOutDetailCombination) = (From i As ItemTransferOutDetailCombination In Combinations
                                                            Where i.ItemTransferOutDetailNo = RDetail.ItemTransferOutDetailNo
                                                            Select i).ToList

                    For b As Integer = 0 To RFD_Combination.Count - 1
                        RFD_Combination(b).Qty = RoundDecimal(RFD_Combination(b).Qty, 4)
                        RFD_Combination(b).ItemTransferOutNo = NewItemTransferOut.ItemTransferOutNo
                        AddInsertTransactionObject(RFD_Combination(b))

                        ' Combination stock in the source warehouse is adjusted through the eighth
                        ' quantity argument using the rounded quantity, without any unit factor.
                        UpdateCombinationQty(RFD_Combination(b).CombinationNo, RDetail.ProductNo, 0, 0, 0, 0, 0, RFD_Combination(b).Qty, 0, 0, NewItemTransferOut.FromWarehouseNo)
                    Next
                End If


                'product stock
                RDetail.QtyReceived = RoundDecimal(CDec(SelectRecord("Sum", DbTable.ItemTransferInDetail, DbColumns.TotalQty, DbColumns.ItemTransferOutDetailNo, RDetail.ItemTransferOutDetailNo)), 4)
                ' QtyReceived on the line above was recomputed as the rounded sum of TotalQty on
                ' item-transfer-in details that reference this out detail. Qty is then rounded,
                ' and TotalQty is Qty times the factor.
                RDetail.Qty = RoundDecimal(RDetail.Qty, 4)
                RDetail.TotalQty = RoundDecimal(RDetail.Qty * RDetail.ConvertionValue, 4)
                ' Product and source-warehouse stock are adjusted by the converted total in the
                ' fifth and sixth positions.
                UpdateProductQty(RDetail.ProductNo, 0, 0, 0, RDetail.TotalQty)
                'warehouse qty
                UpdateWarehouseItem(RDetail.ProductNo, NewItemTransferOut.FromWarehouseNo, 0, 0, 0, RDetail.TotalQty)

                ' The detail is inserted with its recomputed QtyReceived, Qty and TotalQty.
                AddInsertTransactionObject(RDetail)
            Next

            AddInsertTransactionObject(NewItemTransferOut)

            ' The transfer's status is refreshed once, after the header and all detail rows are
            ' queued.
            UpdateItemTransferOutStatus(NewItemTransferOut.ItemTransferOutNo)

            Commit()
            Return True
        Catch ex As Exception
            ' Failures roll back and are reported with the receiving save error code.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCode.FAILED_SAVE_RECEIVING, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region


#End Region
End Class
End Namespace
