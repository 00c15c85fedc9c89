' Keeps a purchase order's line grid and footer totals in step with what the user edits, and loads
' and saves the order. Cell edits, the product browse button and the combination dialog feed
' UpdateRow and CalculateRow, and CalculateTotal then sums the grid into the subtotal, discount,
' tax and grand-total boxes. The supplier, taxable, discount and freight controls also end in
' CalculateTotal. The discount text box and the discount-value box update each other, and focus
' checks stop that exchange from looping. LoadData and LoadLogData both go through
' LoadPurchaseOrder to fill the screen. Save reads the grid back into header, detail, serial and
' combination records.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports DevExpress.XtraReports.UI
Partial Public Class PurchaseOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Recomputes one line from its Price, Qty and Discount cells. The amount
    ''' Query.GetDiscountValue returns for the discount text and price is stored as the line's
    ''' discount value and taken off each unit, so qty 3, price 10 and a discount value of 2 give a
    ''' subtotal of 3 × (10 − 2) = 24. Missing or blank Price and Qty count as 0, and a missing
    ''' discount counts as an empty string. Callers follow it with CalculateTotal, which reads the
    ''' SubTotal cell written here.
    ''' </summary>
    Private Sub CalculateRow(ByVal RowIndex As Integer)
        'SubTotal From 
        Dim CurrRow As DataGridViewRow = VDataGridView1.Rows(RowIndex)

        Dim currDiscount As String = ""
        Dim currPrice As Decimal = 0
        Dim currQty As Decimal = 0
        If Not CurrRow.Cells(DiscountColumn.Index).Value Is Nothing Then
            currDiscount = CurrRow.Cells(DiscountColumn.Index).Value.ToString
        End If
        ' Blank cells are skipped rather than passed to CDec, which throws on an empty string;
        ' text that isn't numeric still reaches CDec.
        If Not CurrRow.Cells(PriceColumn.Index).Value Is Nothing Then
            If CurrRow.Cells(PriceColumn.Index).Value.ToString <> "" Then
                currPrice = CDec(CurrRow.Cells(PriceColumn.Index).Value)
            End If
        End If
        If Not CurrRow.Cells(QtyColumn.Index).Value Is Nothing Then
            If CurrRow.Cells(QtyColumn.Index).Value.ToString <> "" Then
                currQty = CDec(CurrRow.Cells(QtyColumn.Index).Value)
            End If
        End If
        Dim DiscountValue As Decimal = Query.GetDiscountValue(currDiscount, currPrice)
        CurrRow.Cells(DiscountValueColumn.Index).Value = DiscountValue

        Dim RowSubTotal As Decimal = currQty * (currPrice - DiscountValue)
        CurrRow.Cells(SubTotalColumn.Index).Value = RowSubTotal


        ' The line's tax cell is written only when the order is taxable; otherwise the cell keeps
        ' whatever it held. At a 10 % rate, the 24 subtotal above gets 24 × 10 / 100 = 2.4.
        If IsTaxableCheckBox.Checked = True Then
            Dim TaxValue As Decimal = 0
            If TaxMultiTypeTextBox.Text.Trim <> "" Then
                TaxValue = TaxMultiTypeTextBox.TextToDecimal
            End If
            ' CBool of an unset checkbox cell (Nothing) is False, so a line that was never ticked
            ' is untaxed.
            If CBool(CurrRow.Cells(IsTaxableColumn.Index).Value) = True Then
                CurrRow.Cells(TaxValueColumn.Index).Value = RowSubTotal * TaxValue / 100
            Else
                CurrRow.Cells(TaxValueColumn.Index).Value = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the footer from the grid. It sums the SubTotal cells and works out each line's tax
    ''' itself instead of reading the TaxValue cells. The grand total is subtotal − order discount +
    ''' tax + freight, so subtotal 200, discount 20, tax 18 and freight 5 give 203. A blank tax-rate
    ''' or freight box counts as 0.
    ''' </summary>
    Private Sub CalculateTotal()
        Dim currSubTotal As Decimal = 0
        Dim currTaxValue As Decimal = 0
        Dim currTax As Decimal = 0
        Dim currFreight As Decimal = 0
        If TaxMultiTypeTextBox.Text.Trim <> "" Then
            currTax = TaxMultiTypeTextBox.TextToDecimal
        End If
        If FreightMultiTypeTextBox.Text.Trim <> "" Then
            currFreight = FreightMultiTypeTextBox.TextToDecimal
        End If
        ' Rows.Count includes the new-row placeholder, so a grid holding only that row still takes
        ' this branch and ends with zero sums.
        If VDataGridView1.Rows.Count > 0 Then

            For Each Row As DataGridViewRow In VDataGridView1.Rows
                If Row.IsNewRow = True Then Continue For
                Dim RowSubTotal As Decimal = 0
                Dim RowTaxValue As Decimal = 0
                Dim RowTotalBeforeDisc As Decimal

                If Not Row.Cells(SubTotalColumn.Index).Value Is Nothing Then
                    If Row.Cells(SubTotalColumn.Index).Value.ToString.Trim <> "" Then
                        RowSubTotal = CDec(Row.Cells(SubTotalColumn.Index).Value)
                        currSubTotal += RowSubTotal
                    End If
                End If

                'DiscountValue
                RowTotalBeforeDisc = RowSubTotal - BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, RowSubTotal)

                ' Each line is taxed on its subtotal minus what GetDiscountValue gives for that
                ' subtotal. If it gives 10 for a 100 line, 10 % tax is charged on 90, giving 9.
                ' Tax is summed here even for an untaxed order and is dropped below.
                If CBool(Row.Cells(IsTaxableColumn.Index).Value) = True Then
                    RowTaxValue = RowTotalBeforeDisc * currTax / 100
                Else
                    RowTaxValue = 0
                End If
                currTaxValue += RowTaxValue
            Next

            'Calculate Total
            SubTotalMultiTypeTextBox.Text = currSubTotal.ToString(DecimalFormat)

            ' A blank rate with no tax leaves the tax box empty instead of showing 0. An unticked
            ' order clears the box and leaves tax out of the grand total.
            If IsTaxableCheckBox.Checked = True Then
                If currTaxValue = 0 And TaxMultiTypeTextBox.Text.Trim = "" Then
                    TaxValueMultiTypeTextBox.Text = ""
                    currTaxValue = 0
                Else
                    TaxValueMultiTypeTextBox.Text = currTaxValue.ToString(DecimalFormat)
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                currTaxValue = 0
            End If

            Dim TotalDiscountValue As Decimal = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, currSubTotal)
            ' The discount-value box is not rewritten while it has focus, so recalculation never
            ' overwrites what the user is typing there.
            If Not DiscountValueMultiTypeTextBox.Focused Then DiscountValueMultiTypeTextBox.Text = TotalDiscountValue.ToString(DecimalFormat)
            GrandTotalMultiTypeTextBox.Text = (currSubTotal - TotalDiscountValue + currTaxValue + currFreight).ToString(DecimalFormat)

        Else
            ' With no rows at all, the grand total is just the freight, and a taxable order shows
            ' a tax of 0.
            SubTotalMultiTypeTextBox.Text = currSubTotal.ToString(DecimalFormat)
            GrandTotalMultiTypeTextBox.Text = currFreight.ToString(DecimalFormat)
            If IsTaxableCheckBox.Checked = True Then
                TaxValueMultiTypeTextBox.Text = currTaxValue.ToString(DecimalFormat)
            Else
                TaxValueMultiTypeTextBox.Text = ""
            End If
        End If
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit

        If e.ColumnIndex = ProductIDColumn.Index Then
            Return
        ElseIf e.ColumnIndex = UnitColumn.Index Then

        End If

    End Sub

    ''' <summary>
    ''' Switching the grid's combo editor to DropDown lets the user type into combo cells, with
    ''' suggestions taken from the cell's list items.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If

    End Sub

    ''' <summary>
    ''' Browse button in a product ID cell. A product picked in the dialog is written to the row
    ''' through UpdateRow; cancelling leaves the row unchanged.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim BrowseProduct As New BrowseForm With {.BrowseType = BrowseForm.BrowseTypes.AllProductExcludeGroup}
            If BrowseProduct.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The flag tells CellEndEdit, which EndEdit raises when the cell is in edit mode,
                ' to skip looking up the typed text, so that lookup cannot overwrite the browsed
                ' product.
                IsTextButtonClicked = True
                VDataGridView1.EndEdit()
                IsTextButtonClicked = False
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, BrowseProduct.SelectedObject, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            BrowseProduct.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' A line of an order being edited cannot be deleted once any quantity has been received
    ''' against it. When ConfirmDeleteRow is on, the user's No cancels the delete before that check
    ''' is made.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow = True Then
            If MessageBox.ShowUserDeletingRowWarning = vbNo Then
                e.Cancel = True
            Else
                If _State = StatusForm.Edit Then
                    If Not e.Row.Cells(QtyReceivedColumn.Index).Value Is Nothing Then
                        If e.Row.Cells(QtyReceivedColumn.Index).Value.ToString.Trim <> "" Then
                            If CDec(e.Row.Cells(QtyReceivedColumn.Index).Value) > 0 Then
                                e.Cancel = True
                            End If
                        End If
                    End If
                End If
            End If
        Else
            If _State = StatusForm.Edit Then
                If Not e.Row.Cells(QtyReceivedColumn.Index).Value Is Nothing Then
                    If e.Row.Cells(QtyReceivedColumn.Index).Value.ToString.Trim <> "" Then
                        If CDec(e.Row.Cells(QtyReceivedColumn.Index).Value) > 0 Then
                            e.Cancel = True
                        End If
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Finishing an edit in the product ID cell looks the product up unless the browse button
    ''' already supplied it; edits to price-related cells recalculate instead.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            ' An empty ID cell leaves the row as it is.
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                Return
            Else
                If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then Return
            End If
            If IsTextButtonClicked = False Then
                ' The typed ID is upper-cased before the lookup. An unknown ID returns Nothing,
                ' and UpdateRow then clears the row's product cells.
                Dim ProductRow As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                If ProductRow Is Nothing OrElse ProductRow.ProductTypeNo <> EnumProductType.Group Then
                    VDataGridView1.NotifyCurrentCellDirty(True)
                    UpdateRow(e.RowIndex, ProductRow, Nothing, Nothing)
                    VDataGridView1.NotifyCurrentCellDirty(False)
                Else
                    VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value = Nothing
                    ' A group product is refused. The row is removed through BeginInvoke, so the
                    ' removal runs after the grid has finished its end-edit processing instead of
                    ' inside this handler.
                    Me.BeginInvoke(New Action(Of DataGridViewRow)(AddressOf VDataGridView1.Rows.Remove), VDataGridView1.CurrentRow)
                End If
            End If
            ' Reset after every product-ID edit, so the next typed ID is looked up again.
            IsTextButtonClicked = False
        ElseIf e.ColumnIndex = QtyColumn.Index Or e.ColumnIndex = PriceColumn.Index Or e.ColumnIndex = DiscountColumn.Index Or e.ColumnIndex = IsTaxableColumn.Index Then
            CalculateRow(e.RowIndex)
            CalculateTotal()
        End If
    End Sub

    Private Sub VDataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            ' The product that UpdateRow stored in the ID cell's Tag decides what the serial
            ' column does; a row without a product does nothing.
            Dim ProductRow As Product = CType(VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)
            If ProductRow Is Nothing Then Exit Sub
            If ProductRow.ProductControlTypeNo = EnumProductControlType.Combination Then
                Dim frm As New CombinationForms With {.Product = ProductRow}

                ' The serial cell's Tag holds a DataTable for combination products and a serial
                ' list for other controlled products. Only a DataTable is handed to the dialog, so
                ' earlier choices reopen there.
                If Not VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                    If TypeOf (VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag) Is DataTable Then
                        frm.dt = CType(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, DataTable)
                    End If
                End If

                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = frm.dt
                    ' The dialog's total becomes the line quantity. UpdateRow locks the quantity
                    ' cell for controlled inventory and service items, so this is how such lines
                    ' get a quantity.
                    VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = frm.Total
                    CalculateRow(e.RowIndex)
                    CalculateTotal()
                End If
                frm.Dispose()

            Else


            End If
        End If
    End Sub

    Private Sub SupplierMultiColumnComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedIndexChanged


    End Sub

    ''' <summary>
    ''' Picking a supplier fills currency, ship-to and terms from it. When the order is taxable, it
    ''' also takes the tax rate from the supplier's tax record, then refreshes the totals.
    ''' </summary>
    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        If Not SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            Dim SupplierRow As Supplier = CType(SupplierMultiColumnComboBox.SelectedItem, Supplier)
            CurrencyMultiColumnComboBox.SelectedValue = SupplierRow.CurrencyNo
            ShipToMultiTypeTextBox.Text = SupplierRow.Address
            TermsMultiColumnComboBox.SelectedValue = SupplierRow.TermNo

            ' A supplier tax number whose record is missing sets the rate to "0". A supplier
            ' without a tax number clears both tax boxes, whether or not the order is taxable.
            If SupplierRow.TaxNo.HasValue = True Then
                If IsTaxableCheckBox.Checked = True Then
                    Dim TaxRow As Tax = SQL.SelectObject(Of Tax)(DbColumns.TaxNo, SupplierRow.TaxNo.Value, "")
                    If Not TaxRow Is Nothing Then
                        TaxMultiTypeTextBox.Text = TaxRow.TaxValue.ToString(DecimalFormat)
                    Else
                        TaxMultiTypeTextBox.Text = "0"
                    End If
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                TaxMultiTypeTextBox.Text = ""
            End If

            TermsMultiColumnComboBox.SelectedValue = SupplierRow.TermNo
            CalculateTotal()
        Else
            ' With no supplier selected, only the currency is cleared; ship-to, terms and tax keep
            ' their values.
            CurrencyMultiColumnComboBox.SelectedIndex = -1
        End If
    End Sub


    Private Sub IsTaxableCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsTaxableCheckBox.CheckedChanged
        ' The per-line tax tick can be edited only while the order is taxable.
        IsTaxableColumn.ReadOnly = Not IsTaxableCheckBox.Checked
        If Not IsTaxableCheckBox.Checked Then
            TaxValueMultiTypeTextBox.Text = ""

            TaxMultiTypeTextBox.Text = ""
        Else
            ' Re-ticking reloads the supplier's tax rate by calling the supplier handler directly,
            ' which ignores its arguments.
            SupplierMultiColumnComboBox_SelectedValueChanged(Nothing, Nothing)
        End If
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' Typing in the discount text box sets the discount value from the subtotal shown in the
    ''' footer box. The focus check stops this from running while the user is typing the value in
    ''' the other box.
    ''' </summary>
    Private Sub DiscountMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscountMultiTypeTextBox.TextChanged
        If Not DiscountValueMultiTypeTextBox.Focused Then
            Dim currSubTotal As Decimal = 0
            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then currSubTotal = SubTotalMultiTypeTextBox.TextToDecimal
            DiscountValueMultiTypeTextBox.Text = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, currSubTotal).ToString(DecimalFormat)
            CalculateTotal()
        End If

    End Sub

    ''' <summary>
    ''' Typing a discount value rewrites the discount text as a percentage of the footer subtotal.
    ''' Its focus check is the mirror of the one above, so a value written by the other handler does
    ''' not bounce back.
    ''' </summary>
    Private Sub DiscountValueMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscountValueMultiTypeTextBox.TextChanged
        If Not DiscountMultiTypeTextBox.Focused Then
            Dim currDiscountValue As Decimal = 0
            Dim currSubTotal As Decimal = 0
            If DiscountValueMultiTypeTextBox.Text.Trim <> "" Then currDiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then currSubTotal = SubTotalMultiTypeTextBox.TextToDecimal

            Dim Temp As Decimal = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, currSubTotal)
            ' When the current discount text already produces the typed value, the discount text
            ' is kept as entered.
            If Temp = currDiscountValue Then

            Else
                ' A value of 50 on a subtotal of 200 gives 50 / 200 × 100 = 25 as the discount
                ' text. A zero subtotal clears the text instead of dividing by zero.
                If currSubTotal = 0 Then
                    DiscountMultiTypeTextBox.Text = ""
                Else
                    DiscountMultiTypeTextBox.Text = ((currDiscountValue / currSubTotal) * 100).ToString(DecimalFormat)
                End If
            End If
            CalculateTotal()

        End If
    End Sub

    ''' <summary>
    ''' Opens an existing order when the typed ID matches one. It runs on Enter and whenever the ID
    ''' box loses focus.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            ' An ID equal to the edited order's own ID, compared without case or surrounding
            ' spaces, reloads nothing.
            If _EditedObject.PurchaseOrderID.ToUpper.Trim = PurchaseNoMultiTypeTextBox.Text.Trim.ToUpper Then Return
        ElseIf _State = StatusForm.View Then
            ' A form showing a logged snapshot (_EditedUserLog set) is never replaced by a lookup.
            If Not _EditedUserLog Is Nothing Then Return
        End If
        ' An unknown ID changes nothing, so in Add mode a new ID stays as typed. A known ID
        ' switches the form to Edit on that order and discards the current screen.
        Dim PurchaseRow As PurchaseOrder = SQL.SelectObject(Of PurchaseOrder)(DbColumns.PurchaseOrderID, PurchaseNoMultiTypeTextBox.Text, "")
        If Not PurchaseRow Is Nothing Then
            Status = StatusForm.Edit
            _EditedObject = PurchaseRow
            LoadData(PurchaseRow)
        End If
    End Sub

    Private Sub PurchaseNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PurchaseNoMultiTypeTextBox.KeyPress
        ' Keys.Enter is 13, the carriage-return character that KeyPress delivers for the Enter
        ' key.
        If e.KeyChar = Chr(Keys.Enter) Then
            FindData()
        End If
    End Sub

    Private Sub PurchaseNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PurchaseNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub FreightMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FreightMultiTypeTextBox.TextChanged
        CalculateTotal()
    End Sub

    Private Sub VDataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        CalculateTotal()
    End Sub

    Private Sub BrowseSupplierButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSupplierButton.Click
        Dim BrowseSupplier As New BrowseForm With {.BrowseType = BrowseForm.BrowseTypes.Supplier}
        If BrowseSupplier.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The chosen supplier is passed to Binding.RebindingSupplierComboBox before it is
            ' selected by SupplierNo. When the combo raises SelectedValueChanged, that selection
            ' fills the supplier defaults.
            Binding.RebindingSupplierComboBox(CType(BrowseSupplier.SelectedObject, Supplier), SupplierMultiColumnComboBox)
            SupplierMultiColumnComboBox.SelectedValue = CType(BrowseSupplier.SelectedObject, Supplier).SupplierNo
        End If
        BrowseSupplier.Dispose()
    End Sub

    ''' <summary>
    ''' Fills a grid row from a product (an object, a DataRow or a DataRowView), as ReceivedItemsForm does:
    ''' number, ID, name, default warehouse and the product's units with its own unit first. Goods
    ''' under serial or batch control take their quantity from that dialog; other types get quantity 1
    ''' and no warehouse. A bundle (type 6) is not taken and, like Nothing, clears the row.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit))
        ' The product may arrive as an object, a DataRow or a DataRowView; anything else is
        ' handled as no product.
        Dim Prod As Product = Nothing
        If TypeOf obj Is DataRow Then
            Prod = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            Prod = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            Prod = CType(obj, Product)
        End If
        If Prod IsNot Nothing AndAlso Prod.ProductTypeNo = EnumProductType.Group Then Prod = Nothing
        Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        Dim Cell As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
        ' Only the product, name, warehouse and unit cells are cleared; quantity, price and
        ' discount keep their values.
        If Prod Is Nothing Then
            row.Cells(ProductNoColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Tag = Nothing
            row.Cells(ProductNameColumn.Index).Value = Nothing
            row.Cells(WarehouseColumn.Index).Value = Nothing
            Cell.Value = Nothing
            Cell.DisplayMember = Nothing
            Cell.ValueMember = Nothing
            Cell.DataSource = Nothing
            Return
        End If

        ' Inventory and service items have their quantity locked unless the product has no control
        ' type; a combination product's quantity then comes from the dialog in CellContentClick.
        ' Other types get quantity 1 and a locked warehouse cell, though their warehouse value is
        ' still set below.
        If Prod.ProductTypeNo = EnumProductType.Inventory Or Prod.ProductTypeNo = EnumProductType.Service Then
            row.Cells(QtyColumn.Index).ReadOnly = Prod.ProductControlTypeNo <> EnumProductControlType.NoControl
            row.Cells(WarehouseColumn.Index).ReadOnly = False
        Else
            row.Cells(QtyColumn.Index).ReadOnly = False
            row.Cells(WarehouseColumn.Index).ReadOnly = True
            row.Cells(QtyColumn.Index).Value = 1
        End If
        row.Cells(ProductNoColumn.Index).Value = Prod.ProductNo
        row.Cells(ProductIDColumn.Index).Value = Prod.ProductID
        row.Cells(ProductIDColumn.Index).Tag = Prod
        row.Cells(ProductNameColumn.Index).Value = Prod.ProductName
        row.Cells(WarehouseColumn.Index).Value = Prod.WarehouseNo

        Dim lstUnit As List(Of ProductUnit)
        ' With no unit, the list holds a single three-space placeholder at conversion 1, so the
        ' combo cell still has a data source. The cell is locked and has no value.
        If Prod.Unit Is Nothing OrElse Prod.Unit.Trim = "" Then
            Cell.Value = Nothing
            Cell.ReadOnly = True
            lstUnit = New List(Of ProductUnit) From {New ProductUnit With {.ProductNo = Prod.ProductNo, .UnitName = Space(3), .ConvertionValue = 1}}
        Else
            If productunit IsNot Nothing Then
                lstUnit = (From p In productunit Where p.ProductNo = Prod.ProductNo Select p).ToList
            Else
                lstUnit = SQL.SelectProductUnitByProductNo(Prod.ProductNo, "")
            End If
            ' The product's own unit goes first with conversion 1, ahead of its extra units. Those
            ' come from the given list filtered to this product or, when no list is given, from
            ' the database.
            lstUnit.Insert(0, New ProductUnit With {.ProductNo = Prod.ProductNo, .UnitName = Prod.Unit, .ConvertionValue = 1})
        End If
        ' DisplayMember and ValueMember are set before DataSource, and the value only after it, so
        ' the combo cell's value is one of its bound items.
        Cell.DisplayMember = DbColumns.UnitName
        Cell.ValueMember = DbColumns.UnitName
        Cell.DataSource = lstUnit
        If Prod.Unit IsNot Nothing AndAlso Prod.Unit.Trim <> "" Then Cell.Value = Prod.Unit
    End Sub
    ''' <summary>
    ''' Shows a stored purchase order with its lines, serial numbers and combinations. Save and Next
    ''' follow the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As PurchaseOrder)
        SaveButton.Enabled = SQL.CanUpdate(Query.ModuleItemTypes.PurchaseOrder, Query.ObjectTypes.Base)
        NextButton.Enabled = SaveButton.Enabled
        ' The header goes first in the list, followed by the detail and combination records
        ' selected by the same order number passed as the {0} argument. Serial numbers are fetched
        ' separately by order number.
        Dim no As Object() = {obj.PurchaseOrderNo}
        Dim where As String = DbColumns.PurchaseOrderNo & "={0}"
        Dim all As New List(Of Object)(SQL.SelectTable(Of PurchaseOrderDetail)(where, no))
        all.AddRange(SQL.SelectTable(Of PurchaseOrderDetailCombination)(where, no))
        all.Insert(0, obj)
        LoadPurchaseOrder(all, SQL.SelectSerialNumberByPONo(obj.PurchaseOrderNo))
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot; its serial rows become the lines' serial lists.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        ' Only PurchaseOrderSN entries become serial records; the snapshot's header, details and
        ' combinations are passed on as they are.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of PurchaseOrderSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.PurchaseOrderDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = p.PurchaseOrderNo,
                                                                                                        .Qty = p.Qty}).ToList
        LoadPurchaseOrder(Allobj, snlist)
    End Sub

    Private Sub LoadPurchaseOrder(ByVal Allobj As List(Of Object), ByVal snlist As List(Of ProductSerialNumberInherit))
        ' The header is found by type, so its place in the list does not matter; without a header
        ' nothing is loaded.
        Dim obj As PurchaseOrder = Allobj.OfType(Of PurchaseOrder).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        PurchaseNoMultiTypeTextBox.Text = obj.PurchaseOrderID
        PurchaseDateTimePicker.Value = obj.OrderDate
        ExpectedDateDateDateTimePicker.Value = obj.ExpectedDate
        ' The supplier is set before ship-to, terms, taxable and tax rate. If selecting it applies
        ' the supplier defaults, the stored values written afterwards replace them.
        SupplierMultiColumnComboBox.SelectedValue = obj.SupplierNo
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString
        TermsMultiColumnComboBox.SelectedValue = obj.TermNo
        If obj.ShippingTypeNo.HasValue Then FOBMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo.Value
        If obj.ShipmentNo.HasValue Then ShipViaMultiColumnComboBox.SelectedValue = obj.ShipmentNo.Value
        ShipToMultiTypeTextBox.Text = obj.ShipTo
        ' If this changes the tick, its handler reloads the supplier's tax rate, so the stored
        ' rate is written after it.
        IsTaxableCheckBox.Checked = obj.IsTaxable
        If obj.PercentageTax.HasValue Then TaxMultiTypeTextBox.Text = obj.PercentageTax.Value.ToString
        DiscountMultiTypeTextBox.Text = obj.Discount
        FreightMultiTypeTextBox.Text = obj.Freight.ToString
        ClosePOCheckBox.Checked = obj.IsClosed
        DescriptionMultiTypeTextBox.Text = obj.Description
        ValidateCheckBox.Checked = obj.HasValidate
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value

        ' Combination rows go into one table whose CombinationNo and Qty columns are the ones Save
        ' reads back from each line's Tag.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.PurchaseOrderDetailNo)
        dtcomb.Columns.Add(DbColumns.PurchaseOrderNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of PurchaseOrderDetailCombination)()
            dtcomb.Rows.Add(c.PurchaseOrderDetailNo, c.PurchaseOrderNo, c.CombinationNo, c.Qty)
        Next

        ' The grid and the per-order collections are emptied first, so no lines, serials or linked
        ' requisition and sales order numbers carry over from a previous order.
        VDataGridView1.Rows.Clear()
        AllRowSN.Clear()
        _SelectedPQ.Clear()
        _SelectedSO.Clear()
        ' Detail numbers are the order number plus a four-digit counter (see Save), so sorting the
        ' strings restores line order, with -0002 before -0010.
        For Each d In Allobj.OfType(Of PurchaseOrderDetail).OrderBy(Function(x) x.PurchaseOrderDetailNo)
            Dim detail As PurchaseOrderDetail = d
            Dim idx As Integer = VDataGridView1.Rows.Add()
            ' UpdateRow first fills the product cells and the unit list. The stored name and unit
            ' then replace the product's current ones; the unit must be one of the bound unit
            ' names.
            UpdateRow(idx, SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ProductNo, ""), Nothing, Nothing)
            With VDataGridView1.Rows(idx)
                .Cells(DetailNoColumn.Index).Value = detail.PurchaseOrderDetailNo
                .Cells(PQNoColumn.Index).Value = detail.PurchaseRequisitionNo
                .Cells(PQDetailNoColumn.Index).Value = detail.PurchaseRequisitionDetailNo
                .Cells(SONoColumn.Index).Value = detail.SalesOrderNo
                .Cells(SODetailNoColumn.Index).Value = detail.SalesOrderDetailNo
                .Cells(ProductNameColumn.Index).Value = detail.ProductName
                .Cells(QtyColumn.Index).Value = detail.Qty
                .Cells(QtyReceivedColumn.Index).Value = detail.QtyReceived
                If detail.UnitName IsNot Nothing AndAlso detail.UnitName.Trim <> "" Then .Cells(UnitColumn.Index).Value = detail.UnitName
                .Cells(PriceColumn.Index).Value = detail.Price
                .Cells(DiscountColumn.Index).Value = detail.Discount
                .Cells(IsTaxableColumn.Index).Value = detail.IsTaxable
                .Cells(WarehouseColumn.Index).Value = detail.WarehouseNo
                .Cells(IsClosedColumn.Index).Value = detail.IsClosed
                ' _SelectedPQ and _SelectedSO end up holding each linked requisition and sales
                ' order number once.
                If detail.PurchaseRequisitionNo IsNot Nothing AndAlso Not _SelectedPQ.Contains(detail.PurchaseRequisitionNo) Then _SelectedPQ.Add(detail.PurchaseRequisitionNo)
                If detail.SalesOrderNo IsNot Nothing AndAlso Not _SelectedSO.Contains(detail.SalesOrderNo) Then _SelectedSO.Add(detail.SalesOrderNo)
                Dim p As Product = TryCast(.Cells(ProductIDColumn.Index).Tag, Product)
                If p IsNot Nothing Then
                    If p.ProductControlTypeNo = EnumProductControlType.Combination Then
                        ' Single quotes are doubled so that a detail number containing one remains
                        ' a valid DataTable.Select literal.
                        Dim combos As DataRow() = dtcomb.Select(DbColumns.PurchaseOrderDetailNo & "='" & detail.PurchaseOrderDetailNo.Replace("'", "''") & "'")
                        If combos.Length > 0 Then .Cells(SerialNumberColumn.Index).Tag = combos.CopyToDataTable
                    ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                        ' Serials for other controlled products are matched to the line by detail
                        ' number and are also collected into AllRowSN.
                        Dim rowsn As List(Of ProductSerialNumberInherit) = snlist.Where(Function(sn) sn.DetailNo = detail.PurchaseOrderDetailNo).ToList
                        .Cells(SerialNumberColumn.Index).Tag = rowsn
                        AllRowSN.AddRange(rowsn)
                    End If
                End If
            End With
            ' Line totals are recomputed from the stored price, quantity and discount instead of
            ' being read from the record. The footer is recomputed once after the last line.
            CalculateRow(idx)
        Next
        CalculateTotal()
    End Sub
    ''' <summary>
    ''' Checks and saves the order with its lines, serial numbers and combinations, as
    ''' PurchaseRequisitionForm saves a requisition: a new order takes a fresh number, an edited one is
    ''' deleted and saved again in one posting. IsNext offers a new entry afterwards, IsPrint prints it.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Commits the cell being edited, so its value is in the grid before anything is read.
        ' Ending the edit may trigger CellEndEdit's recalculation first.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If _State = StatusForm.View Or _State = StatusForm.None Then Exit Sub
        If PurchaseNoMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowPONoWarning()
            PurchaseNoMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowSupplierWarning()
            SupplierMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim item As New PurchaseOrder
        If _State = StatusForm.Add Then
            ' When a new order's ID is taken, the user can accept a generated ID or go back to the
            ' ID box.
            If SQL.CheckCode(DbTable.PurchaseOrder, DbColumns.PurchaseOrderID, PurchaseNoMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.PurchaseOrder, DbColumns.PurchaseOrderID, PrimaryColumns.StrPurchaseOrderNo)
                Else
                    PurchaseNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' The internal order number is generated apart from the visible ID and is fixed when
            ' the order is created.
            item.PurchaseOrderNo = SQL.GenerateNo(DbTable.PurchaseOrder, DbColumns.PurchaseOrderNo, PrimaryColumns.StrPurchaseOrderNo, 10)
            item.CreatedBy = SQL.LoginUser.UserName
            item.CreatedOn = Now
        Else
            ' The stored row is re-read. If it has been deleted meanwhile, the user may save it
            ' again as a new order under the same number. Otherwise _EditedObject becomes an
            ' unchanged clone of it, used as the record to delete. Item is the stored row itself,
            ' so fields this form does not set keep their stored values.
            Dim cur As PurchaseOrder = SQL.SelectObject(Of PurchaseOrder)(DbColumns.PurchaseOrderNo, _EditedObject.PurchaseOrderNo, "")
            If cur Is Nothing Then
                If MessageBox.ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                item.PurchaseOrderNo = _EditedObject.PurchaseOrderNo
                item.CreatedBy = SQL.LoginUser.UserName
                item.CreatedOn = Now
            Else
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(cur), PurchaseOrder)
                item = cur
            End If
            ' The ID is checked for reuse only when it differs from the stored one, compared
            ' without case.
            If _EditedObject.PurchaseOrderID.ToUpper <> PurchaseNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.PurchaseOrder, DbColumns.PurchaseOrderID, PurchaseNoMultiTypeTextBox.Text) Then
                MessageBox.ShowIDHasBeenUsed()
                PurchaseNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        item.PurchaseOrderID = PurchaseNoMultiTypeTextBox.Text
        item.OrderDate = PurchaseDateTimePicker.Value
        item.ExpectedDate = ExpectedDateDateDateTimePicker.Value
        item.SupplierNo = SupplierMultiColumnComboBox.SelectedValue.ToString
        ' A blank or zero rate is saved as 1.
        item.CurrencyConvertion = If(RateMultiTypeTextBox.Text.Trim = "" OrElse RateMultiTypeTextBox.TextToDecimal = 0, 1D, RateMultiTypeTextBox.TextToDecimal)
        If TermsMultiColumnComboBox.SelectedValue IsNot Nothing Then item.TermNo = CByte(TermsMultiColumnComboBox.SelectedValue)
        item.ShippingTypeNo = If(FOBMultiColumnComboBox.SelectedValue Is Nothing, CType(Nothing, Integer?), CInt(FOBMultiColumnComboBox.SelectedValue))
        item.ShipmentNo = If(ShipViaMultiColumnComboBox.SelectedValue Is Nothing, CType(Nothing, Integer?), CInt(ShipViaMultiColumnComboBox.SelectedValue))
        item.ShipTo = ShipToMultiTypeTextBox.Text
        item.Discount = DiscountMultiTypeTextBox.Text
        item.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
        item.SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
        item.Freight = FreightMultiTypeTextBox.TextToDecimal
        item.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
        item.IsTaxable = IsTaxableCheckBox.Checked
        Dim supplier As Supplier = TryCast(SupplierMultiColumnComboBox.SelectedItem, Supplier)
        ' Tax is stored only for a taxable order whose supplier has a tax number. Otherwise the
        ' order is saved as untaxed and its tax fields are cleared.
        If item.IsTaxable AndAlso supplier IsNot Nothing AndAlso supplier.TaxNo IsNot Nothing Then
            item.TaxNo = supplier.TaxNo
            item.PercentageTax = TaxMultiTypeTextBox.TextToDecimal
            item.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
        Else
            item.IsTaxable = False
            item.TaxNo = Nothing
            item.PercentageTax = Nothing
            item.TaxValue = Nothing
        End If
        item.IsClosed = ClosePOCheckBox.Checked
        item.Description = DescriptionMultiTypeTextBox.Text
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then item.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        item.HasValidate = ValidateCheckBox.Checked
        ' Ticking Validate stamps the current user and time; unticking clears both.
        item.ValidateBy = If(item.HasValidate, SQL.LoginUser.UserName, Nothing)
        item.ValidateOn = If(item.HasValidate, Now, CType(Nothing, Date?))
        item.UpdateBy = SQL.LoginUser.UserName
        item.UpdateOn = Now

        Dim details As New List(Of PurchaseOrderDetail)
        Dim serials As New List(Of ProductSerialNumberInherit)
        Dim combinations As New List(Of PurchaseOrderDetailCombination)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            ' The new-row placeholder and rows without a product are skipped and take no detail
            ' number.
            If row.IsNewRow OrElse row.Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
            ' One line with a non-numeric, zero or negative quantity stops the whole save before
            ' anything is written.
            If Not IsNumeric(row.Cells(QtyColumn.Index).Value) Then
                MessageBox.ShowQtyWarning()
                Exit Sub
            ElseIf CDec(row.Cells(QtyColumn.Index).Value) <= 0 Then
                MessageBox.ShowQtyNegativeWarning()
                Exit Sub
            End If
            Dim d As New PurchaseOrderDetail
            ' Lines are renumbered on every save. The third saved line of order N becomes N-0003,
            ' so its serials and combinations are tied to the new number below.
            d.PurchaseOrderDetailNo = item.PurchaseOrderNo & "-" & (details.Count + 1).ToString("0000")
            d.PurchaseOrderNo = item.PurchaseOrderNo
            d.ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString
            d.ProductName = If(row.Cells(ProductNameColumn.Index).Value Is Nothing, "", row.Cells(ProductNameColumn.Index).Value.ToString)
            d.Qty = CDec(row.Cells(QtyColumn.Index).Value)
            d.QtyReceived = If(IsNumeric(row.Cells(QtyReceivedColumn.Index).Value), CDec(row.Cells(QtyReceivedColumn.Index).Value), 0D)
            d.UnitName = If(row.Cells(UnitColumn.Index).Value Is Nothing, "", row.Cells(UnitColumn.Index).Value.ToString)
            d.Price = If(IsNumeric(row.Cells(PriceColumn.Index).Value), CDec(row.Cells(PriceColumn.Index).Value), 0D)
            d.Discount = If(row.Cells(DiscountColumn.Index).Value Is Nothing, "", row.Cells(DiscountColumn.Index).Value.ToString)
            d.DiscountValue = If(IsNumeric(row.Cells(DiscountValueColumn.Index).Value), CDec(row.Cells(DiscountValueColumn.Index).Value), 0D)
            d.Total = If(IsNumeric(row.Cells(SubTotalColumn.Index).Value), CDec(row.Cells(SubTotalColumn.Index).Value), 0D)
            ' A line counts as taxable only when the order does too.
            d.IsTaxable = IsTaxableCheckBox.Checked AndAlso CBool(row.Cells(IsTaxableColumn.Index).Value)
            d.IsClosed = CBool(row.Cells(IsClosedColumn.Index).Value)
            d.WarehouseNo = If(row.Cells(WarehouseColumn.Index).Value Is Nothing, Nothing, row.Cells(WarehouseColumn.Index).Value.ToString)
            If row.Cells(PQNoColumn.Index).Value IsNot Nothing AndAlso row.Cells(PQNoColumn.Index).Value.ToString.Trim <> "" Then
                d.PurchaseRequisitionNo = row.Cells(PQNoColumn.Index).Value.ToString
                d.PurchaseRequisitionDetailNo = CStr(row.Cells(PQDetailNoColumn.Index).Value)
            End If
            If row.Cells(SONoColumn.Index).Value IsNot Nothing AndAlso row.Cells(SONoColumn.Index).Value.ToString.Trim <> "" Then
                d.SalesOrderNo = row.Cells(SONoColumn.Index).Value.ToString
                d.SalesOrderDetailNo = CStr(row.Cells(SODetailNoColumn.Index).Value)
            End If
            Dim p As Product = TryCast(row.Cells(ProductIDColumn.Index).Tag, Product)
            ' The serial cell's Tag supplies combination rows for combination products and serial
            ' records for other controlled products; a Tag of any other type is ignored.
            If p IsNot Nothing AndAlso row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                If p.ProductControlTypeNo = EnumProductControlType.Combination AndAlso TypeOf row.Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                    For Each r As DataRow In CType(row.Cells(SerialNumberColumn.Index).Tag, DataTable).Rows
                        combinations.Add(New PurchaseOrderDetailCombination With {.PurchaseOrderNo = item.PurchaseOrderNo, .PurchaseOrderDetailNo = d.PurchaseOrderDetailNo,
                                                                                  .CombinationNo = CLng(r(DbColumns.CombinationNo)), .Qty = CDec(r(DbColumns.Qty))})
                    Next
                ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl AndAlso TypeOf row.Cells(SerialNumberColumn.Index).Tag Is List(Of ProductSerialNumberInherit) Then
                    For Each sn In CType(row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        ' Serial records are restamped with the new detail and order numbers
                        ' before being saved.
                        sn.DetailNo = d.PurchaseOrderDetailNo
                        sn.RefNo = item.PurchaseOrderNo
                        serials.Add(sn)
                    Next
                End If
            End If
            details.Add(d)
        Next
        If details.Count = 0 Then
            MessageBox.ShowPurchaseOrderDetailWarning()
            Exit Sub
        End If

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        If _State = StatusForm.Add Then
            result = SQL.SavePurchaseOrderWithSP(item, details, serials, combinations, oldxml, True)
        Else
            ' The stored order is deleted first, and the save runs only when the delete succeeds.
            ' A failed delete therefore skips the save and reports failure.
            result = SQL.DeletePurchaseOrderWithSP(New List(Of PurchaseOrder) From {_EditedObject}, oldxml, False) AndAlso
                     SQL.SavePurchaseOrderWithSP(item, details, serials, combinations, oldxml, False)
        End If
        If Not result Then
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If
        ' Printing happens only after a successful save. Save-and-next asks before clearing the
        ' form for a new order; any other outcome closes the form with OK.
        If IsPrint Then Print(False, item.PurchaseOrderNo)
        If IsNext AndAlso MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub
End Class
