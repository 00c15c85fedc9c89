' Records an incoming transfer of goods against earlier outgoing transfers, and reverses one when
' it is deleted. SaveItemTransferIn walks each incoming line and settles its unit and conversion
' factor. It then moves serial-number, combination and warehouse stock out of the sending
' warehouse's transit into the receiving warehouse, and raises QtyReceived on the matching
' outgoing line. Before refreshing the outgoing transfers' status, it checks that no outgoing line
' is over-received. DeleteItemTransferIn first calls TakeBackItemTransferIn, which reads the
' stored rows and applies the same movements with signs flipped; only then are the serial,
' combination and detail rows deleted, and the header last. Both methods work inside the
' transaction opened by the inherited BeginTransaction and end it with Commit or RollBack.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Data.OleDb
Imports System.Web
Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports IxroRel

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Barang Masuk"

    ''' <summary>
    ''' Saves one incoming transfer with its lines, serial numbers and combinations. It returns True
    ''' after Commit and False when an outgoing line would be over-received. When an exception is
    ''' caught and rolled back, it falls through to the default False. IsCommit decides whether a
    ''' transaction is begun here and whether the log entry is an Insert or an Update. OldObject is
    ''' handed to the log as given.
    ''' </summary>
    Public Function SaveItemTransferIn(ByVal NewItemTransferIn As ItemTransferIn,
 ByVal ItemTransferInDetail As List(Of ItemTransferInDetail), ByVal ProductSN As List(Of ProductSerialNumberInherit),
 ByVal Combinations As List(Of ItemTransferInDetailCombination), ByRef OldObject As XElement, ByVal IsCommit As Boolean
 ) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(Me._TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewItemTransferIn.ItemTransferInNo, NewItemTransferIn.ItemTransferInID, EnumSource.ItemTransferIn, "Barang Masuk", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewItemTransferIn.ItemTransferInNo, NewItemTransferIn.ItemTransferInID, EnumSource.ItemTransferIn, "Barang Masuk", , OldObject)
            End If
            ' These two lists collect the distinct outgoing transfer numbers and outgoing line
            ' numbers touched by the incoming lines. Each is then checked or status-updated only
            ' once after the loop, even when several incoming lines point to the same one.
            Dim ListItemTransferOutNo As New List(Of String)
            Dim ListItemTransferOutDetailNoA As New List(Of String)
            For i As Integer = 0 To ItemTransferInDetail.Count - 1
                Dim h = ItemTransferInDetail(i)
                Dim prd = SelectObject(Of Product)(DbColumns.ProductNo, h.ProductNo)
                Dim ObjPrdUnit As List(Of ProductUnit) = SelectProductUnitByProductNo(h.ProductNo)
                ' A blank unit, or the product's base unit compared case-insensitively, gives
                ' factor 1. Otherwise the first matching ProductUnit supplies the factor. A unit
                ' that matches none falls back to the base unit with factor 1. For example, a
                ' ProductUnit factor of 12 later turns Qty 3 into TotalQty 36.
                If h.UnitName.Trim = "" Then
                    h.UnitName = prd.Unit
                    h.ConvertionValue = 1
                Else
                    If h.UnitName.ToUpper = prd.Unit.ToUpper Then
                        h.ConvertionValue = 1
                    Else
                        Dim UnitToConvert = From m In ObjPrdUnit
                                               Where m.UnitName.ToUpper = h.UnitName.ToUpper
                                               Select m
                        If UnitToConvert.Count > 0 Then
                            h.ConvertionValue = UnitToConvert.ToList(0).ConvertionValue
                        Else
                            h.UnitName = prd.Unit
                            h.ConvertionValue = 1
                        End If
                    End If
                End If
                Dim ObjItemTransferOutNo = From m In ListItemTransferOutNo
                                           Where m = h.ItemTransferOutNo
                                           Select m
                If ObjItemTransferOutNo.Count = 0 Then
                    ListItemTransferOutNo.Add(h.ItemTransferOutNo)
                End If
                Dim objItemTransferOutDetailNo = From m In ListItemTransferOutDetailNoA
                                                 Where m = h.ItemTransferOutDetailNo
                                                 Select m
                If objItemTransferOutDetailNo.Count = 0 Then
                    ListItemTransferOutDetailNoA.Add(h.ItemTransferOutDetailNo)
                End If
                ' The outgoing transfer supplies FromWarehouseNo, the sending warehouse whose
                ' quantity and transit this receipt draws down.
                Dim ObjItemTransferOut = SelectObject(Of ItemTransferOut)(DbColumns.ItemTransferOutNo, h.ItemTransferOutNo)
                'Insert SN
                If Not ProductSN Is Nothing Then
                    Dim v As Integer = 1
                    ' Serials are matched by product and by the outgoing detail number (DetailNo),
                    ' not the incoming one. A serial's Qty is in the line's unit, so it is
                    ' multiplied by ConvertionValue before stock moves. With Qty 2 and factor 12,
                    ' 24 is added to the receiving warehouse, taken from the sending warehouse's
                    ' quantity and transit, and passed negated as UpdateSNQty's fifth argument.
                    Dim ObjProductSN As List(Of ProductSerialNumberInherit) = (From m In ProductSN
                                                                         Where m.ProductNo = h.ProductNo And m.DetailNo = h.ItemTransferOutDetailNo
                                                                         Select m).ToList
                    For g As Integer = 0 To ObjProductSN.Count - 1
                        Dim sn = ObjProductSN(g)
                        sn.Qty = RoundDecimal(sn.Qty, 4)
                        Dim ObjNewItemTransferInSN As New ItemTransferInSN
                        ObjNewItemTransferInSN.ItemTransferInNo = NewItemTransferIn.ItemTransferInNo
                        ObjNewItemTransferInSN.ItemTransferInDetailNo = h.ItemTransferInDetailNo
                        ObjNewItemTransferInSN.ProductSerialNumberNo = sn.ProductSerialNumberNo
                        ObjNewItemTransferInSN.Qty = sn.Qty
                        Dim qtyIn As Decimal = RoundDecimal(sn.Qty * h.ConvertionValue, 4)
                        AddInsertTransactionObject(ObjNewItemTransferInSN)
                        UpdateProductSNWarehouse(sn.ProductSerialNumberNo, NewItemTransferIn.WarehouseNo, qtyIn)
                        UpdateProductSNWarehouse(sn.ProductSerialNumberNo, ObjItemTransferOut.FromWarehouseNo, -qtyIn, , , -qtyIn)
                        UpdateSNQty(sn.ProductSerialNumberNo, , , , -qtyIn)
                    Next
                End If
                'Update Combination qty
                If Not Combinations Is Nothing Then

                    ' Combinations are matched by this line's detail number. Their quantities are rounded
                    ' but not multiplied by the conversion factor.
                    Dim ObjNewItemTransferInDetailCombination As List(Of ItemTransferInDetailCombination) = (From m In Combinations
                                                                                                             Where m.ItemTransferInDetailNo = h.ItemTransferInDetailNo
                                                                                                             Select m).ToList
                    For j As Integer = 0 To ObjNewItemTransferInDetailCombination.Count - 1
                        Dim DetailCombination = ObjNewItemTransferInDetailCombination(j)
                        DetailCombination.Qty = RoundDecimal(DetailCombination.Qty, 4)
                        DetailCombination.ItemTransferInNo = NewItemTransferIn.ItemTransferInNo
                        AddInsertTransactionObject(DetailCombination)
                        ' As the line's stock: it comes into the receiving warehouse and leaves the sending one and its transit.
                        UpdateCombinationQty(DetailCombination.CombinationNo, h.ProductNo, DetailCombination.Qty, , , , , , , , NewItemTransferIn.WarehouseNo)
                        UpdateCombinationQty(DetailCombination.CombinationNo, h.ProductNo, -DetailCombination.Qty, , , , , -DetailCombination.Qty, , , ObjItemTransferOut.FromWarehouseNo)
                    Next
                End If
                ' TotalQty is the base-unit quantity, rounded to 4 places after multiplying: Qty
                ' 2.5 with factor 12 gives 30. It drives both the stock moves and the QtyReceived
                ' increment on the outgoing line.
                h.Qty = RoundDecimal(h.Qty, 4)
                h.TotalQty = RoundDecimal(h.Qty * h.ConvertionValue, 4)
                ' For BarangDagang, the product's fifth quantity argument drops, the receiving
                ' warehouse gains TotalQty, and the sending warehouse loses it from both quantity
                ' and transit. For ConsignAtCustomer, only the product quantity and the sending
                ' warehouse's transit change; the receiving warehouse is left alone. Other product
                ' types move no product or warehouse stock but still raise QtyReceived.
                If prd.ProductTypeNo = EnumProductType.BarangDagang Then
                    UpdateProductQty(h.ProductNo, , , , -h.TotalQty)
                    UpdateWarehouseItem(h.ProductNo, NewItemTransferIn.WarehouseNo, h.TotalQty)
                    'Keluar dari transit
                    UpdateWarehouseItem(h.ProductNo, ObjItemTransferOut.FromWarehouseNo, -h.TotalQty, , , -h.TotalQty)
                ElseIf prd.ProductTypeNo = EnumProductType.ConsignAtCustomer Then
                    UpdateProductQty(h.ProductNo, , , , -h.TotalQty)
                    UpdateWarehouseItem(h.ProductNo, ObjItemTransferOut.FromWarehouseNo, , , , -h.TotalQty)
                End If
                'increment
                AddIncrementUpdate(DbTable.ItemTransferOutDetail, DbColumns.QtyReceived, DbColumns.ItemTransferOutDetailNo, h.ItemTransferOutDetailNo, h.TotalQty)
                ' The line is inserted only after its UnitName, ConvertionValue, Qty and TotalQty
                ' were settled above, so the stored row matches the stock moved for it.
                AddInsertTransactionObject(h)
            Next
            ' The header row is queued after every line, serial and combination of this transfer.
            AddInsertTransactionObject(NewItemTransferIn)
            ' The over-receipt check re-reads each touched outgoing line after all increments were
            ' issued. If its rounded QtyReceived exceeds its TotalQty, the whole save is rolled
            ' back and False returned. For example, TotalQty 10 with 6 received earlier and 5 now
            ' gives 11 and fails.
            For j As Integer = 0 To ListItemTransferOutDetailNoA.Count - 1
                Dim ItemTransferOutDetailNo As String = ListItemTransferOutDetailNoA(j)
                Dim TotalQty As Decimal = 0
                Dim TransferOutDetail As ItemTransferOutDetail = SelectObject(Of ItemTransferOutDetail)(DbColumns.ItemTransferOutDetailNo, ListItemTransferOutDetailNoA(j))
                TransferOutDetail.QtyReceived = RoundDecimal(TransferOutDetail.QtyReceived, 4)
                TransferOutDetail.TotalQty = RoundDecimal(TransferOutDetail.TotalQty, 4)
                If TransferOutDetail.QtyReceived > TransferOutDetail.TotalQty Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorTypes.Validation, NewItemTransferIn.ItemTransferInID & " tidak bisa disimpan karena qty yang diterima melebihi total qty", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            Next
            ' Outgoing transfer status is recomputed only after the check passes, once per
            ' distinct transfer number.
            For j As Integer = 0 To ListItemTransferOutNo.Count - 1
                UpdateItemTransferOutStatus(ListItemTransferOutNo.Item(j))
            Next
            Commit()
            Return True
        Catch ex As Exception
            ' Any exception undoes every change queued so far and reports through OnErrorOccured
            ' rather than rethrowing.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorTypes.SaveItemTransferIn, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' With IsCommit True, the user must pass CheckDeleteAuthorization for BarangMasuk before
    ''' anything runs, and the method then logs and commits itself. With IsCommit False, it neither
    ''' checks, logs nor commits, so the open transaction is left to the caller. It returns True on
    ''' success and the default False after a caught exception.
    ''' </summary>
    Public Function DeleteItemTransferIn(ByVal EditedItemTransferIn As ItemTransferIn, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim ObjUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.BarangMasuk, ObjUser) Then Return False
        End If
        Try
            BeginTransaction(Me._TransactionIsoLevel)
            ' The old XML snapshot is taken before any change, so both the log and the caller
            ' (through ByRef OldObject) get the record as it was.
            OldObject = GetOldObjectXML(EditedItemTransferIn.ItemTransferInNo, EnumSource.ItemTransferIn)
            ' The reversal must come before the deletes, because TakeBackItemTransferIn reads the
            ' detail, combination and serial rows that the next lines remove.
            TakeBackItemTransferIn(EditedItemTransferIn)
            ' Child rows are removed by transfer number, and the header is removed after them.
            AddDeleteQuery(DbTable.ItemTransferInSN, DbColumns.ItemTransferInNo, EditedItemTransferIn.ItemTransferInNo)
            AddDeleteQuery(DbTable.ItemTransferInDetailCombination, DbColumns.ItemTransferInNo, EditedItemTransferIn.ItemTransferInNo)
            AddDeleteQuery(DbTable.ItemTransferInDetail, DbColumns.ItemTransferInNo, EditedItemTransferIn.ItemTransferInNo)
            AddDeleteTransactionObject(EditedItemTransferIn)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedItemTransferIn.ItemTransferInNo, EditedItemTransferIn.ItemTransferInID, EnumSource.ItemTransferIn, "Barang Masuk", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorTypes.DeleteItemTransferIn, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Takes a transfer-in back with every sign flipped, before its rows are deleted: the stock moves
    ''' back into transit, the outgoing lines lose the QtyReceived it gave them and their transfers'
    ''' status is worked out again. Used by DeleteItemTransferIn, and for each transfer of the list
    ''' delete DeleteItemTransferInWithSP.
    ''' </summary>
    Private Sub TakeBackItemTransferIn(ByVal EditedItemTransferIn As ItemTransferIn)
        Dim ListItemTransferOutNo As New List(Of String)
        ' Rows are read through filter strings whose single quotes are doubled, so a transfer
        ' number containing a quote still matches.
        Dim ObjItemTransferInDetail As List(Of ItemTransferInDetail) = SelectTable(Of ItemTransferInDetail)(DbColumns.ItemTransferInNo & "='" & Replace(EditedItemTransferIn.ItemTransferInNo, "'", "''") & "'")
        Dim ObjItemTransferInDetailCombination As List(Of ItemTransferInDetailCombination) = SelectTable(Of ItemTransferInDetailCombination)(DbColumns.ItemTransferInNo & "='" & Replace(EditedItemTransferIn.ItemTransferInNo, "'", "''") & "'")
        For i As Integer = 0 To ObjItemTransferInDetail.Count - 1
            Dim h As ItemTransferInDetail = ObjItemTransferInDetail(i)
            Dim prd = SelectObject(Of Product)(DbColumns.ProductNo, h.ProductNo)
            Dim ObjItemTransferOut = SelectObject(Of ItemTransferOut)(DbColumns.ItemTransferOutNo, h.ItemTransferOutNo)
            h.Qty = RoundDecimal(h.Qty, 4)
            h.TotalQty = RoundDecimal(h.Qty * h.ConvertionValue, 4)
            ' Unlike the save, this list is not made distinct, so a transfer with several lines
            ' has its status recomputed once per line.
            ListItemTransferOutNo.Add(h.ItemTransferOutNo)
            If prd.ProductTypeNo = EnumProductType.BarangDagang Then
                UpdateProductQty(h.ProductNo, , , , h.TotalQty)
                UpdateWarehouseItem(h.ProductNo, EditedItemTransferIn.WarehouseNo, -h.TotalQty)
                'Keluar dari transit
                UpdateWarehouseItem(h.ProductNo, ObjItemTransferOut.FromWarehouseNo, h.TotalQty, , , h.TotalQty)
            ElseIf prd.ProductTypeNo = EnumProductType.ConsignAtCustomer Then
                UpdateProductQty(h.ProductNo, , , , h.TotalQty)
                UpdateWarehouseItem(h.ProductNo, ObjItemTransferOut.FromWarehouseNo, , , , h.TotalQty)
            End If
            'increment
            AddIncrementUpdate(DbTable.ItemTransferOutDetail, DbColumns.QtyReceived, DbColumns.ItemTransferOutDetailNo, h.ItemTransferOutDetailNo, -h.TotalQty)
            'Update SN Qty
            If prd.ProductControlTypeNo = EnumProductControlType.SNAndQty Or prd.ProductControlTypeNo = EnumProductControlType.SNOnly Then
                Dim ObjProductSN As List(Of ItemTransferInSN) = SelectTable(Of ItemTransferInSN)(DbColumns.ItemTransferInDetailNo & "='" & Replace(h.ItemTransferInDetailNo, "'", "''") & "'")
                For j As Integer = 0 To ObjProductSN.Count - 1
                    Dim sn As ItemTransferInSN = ObjProductSN(j)
                    Dim sT As Decimal
                    sn.Qty = RoundDecimal(sn.Qty, 4)
                    ' This mirrors the save: with Qty 2 and factor 12, 24 leaves the receiving
                    ' warehouse and returns to the sending warehouse's quantity and transit, and
                    ' UpdateSNQty gets +24.
                    sT = sn.Qty * h.ConvertionValue
                    sT = RoundDecimal(sT, 4)
                    UpdateProductSNWarehouse(sn.ProductSerialNumberNo, EditedItemTransferIn.WarehouseNo, -sT)
                    UpdateProductSNWarehouse(sn.ProductSerialNumberNo, ObjItemTransferOut.FromWarehouseNo, sT, , , sT)
                    UpdateSNQty(sn.ProductSerialNumberNo, , , , sT)
                Next
            End If
            'Update Combination qty
            If Not ObjItemTransferInDetailCombination Is Nothing Then
                Dim ObjItemTransferInDetailCombToUpdate As List(Of ItemTransferInDetailCombination) = (From m In ObjItemTransferInDetailCombination
                                                                                                       Where m.ItemTransferInDetailNo = h.ItemTransferInDetailNo
                                                                                                       Select m).ToList
                For j As Integer = 0 To ObjItemTransferInDetailCombToUpdate.Count - 1
                    Dim DetailCombination = ObjItemTransferInDetailCombToUpdate(j)
                    ' Combinations are matched here by incoming detail number and go back as the save moved them,
                    ' as the serials above do: out of the receiving warehouse, into the sending one and its transit.
                    UpdateCombinationQty(DetailCombination.CombinationNo, h.ProductNo, -DetailCombination.Qty, , , , , , , , EditedItemTransferIn.WarehouseNo)
                    UpdateCombinationQty(DetailCombination.CombinationNo, h.ProductNo, DetailCombination.Qty, , , , , DetailCombination.Qty, , , ObjItemTransferOut.FromWarehouseNo)
                Next
            End If
        Next
        ' Status is recomputed only after every line's stock and QtyReceived have been reversed.
        For j As Integer = 0 To ListItemTransferOutNo.Count - 1
            UpdateItemTransferOutStatus(ListItemTransferOutNo.Item(j))
        Next
    End Sub

#End Region

End Class
End Namespace
