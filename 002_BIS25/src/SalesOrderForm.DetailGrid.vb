' Wires the sales-order detail grid and its header controls so that edits to products, quantities,
' prices, discounts and tax keep row amounts and the order total current. A product ID entered in
' a cell, or picked through the cell's browse button, fills the row through UpdateRow, then
' CalculateRow and CalculateTotal run in that order. Child rows point to their parent row object
' in ParentColumn and follow its quantity, warehouse and taxable flag. The IsTextButtonClicked
' flag is shared between the browse handler and CellEndEdit, AllRowSN collects serial numbers
' across all rows, and _State with _EditedObject decide whether FindData reloads an order.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports IxroRel.Formating
Imports IxroRel.GlobalFunction
Imports IxroRel.Report

Partial Public Class SalesOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Neither case sets e.Cancel, so every cell edit is allowed to begin.
    ''' </summary>
    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        Select Case e.ColumnIndex
            Case ProductIDColumn.Index
                Exit Sub
            Case UnitColumn.Index

        End Select

    End Sub

    ''' <summary>
    ''' Combo cells are switched to DropDown style so the user can type into them, and the typed
    ''' text gets suggestions drawn from the combo's own items.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf (e.Control) Is DataGridViewComboBoxEditingControl Then
            Dim ComboCell As DataGridViewComboBoxEditingControl = e.Control
            ComboCell.DropDownStyle = ComboBoxStyle.DropDown
            ComboCell.DropDownStyle = ComboBoxStyle.DropDown
            ComboCell.AutoCompleteMode = AutoCompleteMode.Suggest
            ComboCell.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub
    ''' <summary>
    ''' The browse button in a product ID cell opens the product browser, and on OK it fills the row
    ''' from the chosen object instead of from typed text. The dialog is disposed whether or not OK
    ''' was pressed.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        Select Case e.ColumnIndex
            Case ProductIDColumn.Index
                Dim bsf As New BrowseForm
                bsf.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
                If bsf.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Set before EndEdit so that CellEndEdit skips the lookup by typed ID, since
                    ' the row is filled here from the browsed product. The flag is cleared again
                    ' after EndEdit.
                    IsTextButtonClicked = True
                    ' EndEdit commits the cell and raises CellEndEdit, which reads the flag set
                    ' just above.
                    VDataGridView1.EndEdit()
                    IsTextButtonClicked = False
                    ' The current cell is marked dirty for the duration of UpdateRow and reset
                    ' afterwards, the same bracket CellEndEdit uses.
                    VDataGridView1.NotifyCurrentCellDirty(True)
                    UpdateRow(e.RowIndex, bsf.SelectedObject, Nothing, Nothing, Nothing, True)
                    VDataGridView1.NotifyCurrentCellDirty(False)
                    CalculateRow(e.RowIndex)
                    CalculateTotal()
                End If
                bsf.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Deletion is asked for first only when ConfirmDeleteRow is set, and answering No cancels it.
    ''' In both branches, while an existing order is being edited, a row whose QtyReceived cell
    ''' holds a value above zero cannot be deleted. For example, "3" gives CDec 3 &gt; 0, so the
    ''' delete is cancelled, while "0", a blank or Nothing lets it through.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = MsgBoxResult.No Then
                e.Cancel = True
            Else
                ' The received-quantity check runs only after the user has agreed to delete.
                If _State = StatusForm.Edit Then
                    If e.Row.Cells(QtyReceivedColumn.Index).Value IsNot Nothing Then
                        If e.Row.Cells(QtyReceivedColumn.Index).Value.ToString.Trim <> "" Then
                            If CDec(e.Row.Cells(QtyReceivedColumn.Index).Value) > 0 Then
                                e.Cancel = True
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' The same received-quantity check applies without a prompt.
            If _State = StatusForm.Edit Then
                If e.Row.Cells(QtyReceivedColumn.Index).Value IsNot Nothing Then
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
    ''' For the product ID column, a Nothing or blank value does nothing. Otherwise the typed ID is
    ''' upper-cased and looked up, unless the browse button already filled the row. Quantity, price,
    ''' discount, tax and dimension edits recompute the row and the total, and warehouse edits only
    ''' propagate to child rows.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit

        If e.ColumnIndex = ProductIDColumn.Index Then  'ProductNo Column
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then

            Else
                If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then

                Else
                    If Not IsTextButtonClicked Then
                        Dim p As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                        ' A lookup miss also takes this branch, so UpdateRow receives Nothing as
                        ' the product. Only a found Service product is rejected.
                        If p Is Nothing OrElse p.ProductTypeNo <> EnumProductType.Service Then
                            VDataGridView1.NotifyCurrentCellDirty(True)
                            UpdateRow(e.RowIndex, p, Nothing, Nothing, Nothing, True)
                            VDataGridView1.NotifyCurrentCellDirty(False)
                            CalculateRow(e.RowIndex)
                            CalculateTotal()
                        Else
                            VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value = Nothing
                            ' Removal is posted with BeginInvoke so that it runs after this
                            ' handler returns, since the grid is still inside its end-edit cycle
                            ' for this row.
                            Me.BeginInvoke(New Action(Of DataGridViewRow)(AddressOf VDataGridView1.Rows.Remove), VDataGridView1.CurrentRow)
                        End If
                    End If
                    ' The flag is cleared on every non-blank path, including lookups done here.
                    IsTextButtonClicked = False
                End If
            End If
        ElseIf (e.ColumnIndex = QtyColumn.Index) Or (e.ColumnIndex = PriceColumn.Index) Or (e.ColumnIndex = DiscountColumn.Index) Or (e.ColumnIndex = IsTaxableColumn.Index) Or (e.ColumnIndex = WeightColumn.Index) Or (e.ColumnIndex = LengthColumn.Index) Or (e.ColumnIndex = WidthColumn.Index) Or (e.ColumnIndex = HeightColumn.Index) Then
            ' The row is recomputed before the total, and child rows then take the parent's new
            ' quantity and taxable flag.
            CalculateRow(e.RowIndex)
            CalculateTotal()
            UpdateChildRow(e.RowIndex)
        ElseIf (e.ColumnIndex = WarehouseColumn.Index) Then
            UpdateChildRow(e.RowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Removes every row whose ParentColumn value is the given row object, comparing by reference.
    ''' The index advances only when a row is kept, because Remove shifts the later rows down.
    ''' Example: with [P, C1, C2, X] and parent P, ind 0 skips P; C1 is removed, so ind 1 now holds
    ''' C2, which is removed too; X is kept, and ind 2 ends the loop. Only direct children are
    ''' matched.
    ''' </summary>
    Private Sub DeleteChildRow(re As DataGridViewRow)
        Dim ind As Integer = 0
        Dim row As DataGridViewRow = re
        While (True)
            If ind > VDataGridView1.Rows.Count - 1 Then
                Exit Sub
            Else
                Dim r As DataGridViewRow = VDataGridView1.Rows(ind)
                If r Is row Then
                    ind += 1
                ElseIf r.Cells(ParentColumn.Index).Value Is row Then
                    VDataGridView1.Rows.Remove(r)
                Else
                    ind += 1
                End If
            End If
        End While
    End Sub
    ''' <summary>
    ''' Each child row of the given row that carries a ProductDetail gets a quantity of pd.Qty times
    ''' the parent quantity, plus the parent's warehouse and taxable flag. For example, a detail Qty
    ''' of 2 and a parent quantity of 5 give a child quantity of 10. Child rows without a
    ''' ProductDetail are left untouched.
    ''' </summary>
    Private Sub UpdateChildRow(RowIdx As Integer)
        Dim re As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row Is re Then
                'skip current row
            Else
                If row.Cells(ParentColumn.Index).Value Is re Then
                    If row.Cells(ProductDetailColumn.Index).Value IsNot Nothing Then
                        Dim pd As ProductDetail = CType(row.Cells(ProductDetailColumn.Index).Value, ProductDetail)
                        row.Cells(QtyColumn.Index).Value = pd.Qty * CDec(re.Cells(QtyColumn.Index).Value)
                        row.Cells(WarehouseColumn.Index).Value = re.Cells(WarehouseColumn.Index).Value
                        row.Cells(IsTaxableColumn.Index).Value = re.Cells(IsTaxableColumn.Index).Value
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clicking the serial-number cell opens a dialog chosen by the product's control type.
    ''' Combination products keep a DataTable in the cell Tag, while serial or lot products keep a
    ''' list of serial numbers there. The product itself is read from the product ID cell's Tag.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim p As Product = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            If p IsNot Nothing Then

                If p.ProductControlTypeNo = EnumProductControlType.Combination Then 'Combination
                    Dim cbn As New CombinationForms
                    cbn.Product = p
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If TypeOf (VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag) Is DataTable Then
                            cbn.dt = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If

                    ' On OK, the edited table replaces the Tag, and the row quantity becomes the
                    ' dialog's total.
                    If cbn.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = cbn.dt
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = cbn.Total
                        CalculateRow(e.RowIndex)
                        CalculateTotal()
                    End If

                    cbn.Dispose()
                ElseIf (p.ProductControlTypeNo = EnumProductControlType.SNControl) Or (p.ProductControlTypeNo = EnumProductControlType.ExpControl) Then 'serial and lot

                    Dim sf As New SerialNumberForm
                    sf.Product = p
                    ' IsIn False opens the dialog for outgoing stock.
                    sf.IsIn = False
                    If VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value IsNot Nothing Then
                        sf.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value.ToString
                    End If
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If Not TypeOf (VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag) Is DataTable Then
                            sf.RowSN = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If
                    ' DSN starts as a copy of all rows' serials, with this row's earlier picks
                    ' removed by ProductSerialNumberNo, so that the new picks replace them rather
                    ' than adding twice. Example: AllRowSN {A,B,C} and this row held {B} give DSN
                    ' {A,C}; picking {B,D} makes AllRowSN {A,C,B,D}.
                    Dim DSN As List(Of ProductSerialNumberInherit) = AllRowSN.ToList

                    If Not sf.RowSN Is Nothing Then
                        DSN = (From item In DSN Where sf.RowSN.Where(Function(x) x.ProductSerialNumberNo = item.ProductSerialNumberNo).Count = 0).ToList
                    End If

                    ' The dialog still receives the full list, including this row's own current
                    ' entries.
                    sf.AllRowSN = AllRowSN

                    If sf.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = sf.RowSN
                        ' The row quantity becomes the sum of the picked serials' quantities.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = sf.RowSN.Sum(Function(x) x.Qty)

                        DSN.AddRange(sf.RowSN)
                        AllRowSN = DSN
                        CalculateRow(e.RowIndex)

                        CalculateTotal()

                        ' DefaultSerialNumber is set to this row's list when the dialog grid has
                        ' at least one committed row.
                        For Each row As DataGridViewRow In sf.VDataGridView1.Rows
                            If Not row.IsNewRow Then
                                Dim l As List(Of ProductSerialNumberInherit) = sf.RowSN
                                DefaultSerialNumber = l
                            End If
                        Next
                    End If
                    sf.Dispose()
                End If
            End If
        End If
    End Sub
    Private Sub SupplierMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CustomerMultiColumnComboBox.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Selecting a customer fills currency, ship-to address and terms from that customer. The tax
    ''' rate is looked up only while the taxable box is checked, and shows "0" when no Tax record
    ''' matches. A customer without a TaxNo clears both tax fields, and clearing the selection
    ''' clears the currency.
    ''' </summary>
    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles CustomerMultiColumnComboBox.SelectedValueChanged
        If CustomerMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Dim s As Customer = CType(CustomerMultiColumnComboBox.SelectedItem, Customer)
            CurrencyMultiColumnComboBox.SelectedValue = s.CurrencyNo

            ShipToMultiTypeTextBox.Text = s.Address

            TermsMultiColumnComboBox.SelectedValue = s.TermNo
            If s.TaxNo IsNot Nothing Then
                If IsTaxableCheckBox.Checked Then
                    Dim t As Tax = SQL.SelectObject(Of Tax)(DbColumns.TaxNo, s.TaxNo.Value, "")
                    If t IsNot Nothing Then
                        TaxMultiTypeTextBox.Text = t.TaxValue.ToString(DecimalFormat)
                    Else
                        TaxMultiTypeTextBox.Text = "0"
                    End If
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                TaxMultiTypeTextBox.Text = ""
            End If
            TermsMultiColumnComboBox.SelectedValue = s.TermNo
            CalculateTotal()
        Else
            CurrencyMultiColumnComboBox.SelectedIndex = -1
        End If
    End Sub
    ''' <summary>
    ''' Taxable cells are editable only while the box is checked. Checking it reruns the customer
    ''' handler to reload the tax rate, and unchecking it clears the tax fields; the total is
    ''' recomputed either way.
    ''' </summary>
    Private Sub IsTaxableCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles IsTaxableCheckBox.CheckedChanged
        IsTaxableColumn.ReadOnly = Not IsTaxableCheckBox.Checked
        If Not IsTaxableCheckBox.Checked Then
            TaxValueMultiTypeTextBox.Text = ""
            TaxMultiTypeTextBox.Text = ""
        Else
            SupplierMultiColumnComboBox_SelectedValueChanged(Nothing, Nothing)
        End If
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' The percentage drives the discount amount computed from the current subtotal. The Focused
    ''' test skips this when the user is typing in the amount box, whose own handler writes the
    ''' percentage, so the two boxes do not keep rewriting each other.
    ''' </summary>
    Private Sub DiscountMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles DiscountMultiTypeTextBox.TextChanged
        If Not DiscountValueMultiTypeTextBox.Focused Then
            Dim SubTotal As Decimal = 0
            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then
                SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
            End If
            DiscountValueMultiTypeTextBox.Text = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, SubTotal).ToString(DecimalFormat)
            CalculateTotal()
        End If
    End Sub

    ''' <summary>
    ''' The amount drives the percentage, as Discount / SubTotal × 100. For example, 25 on a
    ''' subtotal of 200 gives 12.5. The percentage is left alone when it already yields the same
    ''' amount, and it is cleared when the subtotal is zero, which avoids dividing by zero.
    ''' </summary>
    Private Sub DiscountValueMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles DiscountValueMultiTypeTextBox.TextChanged
        If Not DiscountMultiTypeTextBox.Focused Then
            Dim Discount As Decimal = 0
            Dim SubTotal As Decimal = 0
            If DiscountValueMultiTypeTextBox.Text.Trim <> "" Then
                Discount = DiscountValueMultiTypeTextBox.TextToDecimal
            End If
            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then

                SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
            End If
            Dim s As Decimal = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, SubTotal)

            If s = Discount Then

            ElseIf SubTotal = 0 Then
                DiscountMultiTypeTextBox.Text = ""
            Else
                DiscountMultiTypeTextBox.Text = ((Discount / SubTotal) * 100).ToString(DecimalFormat)
            End If
            CalculateTotal()
        End If
    End Sub

    ''' <summary>
    ''' While editing, the same ID as the loaded order causes no reload, and in view mode with a
    ''' user log loaded no lookup happens at all. A found order switches the form to Edit and loads
    ''' it, and an unknown ID leaves the form as it is.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.SalesOrderID.ToUpper.Trim = PurchaseNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub

            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                Exit Sub
            End If
        End If
        Dim sup As SalesOrder = SQL.SelectObject(Of SalesOrder)(DbColumns.SalesOrderID, PurchaseNoMultiTypeTextBox.Text, "")
        If sup IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = sup
            LoadData(sup)
        Else

        End If
    End Sub
    Private Sub PurchaseNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PurchaseNoMultiTypeTextBox.KeyPress
        ' Enter and losing focus both call FindData. The second call finds the same ID already in
        ' edit and returns early.
        If e.KeyChar = Chr(13) Then
            FindData()
        End If
    End Sub
    Private Sub PurchaseNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles PurchaseNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub FreightMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FreightMultiTypeTextBox.TextChanged
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' This also covers the deferred removal of service rows and rows removed by DeleteChildRow.
    ''' </summary>
    Private Sub VDataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        CalculateTotal()
    End Sub

    Private Sub BrowseSupplierButton_Click(sender As Object, e As EventArgs) Handles BrowseSupplierButton.Click
        Dim bsf As New BrowseForm
        bsf.BrowseType = BrowseForm.BrowseTypes.Customer
        If bsf.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Rebinding with the browsed customer comes before SelectedValue is set. Setting the
            ' value raises SelectedValueChanged, which fills the header fields.
            Binding.RebindingCustomerComboBox(bsf.SelectedObject, Me.CustomerMultiColumnComboBox)
            CustomerMultiColumnComboBox.SelectedValue = CType(bsf.SelectedObject, Customer).CustomerNo
        End If
        bsf.Dispose()
    End Sub

End Class
