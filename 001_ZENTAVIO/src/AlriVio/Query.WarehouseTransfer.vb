' Handles the stock side of outgoing item transfers and of transfers between warehouses: saving,
' deleting and reversing them. Each public method opens a transaction, adjusts stock totals
' through shared helpers, then writes or removes the header, detail, serial-number and combination
' rows. A failure rolls back, raises OnErrorOccured with a numbered Critical error and returns
' False. IsCommit decides whether the method checks delete rights, logs and commits, or leaves
' those steps out. Quantities go through RoundDecimal with 4 places before they are used, and are
' scaled by a detail's ConvertionValue into the product's base unit.
Imports Newtonsoft.Json
Imports System.Web.HttpUtility
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.Windows
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Dmf
Imports Microsoft.SqlServer.Management.Sdk.Sfc
Imports Microsoft.SqlServer.Management.Common
Imports System.Xml.Serialization
Imports System.Math

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Private Member"

#Region "ZENTAVIO Member"
#End Region

#End Region

#Region "Item Transfer Out"

    ''' <summary>
    ''' Deletes an outgoing transfer after reversing its stock effect. It returns True on success
    ''' and False on refusal or error; a caught exception falls through to the Boolean default,
    ''' False.
    ''' </summary>
    Public Function DeleteItemTransferOut(ByVal EditedItemTransferOut As ItemTransferOut, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
            Dim count As Double = 0
            ' Counts ItemTransferInDetail rows that carry this transfer's number, read with the
            ' _NOLOCK hint. Any match means goods from this transfer were already received, so the
            ' delete is refused before a transaction is opened.
            count = Me.SelectRecord("Count", DbTable.ItemTransferInDetail & Me._NOLOCK, DbColumns.ItemTransferOutNo, DbColumns.ItemTransferOutNo, EditedItemTransferOut.ItemTransferOutNo)
            If count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, EditedItemTransferOut.ItemTransferOutID & " tidak bisa dihapus karena sudah terdapat di menu barang masuk", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            Dim User As User = Nothing
            ' The authorization check and the count above run only when IsCommit is True.
            If Not Me.CheckDeleteAuthorization(ModuleItemTypes.BarangKeluar, User) Then
                Return False
            End If
        End If

        Try
            Me.BeginTransaction(_TransactionIsoLevel)

            ' Takes the snapshot before any change, so OldObject and the delete log hold the
            ' stored state.
            OldObject = Me.GetOldObjectXML(EditedItemTransferOut.ItemTransferOutNo, EnumSource.ItemTransferOut)
            ' Must run before the delete queries below, because it reads the detail, serial and
            ' combination rows that those queries remove.
            TakeBackItemTransferOut(EditedItemTransferOut)

            ' Child tables come before the header object: serial rows, then combinations, then
            ' details.
            AddDeleteQuery(DbTable.ItemTransferOutSN, DbColumns.ItemTransferOutNo, EditedItemTransferOut.ItemTransferOutNo)
            AddDeleteQuery(DbTable.ItemTransferOutDetailCombination, DbColumns.ItemTransferOutNo, EditedItemTransferOut.ItemTransferOutNo)
            AddDeleteQuery(DbTable.ItemTransferOutDetail, DbColumns.ItemTransferOutNo, EditedItemTransferOut.ItemTransferOutNo)

            AddDeleteTransactionObject(EditedItemTransferOut)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedItemTransferOut.ItemTransferOutNo, EditedItemTransferOut.ItemTransferOutID, EnumSource.ItemTransferOut, "Barang Keluar", , OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            ' Undoes everything done since BeginTransaction, including the stock reversals from
            ' TakeBackItemTransferOut.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(46, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Takes an outgoing transfer's quantities back out of product, warehouse, serial and combination
    ''' totals before its rows are deleted: by DeleteItemTransferOut, and for each transfer of the list
    ''' delete DeleteItemTransferOutWithSP.
    ''' </summary>
    Private Sub TakeBackItemTransferOut(ByVal EditedItemTransferOut As ItemTransferOut)
        Dim ItemTransferOutDetails As List(Of ItemTransferOutDetail) = SelectItemTransferOutDetailByItemTransferOutNo(EditedItemTransferOut.ItemTransferOutNo, True)
        ' Loads the combinations once for the whole transfer; each detail later filters them by
        ' its own detail number.
        Dim Combinations As List(Of ItemTransferOutDetailCombination) = SelectTable(Of ItemTransferOutDetailCombination)(DbColumns.ItemTransferOutNo & "='" & If(EditedItemTransferOut.ItemTransferOutNo, "").Replace("'", "''") & "'", -1, "")
        For Each edi As ItemTransferOutDetail In ItemTransferOutDetails
            edi.Qty = RoundDecimal(edi.Qty, 4)
            ' TotalQty is rebuilt from the rounded Qty and the conversion factor, not read as
            ' stored. Qty 3 in a unit with ConvertionValue 12 gives 36 base units.
            edi.TotalQty = RoundDecimal(edi.Qty * edi.ConvertionValue, 4)

            ' Read without a lock hint; only its control type is used.
            Dim Product As Product = Me.SelectObject(Of Product)(DbColumns.ProductNo, edi.ProductNo, "")
            ' The reversal goes into the fourth quantity argument of both product and warehouse
            ' totals, the same slot the serial updates below use.
            UpdateProductQty(edi.ProductNo, 0, 0, 0, -edi.TotalQty, 0, 0, 0, 0, Nothing, Nothing)
            UpdateWarehouseItem(edi.ProductNo, EditedItemTransferOut.FromWarehouseNo, 0, 0, 0, -edi.TotalQty, 0, 0, 0, 0)

            ' Only serial-controlled or expiry-controlled products have per-serial rows to
            ' reverse.
            If Product.ProductControlTypeNo = EnumProductControlType.SNControl Or Product.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                Dim ProductSNs As List(Of ItemTransferOutSN) = SelectTable(Of ItemTransferOutSN)(DbColumns.ItemTransferOutDetailNo & "='" & If(edi.ItemTransferOutDetailNo, "").Replace("'", "''") & "'", -1, "")
                For Each ProductSN As ItemTransferOutSN In ProductSNs
                    ProductSN.Qty = RoundDecimal(ProductSN.Qty, 4)

                    ' Converts each serial's quantity to base units. A serial Qty of 2 with
                    ' ConvertionValue 6 removes 12.
                    Dim realQty As Decimal = RoundDecimal(ProductSN.Qty * edi.ConvertionValue, 4)
                    UpdateProductSNWarehouse(ProductSN.ProductSerialNumberNo, EditedItemTransferOut.FromWarehouseNo, 0, 0, 0, -realQty, 0, 0, 0, 0)
                    UpdateSNQty(ProductSN.ProductSerialNumberNo, 0, 0, 0, -realQty, 0, 0, 0, 0, Nothing, Nothing)
                Next
            End If
            If (Not Combinations Is Nothing) Then
                Dim DetailCombinations As List(Of ItemTransferOutDetailCombination) = (From row In Combinations Where row.ItemTransferOutDetailNo = edi.ItemTransferOutDetailNo Select row).ToList
                For Each comb As ItemTransferOutDetailCombination In DetailCombinations
                    ' Combination quantities are reversed as stored, with no conversion factor
                    ' applied.
                    UpdateCombinationQty(comb.CombinationNo, edi.ProductNo, 0, 0, 0, 0, 0, -comb.Qty, 0, 0, EditedItemTransferOut.FromWarehouseNo, Nothing, Nothing)
                Next
            End If

        Next
    End Sub
#End Region

#Region "WarehouseTransfer"

    ''' <summary>
    ''' Saves a warehouse transfer. For each detail it resolves the unit, moves serial, combination
    ''' and warehouse stock from FromWarehouseNo to ToWarehouseNo, and inserts the rows.
    ''' </summary>
    Public Function SaveWarehouseTransfer(ByVal NewWarehouseTransfer As WarehouseTransfer, ByVal WarehouseTransferDetail As List(Of WarehouseTransferDetail), ByVal ProductSN As List(Of ProductSerialNumberInherit), ByVal Combinations As List(Of WarehouseTransferDetailCombination), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        ' The comparison ignores case, so "wh1" and "WH1" count as the same warehouse and are
        ' refused before any transaction starts.
        If (NewWarehouseTransfer.FromWarehouseNo.ToUpper = NewWarehouseTransfer.ToWarehouseNo.ToUpper) Then
            OnErrorOccured(Me, New ErrorInfo(1, NewWarehouseTransfer.WarehouseTransferID & " tidak bisa disimpan karena mutasi tidak bisa dilakukan di gudang yang sama", ErrorInfo.ErrorType.Critical))
            Return False
        End If
        Try
            If IsCommit Then
                Me.BeginTransaction(_TransactionIsoLevel)

                ' Logged as Insert when IsCommit is True and as Update otherwise, with OldObject
                ' passed along in both cases.
                InsertLog(EnumActionType.Insert, NewWarehouseTransfer.WarehouseTransferNo, NewWarehouseTransfer.WarehouseTransferID, EnumSource.WareHouseTransfer, "Mutasi", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewWarehouseTransfer.WarehouseTransferNo, NewWarehouseTransfer.WarehouseTransferID, EnumSource.WareHouseTransfer, "Mutasi", , OldObject)
            End If

            AddInsertTransactionObject(NewWarehouseTransfer)
            For i As Integer = 0 To WarehouseTransferDetail.Count - 1
                Dim ewtd As WarehouseTransferDetail = WarehouseTransferDetail(i)
                ewtd.Qty = RoundDecimal(ewtd.Qty, 4)

                ' The _XLOCK hint holds the product row for the rest of the transaction while its
                ' stock is changed.
                Dim Product As Product = Me.SelectObject(Of Product)(DbColumns.ProductNo, ewtd.ProductNo, _XLOCK)

                Dim units As List(Of ProductUnit) = SelectProductUnitByProductNo(ewtd.ProductNo, "")
                ' Resolves ConvertionValue. A blank unit, or one equal to the base unit in any
                ' case, gets 1. Otherwise the first ProductUnit with the same name in any case
                ' supplies its factor. An unknown unit falls back to the base unit with 1.
                If (ewtd.UnitName.Trim() = "") Then
                    ewtd.UnitName = Product.Unit
                    ewtd.ConvertionValue = 1
                Else
                    If (ewtd.UnitName.ToUpper() = Product.Unit.ToUpper()) Then
                        ewtd.ConvertionValue = 1
                    Else
                        Dim unit As IEnumerable(Of ProductUnit) = (From row In units Where row.UnitName.ToUpper() = ewtd.UnitName.ToUpper() Select row)
                        If (unit.Count > 0) Then
                            ewtd.ConvertionValue = unit.ToList()(0).ConvertionValue
                        Else
                            ewtd.UnitName = Product.Unit
                            ewtd.ConvertionValue = 1
                        End If
                    End If
                End If

                If (Not ProductSN Is Nothing) Then
                    ' Serials are selected by ProductNo, not by detail number. Each one becomes a
                    ' WarehouseTransferSN tied to the current detail.
                    Dim ct_ProductSN As List(Of ProductSerialNumberInherit) = (From row In ProductSN Where row.ProductNo = ewtd.ProductNo Select row).ToList
                    For i2 As Integer = 0 To ct_ProductSN.Count - 1
                        Dim ProdSN As ProductSerialNumberInherit = ct_ProductSN(i2)
                        ' All quantity fields are rounded, but only Qty is copied and used for
                        ' stock here.
                        ProdSN.Qty = RoundDecimal(ProdSN.Qty, 4)
                        ProdSN.QtyDO = RoundDecimal(ProdSN.QtyDO, 4)
                        ProdSN.QtyPO = RoundDecimal(ProdSN.QtyPO, 4)
                        ProdSN.QtyReceived = RoundDecimal(ProdSN.QtyReceived, 4)
                        ProdSN.QtyRI = RoundDecimal(ProdSN.QtyRI, 4)
                        ProdSN.QtyShipped = RoundDecimal(ProdSN.QtyShipped, 4)
                        ProdSN.QtySO = RoundDecimal(ProdSN.QtySO, 4)
                        ProdSN.QtyTransfer = RoundDecimal(ProdSN.QtyTransfer, 4)
                        Dim wsn As New WarehouseTransferSN
                        wsn.WarehouseTransferNo = NewWarehouseTransfer.WarehouseTransferNo
                        wsn.WarehouseTransferDetailNo = ewtd.WarehouseTransferDetailNo
                        wsn.ProductSerialNumberNo = ProdSN.ProductSerialNumberNo
                        wsn.Qty = ProdSN.Qty
                        Dim RealQty As Decimal = RoundDecimal(ProdSN.Qty * ewtd.ConvertionValue, 4)

                        AddInsertTransactionObject(wsn)

                        ' The serial's base-unit quantity leaves the source warehouse and is added
                        ' to the target, in the first quantity slot.
                        UpdateProductSNWarehouse(ProdSN.ProductSerialNumberNo, NewWarehouseTransfer.FromWarehouseNo, -RealQty, 0, 0, 0, 0, 0, 0, 0)
                        UpdateProductSNWarehouse(ProdSN.ProductSerialNumberNo, NewWarehouseTransfer.ToWarehouseNo, RealQty, 0, 0, 0, 0, 0, 0, 0)
                    Next
                End If
                If (Not Combinations Is Nothing) Then
                    Dim ct_WarehouseTransferCombination = (From row In Combinations Where row.WarehouseTransferDetailNo = ewtd.WarehouseTransferDetailNo Select row).ToList

                    For j As Integer = 0 To ct_WarehouseTransferCombination.Count - 1
                        Dim wcomb As WarehouseTransferDetailCombination = ct_WarehouseTransferCombination(j)
                        wcomb.Qty = RoundDecimal(wcomb.Qty, 4)
                        ' Incoming combinations get the header number here; their detail number
                        ' was used for matching above.
                        wcomb.WarehouseTransferNo = NewWarehouseTransfer.WarehouseTransferNo
                        AddInsertTransactionObject(wcomb)

                        ' Combination stock is added to the target and removed from the source
                        ' with no conversion factor, unlike the serial quantities.
                        UpdateCombinationQty(wcomb.CombinationNo, ewtd.ProductNo, wcomb.Qty, 0, 0, 0, 0, 0, 0, 0, NewWarehouseTransfer.ToWarehouseNo, Nothing, Nothing)
                        UpdateCombinationQty(wcomb.CombinationNo, ewtd.ProductNo, -wcomb.Qty, 0, 0, 0, 0, 0, 0, 0, NewWarehouseTransfer.FromWarehouseNo, Nothing, Nothing)
                    Next
                End If
                ' Computed after unit resolution, so the stored TotalQty uses the final factor.
                ewtd.TotalQty = RoundDecimal(ewtd.Qty * ewtd.ConvertionValue, 4)
                ' Only Inventory-type products change warehouse item totals. Serial and
                ' combination moves above run for any product type.
                If (Product.ProductTypeNo = EnumProductType.Inventory) Then
                    UpdateWarehouseItem(ewtd.ProductNo, NewWarehouseTransfer.FromWarehouseNo, -ewtd.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                    UpdateWarehouseItem(ewtd.ProductNo, NewWarehouseTransfer.ToWarehouseNo, +ewtd.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                End If
                ' The detail is inserted last, so the stored row carries its resolved UnitName,
                ' ConvertionValue and TotalQty.
                AddInsertTransactionObject(ewtd)
            Next

            Me.Commit()
            Return True
        Catch ex As Exception
            Me.RollBack()
            OnErrorOccured(Me, New ErrorInfo(45, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a warehouse transfer by moving every stored quantity back from the target to the
    ''' source warehouse, then removing its rows.
    ''' </summary>
    Public Function DeleteWarehouseTransfer(ByVal EditedWarehouseTransfer As WarehouseTransfer, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
            Dim User As User = Nothing
            If Not Me.CheckDeleteAuthorization(ModuleItemTypes.Mutasi, User) Then
                Return False
            End If
        End If

        Try
            ' Opened without an explicit isolation level, unlike the other methods here.
            Me.BeginTransaction()
            OldObject = Me.GetOldObjectXML(EditedWarehouseTransfer.WarehouseTransferNo, EnumSource.WareHouseTransfer)
            ' Single quotes in the number are doubled and Nothing becomes an empty string. One
            ' WHERE clause serves all three child tables through the {0} placeholder.
            Dim WhereClause As String = " WHERE " & DbColumns.WarehouseTransferNo & "='" & If(EditedWarehouseTransfer.WarehouseTransferNo, "").Replace("'", "''") & "';"
            Dim query As String = "SELECT * FROM {0} " & WhereClause

            ' All child rows are read before any DELETE is queued, because the reversals below
            ' need them.
            Dim WarehouseTransferDetails As List(Of WarehouseTransferDetail) = Me.SelectTable(Of WarehouseTransferDetail)(String.Format(query, DbTable.WarehouseTransferDetail), -1, "")
            Dim WarehouseTransferDetailCombinations As List(Of WarehouseTransferDetailCombination) = Me.SelectTable(Of WarehouseTransferDetailCombination)(String.Format(query, DbTable.WarehouseTransferDetailCombination), -1, "")
            Dim WarehouseTransferSNs As List(Of WarehouseTransferSN) = Me.SelectTable(Of WarehouseTransferSN)(String.Format(query, DbTable.WarehouseTransferSN), -1, "")

            For i As Integer = 0 To WarehouseTransferDetails.Count - 1
                Dim edit As WarehouseTransferDetail = WarehouseTransferDetails(i)
                ' Uses the stored TotalQty, not one recomputed from Qty as TakeBackItemTransferOut
                ' does.
                edit.TotalQty = RoundDecimal(edit.TotalQty, 4)

                Dim Product As Product = Me.SelectObject(Of Product)(DbColumns.ProductNo, edit.ProductNo, _XLOCK)
                If (Product.ProductTypeNo = EnumProductType.Inventory) Then
                    ' Mirror of the save: the source gains the quantity back and the target loses
                    ' it.
                    UpdateWarehouseItem(edit.ProductNo, EditedWarehouseTransfer.FromWarehouseNo, edit.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                    UpdateWarehouseItem(edit.ProductNo, EditedWarehouseTransfer.ToWarehouseNo, -edit.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                End If
                Dim ct_WarehouseTransferSN As List(Of WarehouseTransferSN) = (From row In WarehouseTransferSNs Where row.WarehouseTransferDetailNo = edit.WarehouseTransferDetailNo Select row).ToList

                For j As Integer = 0 To ct_WarehouseTransferSN.Count - 1
                    Dim wsn As WarehouseTransferSN = ct_WarehouseTransferSN(j)
                    wsn.Qty = RoundDecimal(wsn.Qty, 4)
                    ' Serial reversals are scaled by the detail's ConvertionValue, matching how
                    ' they were applied on save.
                    Dim realQty As Decimal = RoundDecimal(wsn.Qty * edit.ConvertionValue, 4)
                    UpdateProductSNWarehouse(wsn.ProductSerialNumberNo, EditedWarehouseTransfer.FromWarehouseNo, realQty, 0, 0, 0, 0, 0, 0, 0)
                    UpdateProductSNWarehouse(wsn.ProductSerialNumberNo, EditedWarehouseTransfer.ToWarehouseNo, -realQty, 0, 0, 0, 0, 0, 0, 0)
                Next

                If (Not WarehouseTransferDetailCombinations Is Nothing) Then
                    Dim ct_WarehouseTransferCombination = (From row In WarehouseTransferDetailCombinations Where row.WarehouseTransferDetailNo = edit.WarehouseTransferDetailNo Select row).ToList

                    For j As Integer = 0 To ct_WarehouseTransferCombination.Count - 1
                        Dim wcomb As WarehouseTransferDetailCombination = ct_WarehouseTransferCombination(j)

                        ' Reverses the save's combination move, unscaled: the target loses the
                        ' quantity and the source gets it back.
                        UpdateCombinationQty(wcomb.CombinationNo, edit.ProductNo, -wcomb.Qty, 0, 0, 0, 0, 0, 0, 0, EditedWarehouseTransfer.ToWarehouseNo, Nothing, Nothing)
                        UpdateCombinationQty(wcomb.CombinationNo, edit.ProductNo, wcomb.Qty, 0, 0, 0, 0, 0, 0, 0, EditedWarehouseTransfer.FromWarehouseNo, Nothing, Nothing)
                    Next
                End If
            Next

            ' Deletes run children first: serials, combinations, then details, with the header
            ' removed through AddDeleteTransactionObject.
            AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.WarehouseTransferSN, DbColumns.WarehouseTransferNo, "'" & If(EditedWarehouseTransfer.WarehouseTransferNo, "").Replace("'", "''") & "'"))
            AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.WarehouseTransferDetailCombination, DbColumns.WarehouseTransferNo, "'" & If(EditedWarehouseTransfer.WarehouseTransferNo, "").Replace("'", "''") & "'"))
            AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.WarehouseTransferDetail, DbColumns.WarehouseTransferNo, "'" & If(EditedWarehouseTransfer.WarehouseTransferNo, "").Replace("'", "''") & "'"))

            AddDeleteTransactionObject(EditedWarehouseTransfer)
            ' Both branches run and clear the accumulated statements. Only the IsCommit branch
            ' writes the delete log and commits.
            If IsCommit Then
                Me.ExecuteQueryStatement()
                Me.ClearQueryStatement()
                InsertLog(EnumActionType.Delete, EditedWarehouseTransfer.WarehouseTransferNo, EditedWarehouseTransfer.WarehouseTransferID, EnumSource.WareHouseTransfer, "Mutasi", , OldObject)
                Commit()
            Else
                Me.ExecuteQueryStatement()
                Me.ClearQueryStatement()
            End If

            Return True
        Catch ex As Exception
            ' Rolls back the stock reversals and any statements already run.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(46, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

End Class
End Namespace
