' Reverses and posts stock movements for outbound shipments and inbound receipts in the Query data
' layer. DeleteShipping2 and DeleteReceiving load the stored detail rows and undo each quantity
' they had applied to product totals, warehouse items, serial or expiry records and combinations.
' They then queue deletes of the detail and header rows and recompute the status of each affected
' sales or purchase document. SaveReceiving posts a new receipt instead: it resolves each line's
' unit conversion, applies the quantities, inserts the rows and refuses the save if any purchase
' line is over-received. Each method works through BeginTransaction, the queued Add* calls and
' Commit or RollBack, and reports failures through OnErrorOccured with a False result instead of
' throwing.
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio.MySharedFunctions
Imports IxroRel
Imports IxroRel.AdoNetOOP
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


    ''' <summary>
    ''' Undoes a shipping: every quantity its details added is reversed by passing the same amounts
    ''' with the opposite effect. OldObject receives an XML snapshot of the record for the delete
    ''' log.
    ''' </summary>
    Public Function DeleteShipping2(ByVal EditedShipping As Shippings2, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        ' Authorization and removal of the customer log rows happen only when this call also
        ' commits.
        If IsCommit Then
            Dim User As User = Nothing
            If Not CheckDeleteAuthorization(ModuleItemTypes.Shipping, User) Then Return False

            ' Single quotes are doubled so the shipping number stays inside the SQL string
            ' literal. Only log rows for this number and the Shipping source are removed.
            Me.AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(EditedShipping.ShippingNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.Shipping)
        End If

        ' A validated shipping can be deleted only by the user who validated it. This check runs
        ' before the transaction begins, so failing it needs no rollback.
        If EditedShipping.HasValidate AndAlso EditedShipping.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(ErrType.CustomError, EditedShipping.ShippingID & " tidak bisa dihapus karena sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)

            ' The snapshot is read before any delete is queued, so the log keeps the state from
            ' before the deletion.
            OldObject = GetOldObjectXML(EditedShipping.ShippingNo, EnumSource.Shipping2)

            Dim ListOfShippingDetail As List(Of ShippingDetails2)
            Dim ListOfSalesNo As New List(Of String)

            ListOfShippingDetail = SelectTable(Of ShippingDetails2)(DbColumns.ShippingNo & "='" & Replace(EditedShipping.ShippingNo, "'", "''") & "'")

            ' Combination rows for the whole shipping are loaded once and filtered per detail
            ' inside the loop.
            Dim ListOfShippingCombination As List(Of ShippingDetailCombination) = SelectTable(Of ShippingDetailCombination)(DbColumns.ShippingNo & "='" & Replace(EditedShipping.ShippingNo, "'", "''") & "'")

            For Each SD In ListOfShippingDetail
                SD.Qty = RoundDecimal(SD.Qty)
                ' Qty is rounded first, then converted to base units. For example, Qty 2.5 with
                ' ConvertionValue 4 gives TotalQty 10, and 10 is what gets reversed everywhere
                ' below.
                SD.TotalQty = RoundDecimal(SD.Qty * SD.ConvertionValue)
                ' The same sales number can be added once per detail, so its status may be
                ' recomputed more than once.
                ListOfSalesNo.Add(SD.SalesNo)
                UpdateProductQty(SD.ProductNo, 0, 0, 0, 0, 0, SD.TotalQty, 0, 0)
                Dim SalesDetail = SelectObject(Of SalesDetail)(DbColumns.SalesDetailNo, SD.SalesDetailNo)
                If SalesDetail.WarehouseNo = SD.WarehouseNo Then
                    UpdateWarehouseItem(SD.ProductNo, SD.WarehouseNo, 0, 0, 0, 0, SD.TotalQty, 0, 0, 0)
                Else
                    ' When the shipping warehouse differs from the sales line's warehouse,
                    ' TotalQty, in base units, moves back between them and is restored to the
                    ' sales warehouse. For example, Qty 2 with ConvertionValue 12 moves and
                    ' restores 24.
                    UpdateWarehouseItem(SD.ProductNo, SalesDetail.WarehouseNo, -SD.TotalQty, 0, 0, 0, SD.TotalQty, 0, 0, 0)
                    UpdateWarehouseItem(SD.ProductNo, SD.WarehouseNo, SD.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                End If

                ' The sales line's QtyShipped drops by the base-unit amount that this detail had
                ' shipped.
                AddIncrementUpdate(DbTable.SalesDetail, DbColumns.QtyShipped, DbColumns.SalesDetailNo, SD.SalesDetailNo, -SD.TotalQty)

                Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, SD.ProductNo)
                ' For serial- or expiry-controlled products, each serial's own Qty is reversed
                ' using the same two-warehouse split as the item totals, not the detail's
                ' TotalQty.
                If Product.ProductControlTypeNo = EnumProductControlType.SNControl Or Product.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                    Dim ListOfShippingSN As List(Of ShippingSN) = SelectTable(Of ShippingSN)(DbColumns.ShippingDetailNo & "='" & Replace(SD.ShippingDetailNo, "'", "''") & "'")
                    For Each Pn In ListOfShippingSN
                        Pn.Qty = RoundDecimal(Pn.Qty)
                        If SalesDetail.WarehouseNo = SD.WarehouseNo Then
                            UpdateProductSNWarehouse(Pn.ProductSerialNumberNo, SD.WarehouseNo, 0, 0, 0, 0, Pn.Qty, 0, 0, 0)
                        Else
                            UpdateProductSNWarehouse(Pn.ProductSerialNumberNo, SalesDetail.WarehouseNo, -Pn.Qty, 0, 0, 0, Pn.Qty, 0, 0, 0)
                            UpdateProductSNWarehouse(Pn.ProductSerialNumberNo, SD.WarehouseNo, Pn.Qty, 0, 0, 0, 0, 0, 0, 0)
                        End If
                        UpdateSNQty(Pn.ProductSerialNumberNo, 0, 0, 0, 0, 0, Pn.Qty, 0, 0)
                    Next
                ElseIf Product.ProductControlTypeNo = EnumProductControlType.Combination Then
                    ' Guards against a null combination list before filtering it for this detail.
                    If Not ListOfShippingCombination Is Nothing Then
                        For Each SC In (From Data In ListOfShippingCombination Where Data.ShippingDetailNo = SD.ShippingDetailNo Select Data).ToList
                            UpdateCombinationQty(SC.CombinationNo, SD.ProductNo, 0, 0, 0, 0, 0, 0, SC.Qty, 0, SD.WarehouseNo)
                            ' The sales combination row is keyed by both the sales detail number
                            ' and the combination number.
                            AddIncrementUpdate(DbTable.SalesDetailCombination, DbColumns.QtyShipped, DbColumns.SalesDetailNo, DbColumns.CombinationNo, SD.SalesDetailNo, SC.CombinationNo, -SC.Qty)
                        Next
                    End If
                End If
            Next

            ' Child rows (serials, combinations, details) are queued before the header object is
            ' deleted.
            AddDeleteQuery(DbTable.ShippingSN, DbColumns.ShippingNo, EditedShipping.ShippingNo)
            AddDeleteQuery(DbTable.ShippingDetailCombination, DbColumns.ShippingNo, EditedShipping.ShippingNo)
            AddDeleteQuery(DbTable.ShippingDetail2, DbColumns.ShippingNo, EditedShipping.ShippingNo)
            AddDeleteQuery(DbTable.ShippingDetailCombination, DbColumns.ShippingNo, EditedShipping.ShippingNo)

            AddDeleteTransactionObject(EditedShipping)
            ' Statuses are recomputed only after every detail's quantities have been queued.
            For I As Integer = 0 To ListOfSalesNo.Count - 1
                UpdateSalesShippingStatus(ListOfSalesNo(I))
            Next

            ' When IsCommit is False, neither the log nor Commit runs here, so the queued work is
            ' not committed by this call.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedShipping.ShippingNo, EditedShipping.ShippingID, EnumSource.Shipping2, "Shipping", , OldObject)
                Commit()
            End If
            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrType.Exception, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts a new receipt. ProductSN holds serial lines linked to details by DetailNo. The log
    ''' action is Insert when committing and Update otherwise.
    ''' </summary>
    Public Function SaveReceiving(ByVal NewReceiving As Receiving, ByVal ReceivingDetail As List(Of ReceivingDetail), ByVal ProductSN As List(Of ProductSerialNumberInherit), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewReceiving.ReceivingNo, NewReceiving.ReceivingID, EnumSource.Receiving, "Receiving", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewReceiving.ReceivingNo, NewReceiving.ReceivingID, EnumSource.Receiving, "Receiving", , OldObject)
            End If
            Dim ListOfPurchaseNo As List(Of String) = New List(Of String)
            Dim ListOfPurchaseDetailNo As List(Of String) = New List(Of String)
            For Each RD In ReceivingDetail
                Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, RD.ProductNo)
                Dim ProductUnitList As List(Of ProductUnit) = SelectProductUnitByProductNo(RD.ProductNo)
                ' Unit resolution: a blank unit becomes the product's base unit with factor 1. A
                ' case-insensitive match to the base unit also gives 1. Otherwise the factor comes
                ' from the product's unit list by exact name, falling back to 1 when no unit
                ' matches.
                If RD.UnitName.Trim = "" Then
                    RD.UnitName = Product.Unit
                    RD.ConvertionValue = 1
                Else
                    If RD.UnitName.ToUpper = Product.Unit.ToUpper Then
                        RD.ConvertionValue = 1
                    Else
                        Dim Temp = From Data In ProductUnitList Where Data.UnitName = RD.UnitName Select Data
                        If Temp.Count > 0 Then
                            RD.ConvertionValue = Temp.ToList(0).ConvertionValue
                        Else
                            RD.ConvertionValue = 1
                        End If
                    End If
                End If

                ' Each purchase number and purchase detail number is kept only once, so the checks
                ' and status updates after the loop run once per document or line.
                Dim RecData = From Data In ListOfPurchaseNo Where Data = RD.PurchaseNo Select Data
                If RecData.Count = 0 Then
                    ListOfPurchaseNo.Add(RD.PurchaseNo)
                End If

                Dim RecData2 = From Data In ListOfPurchaseDetailNo Where Data = RD.PurchaseDetailNo Select Data
                If RecData2.Count = 0 Then
                    ListOfPurchaseDetailNo.Add(RD.PurchaseDetailNo)
                End If

                Dim PurchaseDetail As PurchaseDetail = SelectObject(Of PurchaseDetail)(DbColumns.PurchaseDetailNo, RD.PurchaseDetailNo)
                If ProductSN IsNot Nothing Then
                    Dim no As Integer = 1
                    ' Picks only the serial entries belonging to this receiving detail.
                    Dim ListOfSN As List(Of ProductSerialNumberInherit) = (From Data In ProductSN Where Data.DetailNo = RD.ReceivingDetailNo Select Data).ToList
                    For Each SN In ListOfSN
                        SN.Qty = RoundDecimal(SN.Qty)
                        Dim NewReceivingSN As New ReceivingSN
                        NewReceivingSN.ReceivingNo = NewReceiving.ReceivingNo
                        NewReceivingSN.ReceivingDetailNo = RD.ReceivingDetailNo
                        NewReceivingSN.ProductSerialNumberNo = SN.ProductSerialNumberNo
                        NewReceivingSN.Qty = SN.Qty
                        AddInsertTransactionObject(NewReceivingSN)
                        ' When the receipt warehouse matches the purchase line's warehouse, only
                        ' that warehouse's serial record changes. Otherwise the quantity is taken
                        ' from the purchase warehouse and added to the receiving one.
                        If PurchaseDetail.WarehouseNo = RD.WarehouseNo Then
                            UpdateProductSNWarehouse(NewReceivingSN.ProductSerialNumberNo, RD.WarehouseNo, 0, 0, 0, 0, 0, -NewReceivingSN.Qty, 0, 0)
                        Else
                            UpdateProductSNWarehouse(NewReceivingSN.ProductSerialNumberNo, PurchaseDetail.WarehouseNo, -NewReceivingSN.Qty, 0, 0, 0, 0, -NewReceivingSN.Qty, 0, 0)
                            UpdateProductSNWarehouse(NewReceivingSN.ProductSerialNumberNo, RD.WarehouseNo, NewReceivingSN.Qty, 0, 0, 0, 0, 0, 0, 0)
                        End If
                        UpdateSNQty(NewReceivingSN.ProductSerialNumberNo, 0, 0, 0, 0, -NewReceivingSN.Qty, 0, 0, 0)
                        no += 1
                    Next
                End If
                RD.Qty = RoundDecimal(RD.Qty)
                ' For example, Qty 3 in a unit with ConvertionValue 12 gives TotalQty 36, which is
                ' added to the purchase line's QtyReceived.
                RD.TotalQty = RoundDecimal(RD.Qty * RD.ConvertionValue)
                AddIncrementUpdate(DbTable.PurchaseDetail, DbColumns.QtyReceived, DbColumns.PurchaseDetailNo, RD.PurchaseDetailNo, RD.TotalQty)
                ' DeleteReceiving passes the positive TotalQty in this same position, so the two
                ' methods undo each other.
                UpdateProductQty(RD.ProductNo, 0, 0, 0, 0, -RD.TotalQty, 0, 0, 0)

                If PurchaseDetail.WarehouseNo = RD.WarehouseNo Then
                    UpdateWarehouseItem(RD.ProductNo, RD.WarehouseNo, 0, 0, 0, 0, 0, -RD.TotalQty, 0, 0)
                Else
                    UpdateWarehouseItem(RD.ProductNo, PurchaseDetail.WarehouseNo, -RD.Qty, 0, 0, 0, 0, -RD.TotalQty, 0, 0)
                    UpdateWarehouseItem(RD.ProductNo, RD.WarehouseNo, RD.Qty, 0, 0, 0, 0, 0, 0, 0)
                End If
                ' Each detail is queued for insert after its quantity effects. The header follows
                ' after the loop.
                AddInsertTransactionObject(RD)
            Next
            AddInsertTransactionObject(NewReceiving)

            ' Each touched purchase line is read again. If its rounded QtyReceived exceeds its
            ' rounded TotalQty, the whole receipt is rolled back and the save fails.
            For I As Integer = 0 To ListOfPurchaseDetailNo.Count - 1
                Dim SalesNo = ListOfPurchaseDetailNo(I)
                Dim PurchaseDetail As PurchaseDetail = SelectObject(Of PurchaseDetail)(DbColumns.PurchaseDetailNo, ListOfPurchaseDetailNo(I))
                Dim tempQty As Decimal = 0
                PurchaseDetail.QtyReceived = RoundDecimal(PurchaseDetail.QtyReceived)
                PurchaseDetail.TotalQty = RoundDecimal(PurchaseDetail.TotalQty)
                If PurchaseDetail.QtyReceived > PurchaseDetail.TotalQty Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(ErrType.CustomError, NewReceiving.ReceivingID & " tidak bisa disimpan karena qty yang diterima melebihi total qty", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            Next

            ' Receiving status is recomputed once per distinct purchase document.
            For I As Integer = 0 To ListOfPurchaseNo.Count - 1
                UpdatePurchaseReceivingStatus(ListOfPurchaseNo(I))
            Next

            ' Commit runs whatever IsCommit is.
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrType.PurchasingOrderCannotSave, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Undoes a receipt by replaying each detail's quantities with the opposite sign to
    ''' SaveReceiving. OldObject receives the pre-delete snapshot for the log.
    ''' </summary>
    Public Function DeleteReceiving(ByVal EditedReceiving As Receiving, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
            Dim User As User = Nothing
            If Not CheckDeleteAuthorization(ModuleItemTypes.Receiving, User) Then Return False
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedReceiving.ReceivingNo, EnumSource.Receiving)
            Dim ListOfPurchaseNo As New List(Of String)
            ' Details are read from storage, not from the caller, so the reversal matches what was
            ' actually saved.
            Dim ListOfReceivingDetail As List(Of ReceivingDetail) = Me.SelectTable(Of ReceivingDetail)(DbColumns.ReceivingNo & "='" & Replace(EditedReceiving.ReceivingNo, "'", "''") & "'")

            For Each RD In ListOfReceivingDetail
                RD.Qty = RoundDecimal(RD.Qty)
                ' TotalQty is rebuilt from the stored Qty and ConvertionValue rather than trusted
                ' as stored.
                RD.TotalQty = RoundDecimal(RD.Qty * RD.ConvertionValue)
                ' Purchase numbers are not deduplicated here, so a document with several lines has
                ' its status recomputed once per line.
                ListOfPurchaseNo.Add(RD.PurchaseNo)
                UpdateProductQty(RD.ProductNo, 0, 0, 0, 0, RD.TotalQty, 0, 0, 0)
                Dim PurchaseDetail As PurchaseDetail = SelectObject(Of PurchaseDetail)(DbColumns.PurchaseDetailNo, RD.PurchaseDetailNo)
                ' This mirrors the warehouse split in SaveReceiving with every sign flipped, so a
                ' save followed by a delete leaves both warehouses unchanged.
                If PurchaseDetail.WarehouseNo = RD.WarehouseNo Then
                    UpdateWarehouseItem(RD.ProductNo, RD.WarehouseNo, 0, 0, 0, 0, 0, RD.TotalQty, 0, 0)
                Else
                    UpdateWarehouseItem(RD.ProductNo, PurchaseDetail.WarehouseNo, RD.Qty, 0, 0, 0, 0, RD.TotalQty, 0, 0)
                    UpdateWarehouseItem(RD.ProductNo, RD.WarehouseNo, -RD.Qty, 0, 0, 0, 0, 0, 0, 0)
                End If

                ' The purchase line's QtyReceived drops by the base-unit amount this detail had
                ' added.
                AddIncrementUpdate(DbTable.PurchaseDetail, DbColumns.QtyReceived, DbColumns.PurchaseDetailNo, RD.PurchaseDetailNo, -RD.TotalQty)


                Dim product As Product = SelectObject(Of Product)(DbColumns.ProductNo, RD.ProductNo)

                ' Serial or expiry records are restored per serial row, using the same warehouse
                ' split as the item totals.
                If product.ProductControlTypeNo = EnumProductControlType.SNControl Or product.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                    Dim listOfReceivingSN As List(Of ReceivingSN) = Me.SelectTable(Of ReceivingSN)(DbColumns.ReceivingDetailNo & "='" & Replace(RD.ReceivingDetailNo, "'", "''") & "'")
                    For Each RN In listOfReceivingSN
                        RN.Qty = RoundDecimal(RN.Qty)
                        If PurchaseDetail.WarehouseNo = RD.WarehouseNo Then
                            'update ke IN
                            UpdateProductSNWarehouse(RN.ProductSerialNumberNo, RD.WarehouseNo, 0, 0, 0, 0, 0, RN.Qty, 0, 0)
                        Else
                            'update ke IN
                            UpdateProductSNWarehouse(RN.ProductSerialNumberNo, PurchaseDetail.WarehouseNo, RN.Qty, 0, 0, 0, 0, RN.Qty, 0, 0)
                            'update ke OUT
                            UpdateProductSNWarehouse(RN.ProductSerialNumberNo, RD.WarehouseNo, -RN.Qty, 0, 0, 0, 0, 0, 0, 0)
                        End If
                        UpdateSNQty(RN.ProductSerialNumberNo, 0, 0, 0, 0, RN.Qty, 0, 0, 0)
                    Next
                End If
            Next

            ' Serial and detail rows are queued for deletion before the receiving header itself.
            AddDeleteQuery(DbTable.ReceivingSN, DbColumns.ReceivingNo, EditedReceiving.ReceivingNo)
            AddDeleteQuery(DbTable.ReceivingDetail, DbColumns.ReceivingNo, EditedReceiving.ReceivingNo)
            AddDeleteTransactionObject(EditedReceiving)

            ' Statuses are recomputed after all reversals are queued.
            For I As Integer = 0 To ListOfPurchaseNo.Count - 1
                UpdatePurchaseReceivingStatus(ListOfPurchaseNo(I))
            Next
            ' Logging and Commit happen only when this call commits.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedReceiving.ReceivingNo, EditedReceiving.ReceivingID, EnumSource.Receiving, "Receiving", , OldObject)
                Commit()
            End If
            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrType.Exception, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function


End Class

End Namespace
