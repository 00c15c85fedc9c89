' Fills and maintains the delivery order detail grid. Rows come from a product typed by ID, a
' product picked in a browse dialog, an invoice's details or a sales order's details. Every path
' goes through UpdateRow, which stores the resolved Product in the ProductID cell's Tag; the
' serial number handlers later read that Tag back. The IsTextButtonClicked flag is shared between
' the browse-button handler and CellEndEdit. The form-wide AllRowSN list gathers serial numbers
' chosen on every row: LoadSODetail appends to it and the serial number dialog replaces it.
' FindData reloads the whole form when a different delivery order ID is entered.
Imports IxroRel
Imports System.Data.SqlClient
Imports IxroRel.Control
Imports System.Transactions
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Partial Public Class DeliveryOrderForm
    Inherits DevExpress.XtraEditors.XtraForm
#Region "Methods"

    ''' <summary>
    ''' Accepts a DataRow, DataRowView or Product. Any other value, including Nothing, leaves prod
    ''' as Nothing, and the Else branch then clears the row. The three list parameters are optional
    ''' preloaded caches; when one is Nothing, the matching data is read from the database instead.
    ''' AddDetail decides whether a group product appends its component rows.
    ''' </summary>
    Private Sub UpdateRow(RowIdx As Integer, obj As Object, productlist As List(Of Product), productdet As List(Of ProductDetail), productunit As List(Of ProductUnit), Optional AddDetail As Boolean = True)
        Dim prod As Product = Nothing
        If TypeOf obj Is DataRow Then
            prod = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            prod = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            prod = DirectCast(obj, Product)
        End If

        If prod IsNot Nothing Then
            Dim row = VDataGridView1.Rows(RowIdx)
            ' A group row's ProductID is locked so a group whose component rows have already been
            ' added below it cannot be swapped for another product.
            If prod.ProductTypeNo = EnumProductType.Group Then
                row.Cells(ProductIDColumn.Index).ReadOnly = True
            End If
            ' For inventory, group and service products, Qty is locked whenever a control type
            ' other than NoControl applies, because the combination and serial number dialogs set
            ' the quantity. Every other product type keeps Qty editable, has the warehouse locked
            ' and starts at Qty 1.
            If prod.ProductTypeNo = EnumProductType.Inventory Or prod.ProductTypeNo = EnumProductType.Group Or prod.ProductTypeNo = EnumProductType.Service Then
                If prod.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    row.Cells(QtyColumn.Index).ReadOnly = True
                Else
                    row.Cells(QtyColumn.Index).ReadOnly = False
                End If
                row.Cells(WarehouseColumn.Index).ReadOnly = False
                If prod.ProductTypeNo = EnumProductType.Group Then
                    row.Cells(ProductIDColumn.Index).ReadOnly = True
                End If
            Else
                row.Cells(QtyColumn.Index).ReadOnly = False
                row.Cells(WarehouseColumn.Index).ReadOnly = True
                row.Cells(QtyColumn.Index).Value = 1
            End If
            row.Cells(ProductNoColumn.Index).Value = prod.ProductNo
            row.Cells(ProductIDColumn.Index).Value = prod.ProductID
            ' The Tag keeps the whole Product object so the serial number button and content-click
            ' handlers can read its control type without another lookup.
            row.Cells(ProductIDColumn.Index).Tag = prod
            row.Cells(ProductNameColumn.Index).Value = prod.ProductName
            row.Cells(WarehouseColumn.Index).Value = prod.WarehouseNo
            ' Parent and detail links are reset here; for component rows they are set again after
            ' the recursive call.
            row.Cells(ParentColumn.Index).Value = Nothing
            row.Cells(ProductDetailColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet

            ' The combo list starts with the base unit from prod.Unit at index 0, with conversion
            ' 1, followed by the product's other units. For example, base "PCS" plus a stored unit
            ' "BOX" lists PCS, BOX, with PCS selected. The LINQ ToList builds a new list, so the
            ' Insert does not alter the cache.
            If prod.Unit.Trim <> "" Then
                Dim units As List(Of ProductUnit) = Nothing
                If productunit IsNot Nothing Then
                    units = (From c In productunit Where c.ProductNo = prod.ProductNo Select c).ToList
                Else
                    units = SQL.SelectProductUnitByProductNo(prod.ProductNo, "")
                End If
                Dim baseUnit As New ProductUnit
                baseUnit.ConvertionValue = 1
                baseUnit.ProductNo = prod.ProductNo
                baseUnit.UnitName = prod.Unit
                units.Insert(0, baseUnit)
                Dim cell = DirectCast(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                cell.DisplayMember = DbColumns.UnitName
                cell.ValueMember = DbColumns.UnitName
                cell.DataSource = units
                cell.Value = prod.Unit
            Else
                Dim cell = DirectCast(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                cell.Value = Nothing
                cell.ReadOnly = True
                Dim units As New List(Of ProductUnit)
                Dim emptyUnit As New ProductUnit
                emptyUnit.ProductNo = prod.ProductNo
                emptyUnit.UnitName = Space(3)
                emptyUnit.ConvertionValue = 1
                units.Add(emptyUnit)
                cell.ValueMember = DbColumns.UnitName
                cell.DisplayMember = DbColumns.UnitName
                cell.DataSource = units
            End If

            ' Each ProductDetail of the group appends a new grid row. The component product fills
            ' it through a recursive UpdateRow call, and the row is then forced to price 0 and the
            ' detail's Qty, locked, linked to the parent row and given the parent's warehouse.
            If prod.ProductTypeNo = EnumProductType.Group Then
                If AddDetail Then
                    Dim details As List(Of ProductDetail) = Nothing
                    If productdet IsNot Nothing Then
                        details = (From c In productdet Where c.ProductNo = prod.ProductNo Select c).ToList
                    Else
                        details = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "='" & prod.ProductNo & "'", -1, "")
                    End If
                    For Each det In details
                        Dim indx = VDataGridView1.Rows.Add
                        Dim child = VDataGridView1.Rows(indx)
                        child.Cells(ProductIDColumn.Index).ReadOnly = True
                        child.Cells(QtyColumn.Index).ReadOnly = True
                        child.Cells(PriceColumn.Index).ReadOnly = True
                        child.Cells(UnitColumn.Index).ReadOnly = True
                        child.Cells(WarehouseColumn.Index).ReadOnly = True
                        Dim itemProd As Product = Nothing
                        If productlist IsNot Nothing Then
                            itemProd = (From c In productlist Where c.ProductNo = det.ItemNo Select c).FirstOrDefault
                        Else
                            itemProd = SQL.SelectObject(Of Product)(DbColumns.ProductNo, det.ItemNo, "")
                        End If
                        ' The recursive call passes AddDetail True, so a component that is itself
                        ' a group expands its own components too. If the item product is not
                        ' found, itemProd is Nothing and this call clears the child row before the
                        ' values below are written.
                        UpdateRow(indx, itemProd, productlist, productdet, productunit, True)
                        child.Cells(PriceColumn.Index).Value = 0
                        child.Cells(QtyColumn.Index).Value = det.Qty
                        child.Cells(QtyColumn.Index).ReadOnly = True
                        child.Cells(ParentColumn.Index).Value = row
                        child.Cells(ProductDetailColumn.Index).Value = det
                        child.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        child.Cells(WarehouseColumn.Index).Value = row.Cells(WarehouseColumn.Index).Value
                        SetRowVisibility(prod, child)
                    Next
                    row.Cells(QtyColumn.Index).Value = 1
                End If
            End If
        Else
            ' No product was resolved, so every product-related cell is blanked and the unit combo
            ' loses both its value and its binding.
            Dim row = VDataGridView1.Rows(RowIdx)
            row.Cells(ProductNoColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Tag = Nothing
            row.Cells(ProductNameColumn.Index).Value = Nothing
            row.Cells(WarehouseColumn.Index).Value = Nothing
            row.Cells(ParentColumn.Index).Value = Nothing
            row.Cells(ProductDetailColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet
            With DirectCast(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                .Value = Nothing
            End With
            With DirectCast(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                .DisplayMember = Nothing
                .ValueMember = Nothing
                .DataSource = Nothing
                .Value = Nothing
            End With
        End If
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit

        If e.ColumnIndex = ProductIDColumn.Index Then
            Return
        End If
        If e.ColumnIndex = UnitColumn.Index Then
        End If

    End Sub


    ''' <summary>
    ''' Combo editors are switched to the editable DropDown style with suggest-autocomplete over
    ''' their own items, so a unit can be typed as well as picked.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing

        If TypeOf (e.Control) Is DataGridViewComboBoxEditingControl Then
            With DirectCast(e.Control, DataGridViewComboBoxEditingControl)
                .DropDownStyle = ComboBoxStyle.DropDown
                .DropDownStyle = ComboBoxStyle.DropDown
                .AutoCompleteMode = AutoCompleteMode.Suggest
                .AutoCompleteSource = AutoCompleteSource.ListItems
            End With
        End If
    End Sub


    ''' <summary>
    ''' The ProductID button opens a browse dialog over all products, groups included. On OK, the
    ''' row is filled with no caches passed, so units and group details are read from the database.
    ''' On the SerialNumber button, a row whose Tag holds no Product shows a select-items warning.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked

        If e.ColumnIndex = ProductIDColumn.Index Then

            Dim frm As New BrowseForm
            frm.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If frm.ShowDialog = DialogResult.OK Then
                ' The flag makes the CellEndEdit raised by EndEdit skip the lookup by typed ID,
                ' since UpdateRow below fills the row from the browsed object. CellEndEdit then
                ' clears the flag.
                IsTextButtonClicked = True
                ' EndEdit commits the cell and raises CellEndEdit while the flag is still set. The
                ' dirty notifications then mark the cell dirty around UpdateRow.
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, frm.SelectedObject, Nothing, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)

            End If
            ' The dialog is disposed whether or not the user confirmed.
            frm.Dispose()
        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then

            Dim prod As Product
            If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag Is Product Then
                prod = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
                Select Case prod.ProductControlTypeNo
                    Case Else
                End Select
            Else
                MessageBox.ShowSelectItemsWarning()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Deletion is cancelled if the user declines the optional confirmation, or if the invoiced or
    ''' returned quantity is above zero; a blank or null quantity counts as none. In Edit state, a
    ''' row whose serial Tag is a serial list is also checked against GDetailSN. Any serial recorded
    ''' with this delivery order number and detail number shows a warning and blocks the delete.
    ''' Rows with a DataTable Tag skip that check.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If BISFramework.MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If


        If e.Row.Cells(QtyInvoicedColumn.Index).Value IsNot Nothing AndAlso e.Row.Cells(QtyInvoicedColumn.Index).Value.ToString.Trim <> "" Then
            If CDec(e.Row.Cells(QtyInvoicedColumn.Index).Value) > 0 Then
                e.Cancel = True
                Exit Sub

            End If
        End If

        If e.Row.Cells(QtyReturnColumn.Index).Value IsNot Nothing AndAlso e.Row.Cells(QtyReturnColumn.Index).Value.ToString.Trim <> "" Then
            If CDec(e.Row.Cells(QtyReturnColumn.Index).Value) > 0 Then
                e.Cancel = True
                Exit Sub

            End If
        End If

        ' A row with no serial selection needs no further checks.
        If e.Row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
            Exit Sub
        Else

            If _State = StatusForm.Edit Then
                If e.Row.Tag IsNot Nothing Then
                    Dim row = DirectCast(e.Row.Tag, DeliveryOrderDetail)
                    If row IsNot Nothing Then
                        If TypeOf e.Row.Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                        Else
                            Dim dt1 = DirectCast(e.Row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                            If dt1 IsNot Nothing Then
                                For Each val As ProductSerialNumberInherit In dt1
                                    Dim rows = From DataRow In GDetailSN Where DataRow.ProductSerialNumberNo = val.ProductSerialNumberNo AndAlso DataRow.RefNo = row.DeliveryOrderNo AndAlso DataRow.RefDetailNo = row.DeliveryOrderDetailNo
                                        Select DataRow
                                    If rows.Count > 0 Then
                                        MessageBox.ShowSNAlredyUsedWarning()

                                        e.Cancel = True
                                        Exit Sub
                                    End If
                                Next

                            End If

                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Details are loaded only when the invoice has none in memory. One row is appended per
    ''' invoiced detail. When the product lookup fails, only the reference, quantity, warehouse and
    ''' unit cells are set. These cells are written after UpdateRow, so they override its defaults;
    ''' the unit name must match an item in the combo list bound by UpdateRow.
    ''' </summary>
    Private Sub LoadMasterInvoice(DataInv As Invoice)
        If DataInv.InvoicedDetail.Count = 0 Then
            DataInv.LoadDetail()
        End If


        For Each det In DataInv.InvoicedDetail
            Dim row = VDataGridView1.Rows(VDataGridView1.Rows.Add)
            Dim prod = SQL.SelectObject(Of Product)(DbColumns.ProductNo, det.ProductNo)
            If prod Is Nothing Then
            Else
                UpdateRow(row.Index, prod, Nothing, Nothing, Nothing, True)
            End If
            row.Cells(POIDColumn.Index).Value = DataInv.DeliveryOrderID
            row.Cells(PurchaseOrderNoColumn.Index).Value = det.DeliveryOrderNo
            row.Cells(PurchaseOrderDetailNoColumn.Index).Value = det.DeliveryOrderDetailNo
            row.Cells(QtyColumn.Index).Value = det.Qty
            row.Cells(WarehouseColumn.Index).Value = det.WarehouseNo
            row.Cells(UnitColumn.Index).Value = det.UnitName
        Next
    End Sub

    ''' <summary>
    ''' For ProductID, a null or blank value only resets the flag. Otherwise, unless the browse
    ''' button already filled the row, the product is looked up by the upper-cased ID. A missing
    ''' product clears the row, and a non-service product fills it. A service product is rejected:
    ''' the cell is cleared and the row removal is posted with BeginInvoke, so it runs after this
    ''' edit event returns rather than inside it. The flag is reset on every path that returns from
    ''' here.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                IsTextButtonClicked = False
                Return
            End If
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then
                IsTextButtonClicked = False
            Else
                If IsTextButtonClicked = False Then
                    Dim prod = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper)
                    If prod Is Nothing OrElse prod.ProductTypeNo <> EnumProductType.Service Then
                        VDataGridView1.NotifyCurrentCellDirty(True)
                        UpdateRow(e.RowIndex, prod, Nothing, Nothing, Nothing, True)
                        VDataGridView1.NotifyCurrentCellDirty(False)
                    Else
                        VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value = Nothing
                        Me.BeginInvoke(New Action(Of DataGridViewRow)(AddressOf VDataGridView1.Rows.Remove), VDataGridView1.CurrentRow)
                    End If

                End If

                IsTextButtonClicked = False
            End If
            Return
        End If
        ' Qty and warehouse edits pass the row index to UpdateChildRow.
        If e.ColumnIndex = QtyColumn.Index Then
            UpdateChildRow(e.RowIndex)
        ElseIf e.ColumnIndex = WarehouseColumn.Index Then
            UpdateChildRow(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' For a combination product, any existing combination DataTable is handed to the dialog. On
    ''' OK, the table goes back into the Tag and Qty becomes the dialog total. For serial or expiry
    ''' products, the dialog gets a copy of this row's list and of AllRowSN, with IsIn False.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim prod = DirectCast(VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)
            If prod IsNot Nothing Then
                Select Case prod.ProductControlTypeNo
                    Case EnumProductControlType.Combination
                        Dim frm As New CombinationForms
                        frm.Product = prod


                        If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                            If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                                frm.dt = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                            End If
                        End If


                        If frm.ShowDialog = DialogResult.OK Then
                            VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = frm.dt
                            VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = frm.Total


                        End If
                        frm.Dispose()


                    Case EnumProductControlType.SNControl, EnumProductControlType.ExpControl
                        Dim frm As New SerialNumberForm
                        frm.Product = prod
                        frm.IsIn = False
                        If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                            If Not (TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable) Then
                                frm.RowSN = DirectCast(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                            End If
                        End If

                        ' FinalTable is AllRowSN without this row's earlier picks. On OK, the new
                        ' picks are appended and the result replaces AllRowSN, so a row's serials
                        ' are replaced rather than doubled. For example, AllRowSN {A,B,C} with
                        ' this row holding {B} gives FinalTable {A,C}; if the dialog returns
                        ' {B,D}, AllRowSN becomes {A,C,B,D}. On Cancel, neither the Tag nor
                        ' AllRowSN changes.
                        Dim FinalTable As List(Of ProductSerialNumberInherit) = AllRowSN.ToList
                        If frm.RowSN IsNot Nothing Then
                            FinalTable = (From DataRow In FinalTable Where frm.RowSN.Contains(DataRow) = False Select DataRow).ToList
                        End If

                        frm.AllRowSN = AllRowSN.ToList


                        If frm.ShowDialog = DialogResult.OK Then
                            VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = frm.RowSN
                            ' Qty is the sum of the selected serial quantities, so serial rows of
                            ' Qty 1, 1 and 3 give 5.
                            VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = frm.RowSN.Sum(Function(c) c.Qty)
                            FinalTable.AddRange(frm.RowSN)
                            AllRowSN = FinalTable
                        End If
                        frm.Dispose()
                End Select
            End If
        End If


    End Sub
    Private Sub CustomerMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SupplierMultiColumnComboBox.SelectedIndexChanged


    End Sub

    ''' <summary>
    ''' In Edit state, the same ID as the loaded order returns at once. In View state with a user
    ''' log loaded, no lookup runs. Otherwise the order is looked up by the upper-cased ID. If
    ''' found, the form switches to Edit and reruns its load handler; if not found, nothing changes.
    ''' Enter followed by losing focus calls this twice, and the Edit-state ID check makes the
    ''' second call return early.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then

            If _EditedObject.DeliveryOrderID.ToUpper.Trim = PurchaseNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog Is Nothing = False Then
                Exit Sub
            End If
        End If
        Dim obj As DeliveryOrder = SQL.SelectObject(Of DeliveryOrder)(DbColumns.DeliveryOrderID.ToUpper, PurchaseNoMultiTypeTextBox.Text.ToUpper)
        If obj IsNot Nothing Then
            _State = StatusForm.Edit
            _EditedObject = obj
            WarehouseTransferForm_Load(Nothing, Nothing)
        Else

        End If
    End Sub

    ''' <summary>
    ''' Chr(13) is the Enter key.
    ''' </summary>
    Private Sub PurchaseNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PurchaseNoMultiTypeTextBox.KeyPress
        If e.KeyChar = Chr(13) Then
            FindData()

        End If
    End Sub

    Private Sub PurchaseNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles PurchaseNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    ''' <summary>
    ''' In Add state, changing the supplier drops all grid rows and chosen orders, so rows taken
    ''' from an earlier choice are not kept.
    ''' </summary>
    Private Sub CustomerMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        If _State = StatusForm.Add Then
            If _SelectedPO.Count > 0 Then
                VDataGridView1.Rows.Clear()
                _SelectedPO.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one row for a sales order detail and returns it. When IsParent is False,
    ''' SetRowVisibility is applied before the row is filled. UpdateRow runs with AddDetail False,
    ''' so group components are not appended here. When ProductList is Nothing, the product is read
    ''' from the database.
    ''' </summary>
    Private Function LoadSODetail(det As SalesOrderDetail, DataPO As SalesOrder, dtcomb As DataTable, SNList As List(Of ProductSerialNumberInherit), IsParent As Boolean, ProductList As List(Of Product), ProductDet As List(Of ProductDetail), ProductUnit As List(Of ProductUnit)) As DataGridViewRow
        Dim indx = VDataGridView1.Rows.Add
        Dim row = VDataGridView1.Rows(indx)
        Dim Prod = If(ProductList Is Nothing, SQL.SelectObject(Of Product)(DbColumns.ProductNo, det.ProductNo), ProductList.Where(Function(c) c.ProductNo = det.ProductNo).FirstOrDefault)
        If IsParent = False Then


            SetRowVisibility(Prod, row)
        End If
        If Prod Is Nothing = False Then
            UpdateRow(indx, Prod, ProductList, ProductDet, ProductUnit, False)
        End If
        If DataPO Is Nothing = False Then
            Dim FinalPrice As Decimal = 0
            ' Price per base unit is the net line price divided by ConvertionValue, which must be
            ' nonzero, and then reduced by the order-level discount. For example, price 120,
            ' discount 20 and conversion 10 give 10, minus Query.GetDiscountValue(DataPO.Discount,
            ' 10). Without an order, the price is 0.
            FinalPrice = (det.Price - det.DiscountValue) / det.ConvertionValue
            FinalPrice = FinalPrice - (Query.GetDiscountValue(DataPO.Discount, FinalPrice))
            row.Cells(PriceColumn.Index).Value = FinalPrice
            row.Cells(POIDColumn.Index).Value = DataPO.SalesOrderID
        Else
            row.Cells(PriceColumn.Index).Value = 0
        End If

        row.Cells(PurchaseOrderNoColumn.Index).Value = det.SalesOrderNo
        row.Cells(PurchaseOrderDetailNoColumn.Index).Value = det.SalesOrderDetailNo
        row.Cells(QtyColumn.Index).Value = det.Qty
        row.Cells(WarehouseColumn.Index).Value = det.WarehouseNo
        row.Cells(UnitColumn.Index).Value = det.UnitName

        ' For serial and expiry products, the serials already tied to this sales order detail go
        ' into the Tag and into AllRowSN, so the serial dialog and later rows see them as taken.
        If Prod IsNot Nothing AndAlso (Prod.ProductControlTypeNo = EnumProductControlType.ExpControl Or Prod.ProductControlTypeNo = EnumProductControlType.SNControl) Then

            Dim SNRow = SQL.SelectSerialNumberBySODetailNo(det.SalesOrderDetailNo)
            row.Cells(SerialNumberColumn.Index).Tag = SNRow
            If SNRow IsNot Nothing Then
                AllRowSN.AddRange(SNRow)
            End If
        ElseIf Prod IsNot Nothing AndAlso Prod.ProductControlTypeNo = EnumProductControlType.Combination Then
            ' For combination products, the matching dtcomb rows are copied into a new DataTable
            ' for the Tag; with no match the Tag stays empty. dtcomb must not be Nothing whenever
            ' a combination product appears.
            Dim drc = dtcomb.Select(DbColumns.SalesOrderDetailNo & "='" & det.SalesOrderDetailNo & "'")
            If drc.Length > 0 Then
                row.Cells(SerialNumberColumn.Index).Tag = drc.CopyToDataTable
            End If
            drc = Nothing

        End If
        Return row

    End Function

#End Region


End Class
