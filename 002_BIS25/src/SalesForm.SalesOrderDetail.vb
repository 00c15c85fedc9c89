' Runs the sales form's line grid and header: per-line dialogs for combination, serial-number and
' voucher entry and for notes, customer defaults and tax, two-way discount percent/amount sync,
' lookup of an existing sale by its number, and copying open sales-order lines into the grid. Each
' grid row keeps extra state in cell Tags: serials, vouchers or a combination DataTable in the
' serial cell, note text in the description cell, and the source order in the ID cell. The
' form-wide lists AllRowSN and AllRowVoucher gather entries across rows, so each dialog can see
' what other rows already hold. After a row's quantity changes, CalculateRow runs before
' CalculateTotal.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports DevExpress.XtraReports.UI
Imports IxroRel.Control
Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The product comes from the Tag of the product cell, and a row without one does nothing. The
    ''' serial-cell branch ends with Exit Sub, so a click is handled by one branch at most.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim selectedProduct = CType(VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)
            If selectedProduct IsNot Nothing Then
                If selectedProduct.ProductControlTypeNo = EnumProductControlType.Kombinasi Then
                    Dim comb As New CombinationForms
                    comb.Product = selectedProduct
                    ' Any existing combination DataTable is handed to the dialog so editing starts
                    ' from the row's current entries. On OK the Tag is replaced and the quantity
                    ' becomes the dialog's Total.
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            comb.dt = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If
                    If comb.ShowDialog = DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = comb.dt
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = comb.Total
                        CalculateRow(e.RowIndex, Nothing)
                        CalculateTotal()
                    End If

                    comb.Dispose()
                ElseIf selectedProduct.ProductControlTypeNo = EnumProductControlType.MultiItemSN Or selectedProduct.ProductControlTypeNo = EnumProductControlType.SingleItemSN Then
                    Dim serialForm As New SerialNumberForm
                    serialForm.Product = selectedProduct
                    serialForm.IsIn = False
                    ' DetailNo is passed only when the row already has a detail number, which rows
                    ' loaded from a saved document or an order carry.
                    If VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value IsNot Nothing Then
                        serialForm.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value.ToString
                    End If
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        ' A DataTable in this Tag is the combination format, so it is not passed
                        ' on as a serial list.
                        If Not TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            serialForm.RowSN = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If
                    ' The other rows' serials are this row's entries removed from the shared list,
                    ' matched by List.Contains. On OK the dialog's result is appended, so the
                    ' shared list gains no duplicates. Example: shared {A,B,C}, row {B}, others
                    ' {A,C}; the dialog returns {B,D}, so the shared list becomes {A,C,B,D}. On
                    ' Cancel the shared list is left unchanged.
                    Dim otherRowsSN = AllRowSN.ToList
                    If serialForm.RowSN IsNot Nothing Then
                        otherRowsSN = otherRowsSN.Where(Function(hh) Not serialForm.RowSN.Contains(hh)).Select(Function(hh) hh).ToList
                    End If
                    ' The dialog receives the full shared list, including this row's own serials.
                    serialForm.AllRowSN = AllRowSN
                    If serialForm.ShowDialog = DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = serialForm.RowSN
                        ' Row quantity is the sum of each serial entry's Qty, not the number of
                        ' entries.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = serialForm.RowSN.Sum(Function(x) x.Qty)
                        otherRowsSN.AddRange(serialForm.RowSN)
                        AllRowSN = otherRowsSN
                        CalculateRow(e.RowIndex, Nothing)
                        CalculateTotal()
                    End If
                    serialForm.Dispose()
                ElseIf selectedProduct.ProductControlTypeNo = EnumProductControlType.Voucher Then
                    Dim voucherForm As New InputVoucherForm
                    voucherForm.AllRowSN = AllRowVoucher
                    voucherForm.Product = selectedProduct
                    voucherForm.IsIn = False
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        ' The stored voucher list is copied with ToList, so the dialog edits a
                        ' separate list and a cancelled dialog leaves the Tag's list as it was.
                        voucherForm.RowSN = CType(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of VoucherInherit)).ToList
                    End If
                    ' Same rebuild as for serials: the other rows' vouchers plus this row's result
                    ' on OK replace AllRowVoucher.
                    Dim otherRowsVouchers = AllRowVoucher.ToList
                    If voucherForm.RowSN IsNot Nothing Then
                        otherRowsVouchers = otherRowsVouchers.Where(Function(hh) Not voucherForm.RowSN.Contains(hh)).Select(Function(hh) hh).ToList
                    End If
                    voucherForm.AllRowSN = AllRowVoucher.ToList
                    If voucherForm.ShowDialog = DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = voucherForm.RowSN
                        ' For vouchers, the quantity is the number of vouchers chosen.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = voucherForm.RowSN.Count
                        otherRowsVouchers.AddRange(voucherForm.RowSN)
                        AllRowVoucher = otherRowsVouchers
                        CalculateRow(e.RowIndex, Nothing)
                        CalculateTotal()
                    End If
                    voucherForm.Dispose()
                End If
            End If
            Exit Sub
        End If
        ' The full note text is kept in the Tag while the cell shows only the marker "Note".
        ' Whitespace-only text clears both the Tag and the cell.
        If e.ColumnIndex = DescriptionColumn.Index Then
            Dim RemarksForm = New RemarksForm
            If VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag IsNot Nothing Then
                RemarksForm.RemarksMultiTypeTextBox.Text = VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
            End If
            If RemarksForm.ShowDialog() = DialogResult.OK Then
                If RemarksForm.RemarksMultiTypeTextBox.Text.Trim <> "" Then
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = RemarksForm.RemarksMultiTypeTextBox.Text
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Note"
                Else
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = Nothing
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                End If
            End If
            RemarksForm.Dispose()
            Exit Sub
        End If

    End Sub

    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles CustomerMultiColumnComboBox.SelectedValueChanged
        ' The cached customer tax is cleared first, so a value left from the previous customer
        ' never stays behind.
        _CustomerTax = Nothing

        If CustomerMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Dim selectedCustomer = CType(CustomerMultiColumnComboBox.SelectedItem, Customer)

            CurrencyMultiColumnComboBox.SelectedValue = selectedCustomer.CurrencyNo
            ' Tax is loaded only when the customer has a tax number, the form is taxable, and the
            ' calculation type is per item. A customer with a tax number on an untaxed form leaves
            ' the tax boxes as they are.
            If selectedCustomer.TaxNo IsNot Nothing Then
                If IsTaxableCheckBox.Checked = True Then
                    If selectedCustomer.TaxCalcTypeNo = EnumTaxCalcType.TaxItem Then
                        ' A tax number with no matching record shows a rate of 0 and leaves the
                        ' cached tax as Nothing.
                        Dim stax = SQL.SelectObject(Of Tax)(DbColumns.TaxNo, selectedCustomer.TaxNo.Value, "")
                        _CustomerTax = stax
                        If stax IsNot Nothing Then
                            TaxMultiTypeTextBox.Text = stax.TaxValue.ToString(DecimalFormat)
                        Else
                            TaxMultiTypeTextBox.Text = "0"
                        End If
                    Else
                        _CustomerTax = Nothing
                        TaxValueMultiTypeTextBox.Text = ""
                        TaxMultiTypeTextBox.Text = ""
                    End If
                End If
            Else
                _CustomerTax = Nothing
                TaxValueMultiTypeTextBox.Text = ""
                TaxMultiTypeTextBox.Text = ""
            End If
            ' Each account is overwritten only when the customer has one, so a customer without a
            ' value keeps whatever was selected before.
            If selectedCustomer.ARAccountNo IsNot Nothing Then
                ARAccountMultiColumnComboBox.SelectedValue = selectedCustomer.ARAccountNo
            End If
            If selectedCustomer.ForeignExchangeAccountNo IsNot Nothing Then
                RealizeAccountMultiColumnComboBox.SelectedValue = selectedCustomer.ForeignExchangeAccountNo
            End If
            If selectedCustomer.SalesDiscountAccountNo IsNot Nothing Then
                SalesDiscountMultiColumnComboBox.SelectedValue = selectedCustomer.SalesDiscountAccountNo
            End If

            ' Terms are set unconditionally, then the totals are redone for the new tax and
            ' currency.
            TermsMultiColumnComboBox.SelectedValue = selectedCustomer.TermNo
            CalculateTotal()
        Else
            ' With no customer, only the currency is cleared; the other fields keep their values.
            CurrencyMultiColumnComboBox.SelectedIndex = -1
        End If
    End Sub

    Private Sub IsTaxableCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles IsTaxableCheckBox.CheckedChanged
        ' Per-line taxable flags can be edited only while the document is taxable.
        IsTaxableColumn.ReadOnly = Not IsTaxableCheckBox.Checked
        If Not IsTaxableCheckBox.Checked Then
            TaxValueMultiTypeTextBox.Text = ""
            TaxMultiTypeTextBox.Text = ""
        Else
            ' Re-checking reruns the customer handler to reload tax from the selected customer;
            ' that handler ignores its sender and event arguments.
            SupplierMultiColumnComboBox_SelectedValueChanged(Nothing, Nothing)
        End If
        CalculateTotal()
    End Sub

    Private Sub DiscountMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles DiscountMultiTypeTextBox.TextChanged
        ' The two discount handlers write to each other's box, and the focus checks stop the loop.
        ' Typing in the percent box updates the amount, and the amount handler then sees the
        ' percent box focused and does nothing.
        If Not DiscountValueMultiTypeTextBox.Focused Then
            Dim subtotal As Decimal = 0
            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then
                subtotal = SubTotalMultiTypeTextBox.TextToDecimal
            End If
            ' The amount is worked out from the percent box against the current subtotal; an empty
            ' subtotal counts as 0.
            DiscountValueMultiTypeTextBox.Text = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, subtotal).ToString(DecimalFormat)
            CalculateTotal()
        End If
    End Sub

    Private Sub DiscountValueMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles DiscountValueMultiTypeTextBox.TextChanged
        If Not DiscountMultiTypeTextBox.Focused Then
            Dim otherdisc As Decimal = 0
            Dim subtotal As Decimal = 0
            If DiscountValueMultiTypeTextBox.Text.Trim <> "" Then
                otherdisc = DiscountValueMultiTypeTextBox.TextToDecimal
            End If
            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then
                subtotal = SubTotalMultiTypeTextBox.TextToDecimal
            End If
            Dim discountFromPercent As Decimal = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, subtotal)
            ' If the current percent already gives the typed amount, the percent text is left
            ' alone rather than rewritten.
            If discountFromPercent = otherdisc Then
            ElseIf subtotal = 0 Then
                DiscountMultiTypeTextBox.Text = ""
            Else
                ' Example: amount 30 on subtotal 200 gives 15. The value is written unformatted,
                ' so a division such as 10/3 can leave a long decimal.
                DiscountMultiTypeTextBox.Text = ((otherdisc / subtotal) * 100).ToString()
            End If
            CalculateTotal()
        End If
    End Sub

    Private Sub FindData()
        ' In Edit, a number matching the loaded sale (case and spaces ignored) is skipped, so
        ' losing focus after Enter does not reload the same sale. View with a user log is never
        ' reloaded.
        If _State = StatusForm.Edit Then
            If _EditedObject.SalesID.ToUpper.Trim = SalesNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                Exit Sub
            End If
        End If

        ' A number with no matching sale does nothing, and no message is shown.
        Dim tt = SQL.SelectObject(Of Sales)(DbColumns.SalesID, SalesNoMultiTypeTextBox.Text, "")
        If tt IsNot Nothing Then
            ' With the CreatedBy filter, only invoices created by the logged-in user open. The name
            ' match ignores case.
            If SQL.LoginRole.FilterSalesMethodNo = EnumFilterSalesMethod.CreatedBy Then
                If tt.CreatedBy.ToUpper = SQL.LoginUser.UserName.ToUpper Then
                    ' Status is set before LoadData, and the loaded sale is kept as the edited
                    ' object.
                    Status = StatusForm.Edit
                    _EditedObject = tt
                    LoadData(tt, False)
                Else
                    MessageBox.ShowDataNothingWarning()
                End If
            Else
                Status = StatusForm.Edit
                _EditedObject = tt
                LoadData(tt, False)
            End If
        End If
    End Sub
    Private Sub AdjustmentNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles SalesNoMultiTypeTextBox.KeyPress
        ' Both Enter and losing focus trigger the lookup; the Edit check in FindData keeps the
        ' second trigger harmless.
        If e.KeyChar = Chr(Keys.Enter) Then
            FindData()
        End If
    End Sub
    Private Sub AdjustmentNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles SalesNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    ''' <summary>
    ''' Appends one grid row for an order line and returns it. The product comes from the preloaded
    ''' list when one is given, otherwise from a database lookup. UpdateRow fills the product fields
    ''' first, and the order's own values are then written over them.
    ''' </summary>
    Private Function LoadSODetail(dets As SalesOrderDetail, dtcomb As DataTable, SNList As List(Of BISFramework.ProductSerialNumberInherit), ProductList As List(Of Product), ProductDet As List(Of ProductDetail), ProductUnit As List(Of ProductUnit), PO As SalesOrder, IsParent As Boolean) As DataGridViewRow
        Dim ss As Integer = VDataGridView1.Rows.Add
        Dim newrow As DataGridViewRow = VDataGridView1.Rows(ss)
        Dim product As Product = Nothing
        If ProductList IsNot Nothing Then
            product = ProductList.Where(Function(hh) hh.ProductNo = dets.ProductNo).FirstOrDefault
        Else
            product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, dets.ProductNo, "")
        End If
        ' Visibility is set only for child rows; parent rows stay as added.
        If Not IsParent Then
            GlobalModule.SetRowVisibility(product, newrow)
        End If
        UpdateRow(ss, product, ProductList, ProductDet, ProductUnit, False)
        If PO IsNot Nothing Then
            newrow.Cells(IDColumn.Index).Value = PO.SalesOrderID
            newrow.Cells(IDColumn.Index).Tag = PO
        End If
        newrow.Cells(PurchaseOrderNoColumn.Index).Value = dets.SalesOrderNo
        newrow.Cells(PurchaseOrderDetailNoColumn.Index).Value = dets.SalesOrderDetailNo

        ' Only the quantity still open is copied: 10 ordered and 4 shipped gives 6.
        newrow.Cells(QtyColumn.Index).Value = (dets.Qty - dets.QtyShipped)
        newrow.Cells(PriceColumn.Index).Value = dets.Price
        newrow.Cells(UnitColumn.Index).Value = dets.UnitName
        newrow.Cells(DiscountColumn.Index).Value = dets.Discount
        newrow.Cells(IsTaxableColumn.Index).Value = dets.IsTaxable
        newrow.Cells(WarehouseColumn.Index).Value = dets.WarehouseNo

        newrow.Cells(WeightColumn.Index).Value = dets.Weight
        newrow.Cells(LengthColumn.Index).Value = dets.Length
        newrow.Cells(WidthColumn.Index).Value = dets.Width
        newrow.Cells(HeightColumn.Index).Value = dets.Height
        ' The row total is computed before any serial or combination data is attached.
        CalculateRow(newrow.Index, Nothing)
        If product.ProductControlTypeNo = EnumProductControlType.SingleItemSN Or
            product.ProductControlTypeNo = EnumProductControlType.MultiItemSN Then
            ' Serial lines are read per order-detail number and also added to the shared serial
            ' list, so later dialogs treat them as taken.
            Dim orderLineSerials = SQL.SelectSerialNumberBySODetailNo(dets.SalesOrderDetailNo)
            newrow.Cells(SerialNumberColumn.Index).Tag = orderLineSerials
            If orderLineSerials IsNot Nothing Then
                AllRowSN.AddRange(orderLineSerials)
            End If
        ElseIf product.ProductControlTypeNo = EnumProductControlType.Voucher Then

        ElseIf product.ProductControlTypeNo = EnumProductControlType.Kombinasi Then
            ' Combination entries for this line are picked from the preloaded table by detail
            ' number and copied into a new DataTable for the Tag. With no match, the Tag is left
            ' empty.
            Dim row = dtcomb.Select(DbColumns.SalesOrderDetailNo & "='" & dets.SalesOrderDetailNo & "'")
            If row.Length > 0 Then
                newrow.Cells(SerialNumberColumn.Index).Tag = row.CopyToDataTable
            End If
            row = Nothing
        End If

        Return newrow
    End Function
    Private Sub BrowsePOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowsePOToolStripMenuItem.Click
        ' A customer is required because the order browser is filtered by the customer's number.
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowCustomerWarning()
            Exit Sub
        End If

        Dim VFForm = New MultiSelectForm
        VFForm.WhereNo = CustomerMultiColumnComboBox.SelectedValue.ToString
        VFForm.BrowseType = MultiSelectForm.BrowseTypes.SO
        ' The previously chosen orders go to the dialog as its source; on OK the list is replaced
        ' by the checked orders.
        VFForm.Source = _SelectedPO
        If VFForm.ShowDialog() = DialogResult.OK Then
            _SelectedPO.Clear()
            _SelectedPO.AddRange(VFForm.CheckedObjects.ToArray())
            ' New rows are appended after any rows already in the grid.
            For idx As Integer = 0 To _SelectedPO.Count - 1
                Dim sPo = _SelectedPO(idx)
                ' One stored-procedure call returns a mixed list of objects, which is split by
                ' type below.
                Dim dd = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.salesorderdetail, sPo, "")
                Dim dt = dd.OfType(Of SalesOrderDetail).ToList
                ' Only lines with quantity still to ship are kept.
                dt = dt.Where(Function(hh) hh.QtyShipped < hh.Qty).Select(Function(hh) hh).ToList
                ' Top-level lines are those without a parent line. Their children are looked up in
                ' the filtered list so that fully shipped children are left out.
                Dim newDetail = dt.Where(Function(hh) hh.Qty > hh.QtyShipped AndAlso hh.ParentSalesOrderDetailNo Is Nothing).Select(Function(hh) hh).ToList
                ' Single quotes in the order number are doubled so it stays a valid SQL string
                ' literal.
                Dim dtcomb = SQL.SelectInherit(EnumSelectInheritType.SalesOrderCombinationView, " WHERE " & DbTable.SalesOrder & "." & DbColumns.SalesOrderNo & "='" & sPo.Replace("'", "''") & "'", False)
                Dim SNs = dd.OfType(Of ProductSerialNumberInherit).ToList()

                Dim listproduct = dd.OfType(Of Product).ToList
                Dim listproductunit = dd.OfType(Of ProductUnit).ToList
                Dim listdetprod = dd.OfType(Of ProductDetail).ToList
                Dim PO = dd.OfType(Of SalesOrder).FirstOrDefault
                For Each dets In newDetail
                    Dim iPODet = dets
                    ' Each top line is first added as a parent row.
                    Dim newrow = LoadSODetail(dets, dtcomb, SNs, listproduct, listdetprod, listproductunit, PO, True)
                    Dim prodDet = listdetprod
                    ' The order's lines under it are then added as its child rows, as the order
                    ' holds them. Each child is tied to the parent through the product details that
                    ' list this product as a component.
                    Dim listDetail = dt.Where(Function(hh) hh.ParentSalesOrderDetailNo = iPODet.SalesOrderDetailNo).Select(Function(hh) hh).ToList
                    prodDet = prodDet.Where(Function(hh) hh.ItemNo = iPODet.ProductNo).Select(Function(hh) hh).ToList

                    For Each PODet In listDetail
                        Dim newrow2 = LoadSODetail(PODet, dtcomb, SNs, listproduct, listdetprod, listproductunit, PO, False)
                        ' The child row is tied to its parent row through the product details that
                        ' name the parent's product as the item.
                        SetReadonly(newrow2, newrow, prodDet)
                        ' Children get zero price and subtotal after LoadSODetail's row
                        ' calculation, so the price stays on the parent line only.
                        newrow2.Cells(PriceColumn.Index).Value = 0
                        newrow2.Cells(SubTotalColumn.Index).Value = 0
                    Next
                Next
            Next
            ' Totals are recomputed once, after every selected order has been loaded.
            CalculateTotal()
        End If
        VFForm.Dispose()
    End Sub

End Class
