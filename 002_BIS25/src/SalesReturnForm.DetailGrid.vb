' Fills and prices the rows of the sales return detail grid. It loads a chosen product into a row
' and expands a group product into read-only child rows. It blocks deleting a row whose serial
' numbers already appear in other transactions, and it computes each row's discount, subtotal and
' tax. The product stored in the ID cell's Tag is the state these parts share: UpdateRow writes
' it, CalculateRow reads it to choose the pricing formula, and the serial-number button needs it
' to be present. Child rows of a group point back to their parent row through the Parent column
' and carry their ProductDetail in the detail column.
Imports System.ComponentModel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.StaticMembers
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel

Partial Public Class SalesReturnForm
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Accepts a DataRow, a DataRowView or a Product in obj; any other value, or Nothing, clears
    ''' the row instead. The three lists act as preloaded caches: when one of them is Nothing, the
    ''' matching data is queried from the database.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object,
        ByVal productlist As List(Of Product),
        ByVal productdet As List(Of ProductDetail),
        ByVal productunit As List(Of ProductUnit),
        Optional ByVal AddDetail As Boolean = True)


        Dim product As Product = Nothing

        If TypeOf obj Is DataRow Then
            product = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            product = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            product = obj
        End If

        If Not product Is Nothing Then
            Dim row = VDataGridView1.Rows(RowIdx)

            ' Inventory, group and service products get an editable warehouse, and their quantity
            ' is editable unless the control type is NoControl. Every other product type gets a
            ' locked warehouse and a quantity fixed at 1.
            If product.ProductTypeNo = EnumProductType.Inventory Or product.ProductTypeNo = EnumProductType.Group Or product.ProductTypeNo = EnumProductType.Service Then
                If product.ProductControlTypeNo = EnumProductControlType.NoControl Then
                    row.Cells(QtyColumn.Index).ReadOnly = True
                Else
                    row.Cells(QtyColumn.Index).ReadOnly = False
                End If
                row.Cells(WarehouseColumn.Index).ReadOnly = False
                If product.ProductTypeNo = EnumProductType.Group Then
                    row.Cells(ProductIDColumn.Index).ReadOnly = True
                End If
            Else
                row.Cells(QtyColumn.Index).ReadOnly = False
                row.Cells(WarehouseColumn.Index).ReadOnly = True
                row.Cells(QtyColumn.Index).Value = 1
            End If
            ' Whatever branch ran above, a group product ends up with a read-only ID cell.
            If product.ProductTypeNo = EnumProductType.Group Then
                row.Cells(ProductIDColumn.Index).ReadOnly = True
            End If
            row.Cells(ProductNoColumn.Index).Value = product.ProductNo
            row.Cells(ProductIDColumn.Index).Value = product.ProductID
            ' The Tag keeps the whole Product object; CalculateRow and the serial-number button
            ' read it from here.
            row.Cells(ProductIDColumn.Index).Tag = product
            row.Cells(ProductNameColumn.Index).Value = product.ProductName
            row.Cells(WarehouseColumn.Index).Value = product.WarehouseNo
            ' Parent and detail links are reset on every fill. For child rows they are set again
            ' only after the recursive call returns, so this order must be kept.
            row.Cells(ParentColumn.Index).Value = Nothing
            row.Cells(ProductDetailColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet
            ' Each dimension cell is written only when the product has a value for it, so a
            ' missing value leaves whatever the cell held before.
            If product.Weight IsNot Nothing Then
                row.Cells(WeightColumn.Index).Value = product.Weight
            End If
            If product.Length IsNot Nothing Then
                row.Cells(LengthColumn.Index).Value = product.Length
            End If
            If product.Width IsNot Nothing Then
                row.Cells(WidthColumn.Index).Value = product.Width
            End If
            If product.Height IsNot Nothing Then
                row.Cells(HeightColumn.Index).Value = product.Height
            End If

            ' The unit list puts the product's base unit first with conversion 1, followed by its
            ' stored extra units. For example, base "PCS" with a stored "BOX" gives [PCS, BOX],
            ' and PCS is selected.
            If product.Unit.Trim <> "" Then
                Dim units As List(Of ZENTAVIO.ProductUnit) = Nothing

                If productunit IsNot Nothing Then
                    units = (From temp In productunit Where temp.ProductNo = product.ProductNo
                             Select temp).ToList
                Else
                    units = SQL.SelectProductUnitByProductNo(product.ProductNo, "")
                End If

                Dim unit As New ProductUnit
                unit.ConvertionValue = 1
                unit.ProductNo = product.ProductNo
                unit.UnitName = product.Unit
                ' In the cached path ToList has already built a new list, so this insert does not
                ' alter the caller's productunit list.
                units.Insert(0, unit)

                Dim cellunit As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
                cellunit.DisplayMember = DbColumns.UnitName
                cellunit.ValueMember = DbColumns.UnitName
                cellunit.DataSource = units
                cellunit.Value = product.Unit
            Else 'Jika unit satuan produk tidak diisi
                Dim cellunit As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
                cellunit.Value = Nothing
                cellunit.ReadOnly = True
                Dim units2 As New List(Of ProductUnit)
                Dim unit As New ProductUnit
                unit.ProductNo = product.ProductNo
                ' A single three-space item with conversion 1 gives the locked combo a valid data
                ' source while its value stays Nothing.
                unit.UnitName = Space(3)
                unit.ConvertionValue = 1
                units2.Add(unit)
                cellunit.ValueMember = DbColumns.UnitName
                cellunit.DisplayMember = DbColumns.UnitName
                cellunit.DataSource = units2
            End If
            ' The recursive call below uses the default AddDetail of True, so a group nested
            ' inside a group is expanded as well.
            If product.ProductTypeNo = EnumProductType.Group Then
                If AddDetail = True Then
                    Dim details As List(Of ProductDetail) = Nothing
                    If productdet IsNot Nothing Then
                        details = (From temp In productdet Where temp.ProductNo = product.ProductNo Select temp).ToList
                    Else
                        details = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "='" & product.ProductNo & "'", -1, "")
                    End If
                    For Each detail In details
                        ' Each detail line is appended as a new row at the end of the grid, and
                        ' its cells are locked before the row is filled.
                        Dim row2index = VDataGridView1.Rows.Add
                        Dim row2 = VDataGridView1.Rows(row2index)
                        row2.Cells(ProductIDColumn.Index).ReadOnly = True

                        row2.Cells(QtyColumn.Index).ReadOnly = True


                        row2.Cells(PriceColumn.Index).ReadOnly = True
                        row2.Cells(UnitColumn.Index).ReadOnly = True
                        row2.Cells(DiscountColumn.Index).ReadOnly = True
                        row2.Cells(WarehouseColumn.Index).ReadOnly = True
                        row2.Cells(IsTaxableColumn.Index).ReadOnly = True

                        Dim childproduct As Product = Nothing
                        If productlist IsNot Nothing Then
                            childproduct = (From temp In productlist Where temp.ProductNo = detail.ItemNo Select temp).FirstOrDefault
                        Else
                            childproduct = SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ItemNo, "")
                        End If
                        ' The recursive fill resets quantity read-only, parent and detail for the
                        ' child row. That is why price, quantity, the quantity lock and the links
                        ' are set after the call. If the child product is not found, the call only
                        ' clears the row.
                        UpdateRow(row2index, childproduct, productlist, productdet, productunit)
                        row2.Cells(PriceColumn.Index).Value = 0
                        row2.Cells(QtyColumn.Index).Value = detail.Qty
                        row2.Cells(QtyColumn.Index).ReadOnly = True
                        row2.Cells(ParentColumn.Index).Value = row
                        row2.Cells(ProductDetailColumn.Index).Value = detail
                        row2.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' A child row takes the parent row's warehouse, overriding the product
                        ' default written during the recursive fill.
                        row2.Cells(WarehouseColumn.Index).Value = row.Cells(WarehouseColumn.Index).Value
                        SetRowVisibility(product, row2)
                    Next
                    ' The parent counts as one unit, and its subtotal is copied straight from its
                    ' own price cell.
                    row.Cells(QtyColumn.Index).Value = 1
                    row.Cells(SubTotalColumn.Index).Value = row.Cells(PriceColumn.Index).Value
                End If
            End If
        Else
            ' With no product, the row's identity cells and links are cleared. The unit combo's
            ' value is dropped before its data source is detached.
            Dim row = VDataGridView1.Rows(RowIdx)
            row.Cells(ProductNoColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Tag = Nothing
            row.Cells(ProductNameColumn.Index).Value = Nothing
            row.Cells(WarehouseColumn.Index).Value = Nothing
            row.Cells(ParentColumn.Index).Value = Nothing
            row.Cells(ProductDetailColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet
            Dim cellunit As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
            cellunit.Value = Nothing
            cellunit = row.Cells(UnitColumn.Index)
            cellunit.DisplayMember = Nothing
            cellunit.ValueMember = Nothing
            cellunit.DataSource = Nothing
            cellunit.Value = Nothing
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
    ''' Combo cells become editable drop-downs, so a unit can be typed and is suggested from the
    ''' items already in the list.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cbo = CType(e.Control, DataGridViewComboBoxEditingControl)
            cbo.DropDownStyle = ComboBoxStyle.DropDown
            cbo.DropDownStyle = ComboBoxStyle.DropDown
            cbo.AutoCompleteMode = AutoCompleteMode.Suggest
            cbo.AutoCompleteSource = AutoCompleteSource.ListItems
        End If

    End Sub

    ''' <summary>
    ''' The ID button opens a product browser that also lists group products. The serial-number
    ''' button only checks that the row already holds a product.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim frm As New BrowseForm
            frm.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                IsTextButtonClicked = True
                ' The pending edit is committed before the row is overwritten, and the cell is
                ' marked dirty only while UpdateRow runs. The lists are passed as Nothing, so
                ' units, group details and child products come from the database.
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, frm.SelectedObject, Nothing, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            frm.Dispose()
        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then
            Dim p As Product
            ' A row whose ID Tag is not a Product shows a warning and stops here.
            If TypeOf (VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag) Is Product Then
                p = CType(VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)
            Else
                MessageBox.ShowSelectItemsWarning()
                Return
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletion can be cancelled by the user's confirmation, when the setting asks for one, or by
    ''' the serial-number checks below.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = MsgBoxResult.No Then
                e.Cancel = True
                Return
            End If
        End If
        ' A row with no serial-number Tag, or with a DataTable Tag, has nothing to release, so
        ' deletion goes ahead without touching the RI and purchase selections.
        If e.Row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
            Return
        End If
        If TypeOf e.Row.Cells(SerialNumberColumn.Index).Tag Is DataTable Then
            Return
        End If
        ' The Tag is cast to a list of inherited serial numbers, and ToList iterates over a copy
        ' of it.
        Dim rowSNs As List(Of ProductSerialNumberInherit) = CType(e.Row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
        If rowSNs IsNot Nothing Then
            For Each row In rowSNs
                Dim SN = CType(row, ProductSerialNumber)
                ' In Add state each serial number is simply dropped from AllRowSN. In other states
                ' only numbered serials are checked, and serials with an empty number are left in
                ' AllRowSN.
                If _State = StatusForm.Add Then
                    AllRowSN.Remove(row)
                Else
                    If SN.ProductSerialNumberNo IsNot Nothing AndAlso _
                        SN.ProductSerialNumberNo.Trim <> "" Then
                        'AllSN saling tidak berhubungan. Ketika detail dipilih maka 
                        'menghapus objek dengan product tersebut
                        Dim frmName As Double = SQL.SelectRecord("COUNT", DbTable.WarehouseTransferSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)
                        ' The number is counted in the warehouse transfer, adjustment and purchase
                        ' return serial tables in that order. The first count above zero cancels
                        ' the deletion with a warning, for example one hit in AdjustmentSN stops
                        ' the delete at the second check. Only when all three counts are zero is
                        ' the serial dropped from AllRowSN.
                        If frmName > 0 Then
                            MessageBox.ShowSNInheritWarning()
                            e.Cancel = True
                            Return
                        Else

                            frmName = SQL.SelectRecord("COUNT", DbTable.AdjustmentSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)
                            If frmName > 0 Then
                                MessageBox.ShowSNInheritWarning()
                                e.Cancel = True
                                Return
                            Else
                                frmName = SQL.SelectRecord("COUNT", DbTable.PurchaseReturnSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)
                                If frmName > 0 Then
                                    MessageBox.ShowSNInheritWarning()
                                    e.Cancel = True
                                    Return
                                Else
                                    AllRowSN.Remove(row)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If
        ' The RI and purchase numbers of the grid's current row are released from the selection
        ' lists so they can be chosen again.
        If VDataGridView1.CurrentRow.Cells(RINoColumn.Index).Value IsNot Nothing Then
            _SelectedRI.Remove(VDataGridView1.CurrentRow.Cells(RINoColumn.Index).Value.ToString)
        End If
        If VDataGridView1.CurrentRow.Cells(PurchaseNoColumn.Index).Value IsNot Nothing Then
            _SelectedPI.Remove(VDataGridView1.CurrentRow.Cells(PurchaseNoColumn.Index).Value.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Computes a base subtotal of qty × (price − discount value), then applies the product's
    ''' calculation method and the form's tax rate. For example, price 100 with a discount value of
    ''' 10 and qty 3 gives 270.
    ''' </summary>
    Private Sub CalculateRow(ByVal RowIndex As Integer)
        Dim row = VDataGridView1.Rows(RowIndex)
        ' Empty or missing price and quantity count as 0, so an unfilled row prices to 0. The
        ' discount text is passed through unchanged, even when it is empty.
        Dim disc As String = ""
        Dim discval, price, qty, subtotal As Decimal
        price = 0 : qty = 0 : subtotal = 0
        If row.Cells(DiscountColumn.Index).Value IsNot Nothing Then
            disc = row.Cells(DiscountColumn.Index).Value.ToString
        End If
        If row.Cells(PriceColumn.Index).Value IsNot Nothing AndAlso _
            row.Cells(PriceColumn.Index).Value.ToString <> "" Then
            price = CDec(row.Cells(PriceColumn.Index).Value)
        End If
        If row.Cells(QtyColumn.Index).Value IsNot Nothing AndAlso _
            row.Cells(QtyColumn.Index).Value.ToString <> "" Then
            qty = CDec(row.Cells(QtyColumn.Index).Value)
        End If
        ' The discount value is derived from the discount text and the unit price. It is stored in
        ' its own column and subtracted per unit before multiplying by qty.
        discval = Query.GetDiscountValue(disc, price)
        row.Cells(DiscountValueColumn.Index).Value = discval
        subtotal = qty * (price - discval)
        ' Without a product in the Tag, the plain qty × net price subtotal is used.
        If row.Cells(ProductIDColumn.Index).Tag IsNot Nothing Then
            With CType(row.Cells(ProductIDColumn.Index).Tag, Product)
                ' With the weight method, the subtotal is multiplied by the weight; a blank weight
                ' sets it to 0. For example, 270 × 2 = 540.
                If .SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceWeight Then
                    If row.Cells(WeightColumn.Index).Value IsNot Nothing AndAlso _
                                                    row.Cells(WeightColumn.Index).Value.ToString <> "" Then
                        subtotal *= CDec(row.Cells(WeightColumn.Index).Value)
                    Else
                        subtotal = 0
                    End If
                ' With the dimension method, the subtotal is multiplied by L × W × H, so any
                ' missing dimension makes the subtotal 0. For example, 270 × 1.5 × 2 × 1 = 810.
                ElseIf .SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceDimension Then
                    Dim L, W, H As Decimal
                    L = 0 : W = 0 : H = 0
                    If row.Cells(LengthColumn.Index).Value IsNot Nothing AndAlso _
                        row.Cells(LengthColumn.Index).Value.ToString <> "" Then
                        L = CDec(row.Cells(LengthColumn.Index).Value)
                    End If
                    If row.Cells(WidthColumn.Index).Value IsNot Nothing AndAlso _
                        row.Cells(WidthColumn.Index).Value.ToString <> "" Then
                        W = CDec(row.Cells(WidthColumn.Index).Value)
                    End If
                    If row.Cells(HeightColumn.Index).Value IsNot Nothing AndAlso _
                        row.Cells(HeightColumn.Index).Value.ToString.Trim <> "" Then
                        H = CDec(row.Cells(HeightColumn.Index).Value)
                    End If
                    subtotal = subtotal * L * W * H

                ' Here weight and dimensions both apply. For example, 270 × 2 = 540, then × 1.5 ×
                ' 2 × 1 = 1620.
                ElseIf .SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceDimensionWeight Then
                    Dim L, W, H As Decimal
                    L = 0 : W = 0 : H = 0
                    If row.Cells(LengthColumn.Index).Value IsNot Nothing AndAlso _
                        row.Cells(LengthColumn.Index).Value.ToString <> "" Then
                        L = CDec(row.Cells(LengthColumn.Index).Value)
                    End If
                    If row.Cells(WidthColumn.Index).Value IsNot Nothing AndAlso _
                        row.Cells(WidthColumn.Index).Value.ToString <> "" Then
                        W = CDec(row.Cells(WidthColumn.Index).Value)
                    End If
                    If row.Cells(HeightColumn.Index).Value IsNot Nothing AndAlso _
                        row.Cells(HeightColumn.Index).Value.ToString.Trim <> "" Then
                        H = CDec(row.Cells(HeightColumn.Index).Value)
                    End If
                    If row.Cells(WeightColumn.Index).Value IsNot Nothing AndAlso _
                        row.Cells(WeightColumn.Index).Value.ToString <> "" Then
                        subtotal *= CDec(row.Cells(WeightColumn.Index).Value)
                    Else
                        subtotal = 0
                    End If
                    subtotal = subtotal * L * W * H
                End If
            End With
        End If
        row.Cells(SubTotalColumn.Index).Value = subtotal
        ' Tax is computed only when the form's taxable box is checked; otherwise the row's tax
        ' cell keeps its previous value.
        If IsTaxableCheckBox.Checked Then
            Dim PPNvalue As Decimal = 0
            If TaxMultiTypeTextBox.Text.Trim <> "" Then
                PPNvalue = TaxMultiTypeTextBox.TextToDecimal
            End If
            ' The rate is a percentage, so a subtotal of 270 at a rate of 10 gives a tax of 27.
            ' Rows that are not marked taxable get 0.
            If CBool(row.Cells(IsTaxableColumn.Index).Value) Then
                row.Cells(TaxValueColumn.Index).Value = subtotal * PPNvalue / 100
            Else
                row.Cells(TaxValueColumn.Index).Value = 0
            End If
        End If
    End Sub


End Class
