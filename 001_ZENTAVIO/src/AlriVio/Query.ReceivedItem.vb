' Saves and deletes goods receipts: a ReceivedItem header with its detail lines, serial-number
' rows and combination rows, keeping purchase-order, sales-order, stock and serial quantities in
' step. SaveRI normalises each detail (rounding, numbering, unit conversion) and applies its total
' quantity to the linked purchase order detail and to stock. It registers serial and combination
' rows before the detail itself, and the header last. DeleteRI reads the stored rows back and
' makes the same calls with negated quantities, so each adjustment from SaveRI is reversed by the
' same formula. Both work through the class's transaction helpers, and any exception rolls back
' and raises an ErrorInfo instead of rethrowing.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Linq
Imports System.Transactions
Imports IxroRel
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Member"

#Region "Database Table Name"

#End Region
#End Region

#Region "Function"
    ''' <summary>
    ''' Returns True after Commit. On any exception it rolls back, raises error 53 and falls out of
    ''' the function, so VB returns the default False. The detail objects passed in are changed in
    ''' place (rounded quantities, detail numbers, unit and conversion values, invoiced and returned
    ''' totals), so the caller sees the normalised values afterwards.
    ''' </summary>
    Public Function SaveRI(NewRI As ReceivedItem, RIDetails As List(Of ReceivedItemDetail), RISN As List(Of ProductSerialNumberInherit), Combinations As List(Of ReceivedItemDetailCombination), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            ' Only the IsCommit path opens a transaction here and logs an insert. Otherwise the
            ' call is logged as an update. Commit at the end runs in both cases.
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewRI.ReceiptNo, NewRI.ReceiptID, Query.EnumSource.RI, "Penerimaan Barang", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewRI.ReceiptNo, NewRI.ReceiptID, Query.EnumSource.RI, "Penerimaan Barang", , OldObject)
            End If
            ' The next serial number is fetched once, with its prefix stripped and the rest parsed
            ' as an integer. New serials in this call are numbered locally from it, e.g. prefix
            ' plus "00000042" gives 42, then 43 for the next new serial.
            Dim SNStartNo As Integer = CInt(GenerateNo(DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, PrimaryColumns.StrProductSerialNo, 10).Replace(PrimaryColumns.StrProductSerialNo, ""))
            ' Shared by every detail in the loop. The serial block below resets it to 1, so the
            ' duplicate scan, not the counter, is what keeps detail numbers unique.
            Dim counter As Integer = 1
            Dim posList As New List(Of String)
            Dim poRemoveList As New List(Of String)
            For i As Integer = 0 To RIDetails.Count - 1
                Dim RID As ReceivedItemDetail = RIDetails(i)
                RID.Price = RoundDecimal(RID.Price, 4)
                RID.Qty = RoundDecimal(RID.Qty, 4)
                If RID.ReceiptDetailNo Is Nothing OrElse RID.ReceiptDetailNo = "" Then
                    'Tambah Detail No pada detail
                    While True
                        Dim ReceiptDetailNo As String = NewRI.ReceiptNo & "-" & counter.ToString
                        ' The scan covers all details in the list, including numbers assigned
                        ' earlier in this same call.
                        Dim DetailWithSameNo = From a As ReceivedItemDetail In RIDetails Where a.ReceiptDetailNo = ReceiptDetailNo Select a
                        If DetailWithSameNo.Count > 0 Then
                            counter += 1
                            Continue While
                        Else
                            RID.ReceiptDetailNo = ReceiptDetailNo
                            counter += 1
                        End If
                        Exit While
                    End While
                End If
                'Hitung Ulang TotalQty, QtyInvoice, QtyReturn
                Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, RID.ProductNo, "")
                Dim ProductUnits As List(Of ProductUnit) = SelectProductUnitByProductNo(RID.ProductNo, "")
                ' A blank unit or the product's base unit (case-insensitive) means a conversion
                ' value of 1.
                If RID.UnitName.Trim = "" Then
                    RID.UnitName = Product.Unit
                    RID.ConvertionValue = 1
                ElseIf RID.UnitName.ToUpper = Product.Unit.ToUpper Then
                    RID.ConvertionValue = 1
                Else
                    ' Otherwise the first product unit whose name matches, ignoring case, supplies
                    ' the conversion. An unknown unit falls back to the base unit with conversion
                    ' 1.
                    Dim ConvertionValue = From PU As ProductUnit In ProductUnits Where UCase(PU.UnitName) = UCase(RID.UnitName) Select PU
                    If ConvertionValue.Count > 0 Then
                        RID.ConvertionValue = ConvertionValue.ToList()(0).ConvertionValue
                    Else
                        ' -- Overwrite satuan barang kalau tidak ditemukan
                        RID.UnitName = Product.Unit
                        RID.ConvertionValue = 1
                    End If
                End If
                ' TotalQty is in base units, e.g. Qty 2 of a unit with conversion 12 gives 24.
                RID.TotalQty = RoundDecimal(RID.ConvertionValue * RID.Qty, 4)
                ' Invoiced and returned quantities are recomputed from the purchase and
                ' purchase-return detail rows that reference this detail number, rather than
                ' trusted from the caller.
                RID.QtyInvoice = RoundDecimal(CDec(SelectRecord("Sum", DbTable.PurchaseDetail, DbColumns.TotalQty, DbColumns.ReceiptDetailNo, RID.ReceiptDetailNo)), 4)
                RID.QtyReturn = RoundDecimal(CDec(SelectRecord("Sum", DbTable.PurchaseReturnDetail, DbColumns.TotalQty, DbColumns.ReceiptDetailNo, RID.ReceiptDetailNo)), 4)

                Dim PODetail As PurchaseOrderDetail = Nothing
                If RID.PurchaseOrderDetailNo IsNot Nothing AndAlso RID.PurchaseOrderDetailNo <> "" Then
                    PODetail = SelectObject(Of PurchaseOrderDetail)(DbColumns.PurchaseOrderDetailNo, RID.PurchaseOrderDetailNo, "")
                    ' posList and poRemoveList are handed to UpdatePODetail for each linked
                    ' detail. Whatever posList holds after the loop gets its status recalculated
                    ' below.
                    UpdatePODetail(PODetail, RID.PurchaseOrderNo, RID.TotalQty, posList, poRemoveList)
                    If PODetail IsNot Nothing AndAlso PODetail.SalesOrderNo IsNot Nothing AndAlso PODetail.SalesOrderNo <> "" Then
                        ' A purchase order line raised for a sales order marks that sales order as
                        ' indent-received. DeleteRI sets it back to Indent.
                        AddUpdateQuery(DbTable.SalesOrder, DbColumns.IndentStatusNo, DbColumns.SalesOrderNo, PODetail.SalesOrderNo, EnumIndentStatus.IndentReceived)
                    End If
                End If

                'Update Master Qty
                If PODetail Is Nothing Then
                    ' When the detail is linked to a purchase order line, that line's warehouse is
                    ' passed as the first argument. Otherwise the first argument is Nothing.
                    UpdateMasterQty(Nothing, RID.WarehouseNo, RID.ProductNo, RID.TotalQty, EnumSource.RI, False, Nothing, Nothing)
                Else
                    UpdateMasterQty(PODetail.WarehouseNo, RID.WarehouseNo, RID.ProductNo, RID.TotalQty, EnumSource.RI, False, Nothing, Nothing)
                End If

                'Serial Number
                If RISN IsNot Nothing Then
                    counter = 1
                    ' Serials are matched on DetailNo equal to this detail's ReceiptDetailNo,
                    ' which for a newly numbered detail is the value assigned above.
                    Dim RISNs As List(Of ProductSerialNumberInherit) = (From a As ProductSerialNumberInherit In RISN Where a.DetailNo = RID.ReceiptDetailNo Select a).ToList
                    For j As Integer = 0 To RISNs.Count - 1
                        Dim RSN As ProductSerialNumberInherit = RISNs(j)
                        Dim ReceivedItemSN As New ReceivedItemSN
                        Dim SNConvertion As Decimal
                        RSN.Qty = RoundDecimal(RSN.Qty, 4)
                        ReceivedItemSN.ReceiptDetailNo = RID.ReceiptDetailNo
                        ReceivedItemSN.ReceiptNo = NewRI.ReceiptNo
                        ReceivedItemSN.Qty = RSN.Qty
                        ReceivedItemSN.QtyInvoice = RSN.QtyInvoice
                        ReceivedItemSN.QtyReturn = RSN.QtyReturn
                        ' The serial quantity is converted to base units with the detail's
                        ' conversion value, the same formula DeleteRI uses to reverse it.
                        SNConvertion = RoundDecimal(RSN.Qty * RID.ConvertionValue, 4)

                        ' An existing serial is looked up by its ID. When found, its number is
                        ' reused and it is reassigned to this detail's product if it points
                        ' elsewhere.
                        Dim PSN As ProductSerialNumber = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, RSN.ProductSerialNumberID, "")
                        If PSN IsNot Nothing Then
                            ReceivedItemSN.ProductSerialNumberNo = PSN.ProductSerialNumberNo
                            If PSN.ProductNo <> Product.ProductNo Then
                                PSN.ProductNo = Product.ProductNo
                                AddUpdateTransactionObject(PSN)
                            End If
                        Else
                            ' An unknown serial ID creates a new serial record with Qty 0 and the
                            ' next local number, tied to this receipt as RefNo.
                            Dim NewPSN As New ProductSerialNumber
                            NewPSN.ProductSerialNumberNo = PrimaryColumns.StrProductSerialNo & SNStartNo.ToString("00000000")
                            NewPSN.Qty = 0
                            NewPSN.ExpiredDate = RSN.ExpiredDate
                            NewPSN.ProductNo = RSN.ProductNo
                            NewPSN.ProductSerialNumberID = RSN.ProductSerialNumberID
                            NewPSN.RefNo = NewRI.ReceiptNo
                            ' RSN receives the new number so the UpdateChildQty call below targets
                            ' the serial just created.
                            RSN.ProductSerialNumberNo = NewPSN.ProductSerialNumberNo
                            RSN.RefNo = NewRI.ReceiptNo
                            ReceivedItemSN.ProductSerialNumberNo = NewPSN.ProductSerialNumberNo
                            AddInsertTransactionObject(NewPSN)
                            ' Advanced only when a serial is created, so reused serials consume no
                            ' number.
                            SNStartNo += 1
                        End If
                        AddInsertTransactionObject(ReceivedItemSN)

                        'Update Child SN Qty
                        If PODetail Is Nothing Then
                            UpdateChildQty(Nothing, RID.WarehouseNo, RSN.ProductSerialNumberNo, SNConvertion, EnumSource.RI, False, Nothing, Nothing)
                        Else
                            UpdateChildQty(PODetail.WarehouseNo, RID.WarehouseNo, RSN.ProductSerialNumberNo, SNConvertion, EnumSource.RI, False, Nothing, Nothing)
                            ' For purchase-order-linked lines, the serial's received quantity on
                            ' that purchase order line is increased by the converted amount.
                            AddIncrementUpdate(DbTable.PurchaseOrderSN, DbColumns.QtyReceived, DbColumns.PurchaseOrderDetailNo, DbColumns.ProductSerialNumberNo, PODetail.PurchaseOrderDetailNo, ReceivedItemSN.ProductSerialNumberNo, SNConvertion)
                        End If
                    Next
                End If

                'Combination
                If Combinations IsNot Nothing Then
                    ' Combination rows are tied to the detail by ReceiptDetailNo and stamped with
                    ' the header's ReceiptNo before insertion.
                    Dim RIDCs As List(Of ReceivedItemDetailCombination) = (From a As ReceivedItemDetailCombination In Combinations Where a.ReceiptDetailNo = RID.ReceiptDetailNo Select a).ToList
                    For j As Integer = 0 To RIDCs.Count - 1
                        Dim RIDC As ReceivedItemDetailCombination = RIDCs(j)
                        RIDC.Qty = RoundDecimal(RIDC.Qty, 4)
                        RIDC.ReceiptNo = NewRI.ReceiptNo
                        AddInsertTransactionObject(RIDC)

                        If RID.PurchaseOrderDetailNo IsNot Nothing AndAlso RID.PurchaseOrderDetailNo <> "" Then
                            ' The combination's received quantity on the purchase order line is
                            ' increased only when the detail names a purchase order line.
                            AddIncrementUpdate(DbTable.PurchaseOrderDetailCombination, DbColumns.QtyReceived, DbColumns.PurchaseOrderDetailNo, DbColumns.CombinationNo, RID.PurchaseOrderDetailNo, RIDC.CombinationNo, RIDC.Qty)
                            If PODetail Is Nothing Then
                                UpdateCombinationQty(RIDC.CombinationNo, RID.ProductNo, RIDC.Qty, 0, 0, RIDC.Qty, 0, 0, 0, 0, RID.WarehouseNo, Nothing, Nothing)
                            ElseIf RID.WarehouseNo <> PODetail.WarehouseNo Then
                                ' With different warehouses, the receiving warehouse gets +Qty in
                                ' the first and fourth quantity slots, while the purchase order's
                                ' warehouse gets -Qty in the second slot. With the same warehouse,
                                ' both changes go in one call. A purchase order line number that
                                ' finds no row is treated like an unlinked detail.
                                UpdateCombinationQty(RIDC.CombinationNo, RID.ProductNo, RIDC.Qty, 0, 0, RIDC.Qty, 0, 0, 0, 0, RID.WarehouseNo, Nothing, Nothing)
                                UpdateCombinationQty(RIDC.CombinationNo, RID.ProductNo, 0, -RIDC.Qty, 0, 0, 0, 0, 0, 0, PODetail.WarehouseNo, Nothing, Nothing)
                            Else
                                UpdateCombinationQty(RIDC.CombinationNo, RID.ProductNo, RIDC.Qty, -RIDC.Qty, 0, RIDC.Qty, 0, 0, 0, 0, RID.WarehouseNo, Nothing, Nothing)
                            End If
                        Else
                            UpdateCombinationQty(RIDC.CombinationNo, RID.ProductNo, RIDC.Qty, 0, 0, RIDC.Qty, 0, 0, 0, 0, RID.WarehouseNo, Nothing, Nothing)
                        End If
                    Next
                End If
                ' The detail is registered after its serial and combination rows.
                AddInsertTransactionObject(RID)
            Next
            ' Each purchase order collected in posList is reloaded and its status updated once,
            ' after all details have changed its lines.
            For i As Integer = 0 To posList.Count - 1
                UpdatePOStatus(SelectObject(Of PurchaseOrder)(DbColumns.PurchaseOrderNo, posList(i), ""), True)
            Next
            ' The header is registered last, after all detail work has succeeded.
            AddInsertTransactionObject(NewRI)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(53, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' With IsCommit, deletion is refused if any purchase or purchase-return detail references the
    ''' receipt, or if authorization fails. A receipt validated by someone other than the logged-in
    ''' user is refused in all cases. It returns False on refusal, or on an exception after rollback
    ''' and error 54.
    ''' </summary>
    Public Function DeleteRI(EditedRI As ReceivedItem, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        'Check Authorization
        Dim LoginUser As User = Nothing
        If IsCommit Then
            'Check Data is exists on Detail
            Dim ReceivedCount As Double = 0
            ' Both checks count rows by ReceiptNo. Any count above zero blocks the delete with a
            ' message naming the menu that holds the reference.
            ReceivedCount = SelectRecord("Count", DbTable.PurchaseDetail & _NOLOCK, DbColumns.ReceiptNo, DbColumns.ReceiptNo, EditedRI.ReceiptNo)
            If ReceivedCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Penerimaan Barang " & EditedRI.ReceiptID & " tidak bisa dihapus karena terdapat di menu Pembelian", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ReceivedCount = SelectRecord("Count", DbTable.PurchaseReturnDetail & _NOLOCK, DbColumns.ReceiptNo, DbColumns.ReceiptNo, EditedRI.ReceiptNo)
            If ReceivedCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Penerimaan Barang " & EditedRI.ReceiptID & " tidak bisa dihapus karena terdapat di menu Retur Pembelian", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' LoginUser is a local Nothing passed ByRef to the authorization check.
            If CheckDeleteAuthorization(ModuleItemTypes.PenerimaanBarang, LoginUser) = False Then Return False
        End If
        ' This check runs even when IsCommit is False, unlike the reference and authorization
        ' checks above.
        If EditedRI.HasValidate AndAlso EditedRI.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If
        Try
            ' Unlike SaveRI, the transaction is opened here regardless of IsCommit.
            BeginTransaction(_TransactionIsoLevel)
            ' The stored state is captured into OldObject before any change, so the delete log can
            ' record what was removed.
            OldObject = GetOldObjectXML(EditedRI.ReceiptNo, EnumSource.RI)
            Dim posList As New List(Of String)
            Dim poRemoveList As New List(Of String)

            ' Details and combinations are read from the database, not from the EditedRI object,
            ' so the reversal matches what was saved.
            Dim RIDs As List(Of ReceivedItemDetail) = SelectReceivedItemDetailsByReceivedNo(EditedRI.ReceiptNo, Nothing)
            ' Single quotes in the receipt number are doubled before being embedded in the filter
            ' string.
            Dim RIDCs As List(Of ReceivedItemDetailCombination) = SelectTable(Of ReceivedItemDetailCombination)(DbColumns.ReceiptNo & "='" & Replace(EditedRI.ReceiptNo, "'", "''") & "'", -1, "")
            For i As Integer = 0 To RIDs.Count - 1
                Dim RID As ReceivedItemDetail = RIDs(i)
                RID.TotalQty = RoundDecimal(RID.TotalQty, 4)
                Dim PODetail As PurchaseOrderDetail = Nothing
                If RID.PurchaseOrderDetailNo IsNot Nothing AndAlso RID.PurchaseOrderDetailNo <> "" Then
                    PODetail = SelectObject(Of PurchaseOrderDetail)(DbColumns.PurchaseOrderDetailNo, RID.PurchaseOrderDetailNo, "")
                    ' The same purchase order update as in SaveRI, with a negated total quantity.
                    UpdatePODetail(PODetail, RID.PurchaseOrderNo, -RID.TotalQty, posList, poRemoveList)
                    If PODetail IsNot Nothing AndAlso PODetail.SalesOrderNo IsNot Nothing AndAlso PODetail.SalesOrderNo <> "" Then
                        AddUpdateQuery(DbTable.SalesOrder, DbColumns.IndentStatusNo, DbColumns.SalesOrderNo, PODetail.SalesOrderNo, EnumIndentStatus.Indent)
                    End If
                End If

                'Update Master Qty
                If PODetail Is Nothing Then
                    ' Same argument pattern as in SaveRI, with the quantity negated.
                    UpdateMasterQty(Nothing, RID.WarehouseNo, RID.ProductNo, -RID.TotalQty, EnumSource.RI, False, Nothing, Nothing)
                Else
                    UpdateMasterQty(PODetail.WarehouseNo, RID.WarehouseNo, RID.ProductNo, -RID.TotalQty, EnumSource.RI, False, Nothing, Nothing)
                End If

                ' Serial rows are loaded per detail number, and each reversal recomputes the
                ' converted quantity from the stored Qty and ConvertionValue.
                Dim ReceiveSN As List(Of ReceivedItemSN) = SelectTable(Of ReceivedItemSN)(DbColumns.ReceiptDetailNo & "='" & Replace(RID.ReceiptDetailNo, "'", "''") & "'", -1, "")
                For j As Integer = 0 To ReceiveSN.Count - 1
                    Dim ReceivedSN As ReceivedItemSN = ReceiveSN(j)
                    ReceivedSN.Qty = RoundDecimal(ReceivedSN.Qty, 4)
                    Dim SNConvertion As Decimal = RoundDecimal(ReceivedSN.Qty * RID.ConvertionValue, 4)
                    'Update Child SN Qty
                    If PODetail Is Nothing Then
                        UpdateChildQty(Nothing, RID.WarehouseNo, ReceivedSN.ProductSerialNumberNo, -SNConvertion, EnumSource.RI, False, Nothing, Nothing)
                    Else
                        UpdateChildQty(PODetail.WarehouseNo, RID.WarehouseNo, ReceivedSN.ProductSerialNumberNo, -SNConvertion, EnumSource.RI, False, Nothing, Nothing)
                        AddIncrementUpdate(DbTable.PurchaseOrderSN, DbColumns.QtyReceived, DbColumns.PurchaseOrderDetailNo, DbColumns.ProductSerialNumberNo, PODetail.PurchaseOrderDetailNo, ReceivedSN.ProductSerialNumberNo, -SNConvertion)
                    End If
                Next
                ' Combination reversals mirror SaveRI's sign pattern exactly: every quantity slot
                ' has its sign flipped, including the +Qty returned to the purchase order
                ' warehouse.
                If RIDCs IsNot Nothing Then
                    ' Comb QtyReceive di PODtl
                    Dim RIDCList = (From a In RIDCs Where a.ReceiptDetailNo = RID.ReceiptDetailNo Select a).ToList()
                    For j As Integer = 0 To RIDCList.Count - 1
                        Dim RIDC As ReceivedItemDetailCombination = RIDCList(j)
                        If RID.PurchaseOrderDetailNo IsNot Nothing AndAlso RID.PurchaseOrderDetailNo <> "" Then
                            AddIncrementUpdate(DbTable.PurchaseOrderDetailCombination, DbColumns.QtyReceived, DbColumns.PurchaseOrderDetailNo, DbColumns.CombinationNo, RID.PurchaseOrderDetailNo, RIDC.CombinationNo, -RIDC.Qty)
                            If PODetail Is Nothing Then
                                UpdateCombinationQty(RIDC.CombinationNo, RID.ProductNo, -RIDC.Qty, 0, 0, -RIDC.Qty, 0, 0, 0, 0, RID.WarehouseNo, Nothing, Nothing)
                            ElseIf PODetail.WarehouseNo <> RID.WarehouseNo Then
                                UpdateCombinationQty(RIDC.CombinationNo, RID.ProductNo, -RIDC.Qty, 0, 0, -RIDC.Qty, 0, 0, 0, 0, RID.WarehouseNo, Nothing, Nothing)
                                UpdateCombinationQty(RIDC.CombinationNo, RID.ProductNo, 0, RIDC.Qty, 0, 0, 0, 0, 0, 0, PODetail.WarehouseNo, Nothing, Nothing)
                            Else
                                UpdateCombinationQty(RIDC.CombinationNo, RID.ProductNo, -RIDC.Qty, RIDC.Qty, 0, -RIDC.Qty, 0, 0, 0, 0, RID.WarehouseNo, Nothing, Nothing)
                            End If
                        Else
                            UpdateCombinationQty(RIDC.CombinationNo, RID.ProductNo, -RIDC.Qty, 0, 0, -RIDC.Qty, 0, 0, 0, 0, RID.WarehouseNo, Nothing, Nothing)
                        End If
                    Next
                End If
            Next
            ' Purchase order statuses are recalculated after all lines have been reduced.
            For i As Integer = 0 To posList.Count - 1
                UpdatePOStatus(SelectObject(Of PurchaseOrder)(DbColumns.PurchaseOrderNo, posList(i), ""), True)
            Next
            ' Child rows are deleted by ReceiptNo before the header object.
            AddDeleteQuery(DbTable.ReceivedItemDetail, DbColumns.ReceiptNo, EditedRI.ReceiptNo)
            AddDeleteQuery(DbTable.ReceivedItemSN, DbColumns.ReceiptNo, EditedRI.ReceiptNo)
            AddDeleteQuery(DbTable.ReceivedItemDetailCombination, DbColumns.ReceiptNo, EditedRI.ReceiptNo)
            AddDeleteTransactionObject(EditedRI)
            ' With IsCommit False, neither the log nor Commit runs here, so finishing the
            ' transaction falls to the caller.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedRI.ReceiptNo, EditedRI.ReceiptID, Query.EnumSource.RI, "Penerimaan Barang", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            ' The rollback covers every change made after BeginTransaction. Because the function
            ' then ends without a Return, VB returns the default False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(54, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
End Class
End Namespace
