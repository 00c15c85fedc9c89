' Handles the sales return form's delivery order browsing, customer selection, tax switching,
' discount entry and grid edits. Chosen delivery order numbers are kept in _SelectedRI. Each
' order's outstanding lines are loaded from a single stored-procedure result and turned into grid
' rows through LoadDODetail. Choosing a customer fills in its default accounts and tax rate. The
' two discount boxes update each other, and each one checks the other's focus so their TextChanged
' handlers do not bounce back and forth. Most handlers finish with CalculateTotal so the totals
' follow every change.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Control
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio.Utils
Partial Public Class SalesReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub BrowseRIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseDOToolStripMenuItem.Click
        ' The customer number is the filter for the delivery order browse, so nothing opens until
        ' a customer is chosen.
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowCustomerWarning()
        Else
            Dim frm As New MultiSelectForm
            frm.WhereNo = SupplierMultiColumnComboBox.SelectedValue.ToString()
            frm.BrowseType = MultiSelectForm.BrowseTypes.DeliveryOrder
            frm.Source = _SelectedRI
            If frm.ShowDialog() = DialogResult.OK Then
                ' On OK the selection is replaced by the dialog's checked order numbers rather
                ' than merged with them.
                _SelectedRI.Clear()
                _SelectedRI.AddRange(frm.CheckedObjects.ToArray())
                For i As Integer = 0 To _SelectedRI.Count - 1
                    Dim RINo As String = _SelectedRI(i)
                    ' One call returns a mixed list of order lines, serial numbers, products,
                    ' units and product details, which the OfType filters below split apart, so
                    ' there is one stored-procedure call per order.
                    Dim source1 As List(Of Object) = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.DeliveryOrderDetail, RINo, "")
                    Dim RIDetail As List(Of DeliveryOrderDetail) = source1.OfType(Of DeliveryOrderDetail).ToList()
                    ' Keeps only lines with an outstanding quantity, e.g. 10 delivered and 10
                    ' returned leaves 0, so the line is skipped.
                    RIDetail = (From detail In RIDetail Where CDec(detail.Qty - detail.QtyReturn) > 0).ToList()
                    ' Single quotes in the order number are doubled so it stays one SQL literal;
                    ' for example, A'1 becomes 'A''1'.
                    Dim tableRI As DataTable = SQL.SelectInherit(EnumSelectInheritType.DeliveryOrderDetailCombinationView, " WHERE " & DbTable.DeliveryOrderDetailCombination & "." & DbColumns.DeliveryOrderNo & "='" & Replace(RINo, "'", "''") & "'", False)
                    Dim SerialNumbers As List(Of ProductSerialNumberInherit) = source1.OfType(Of ProductSerialNumberInherit).ToList
                    Dim listProduct As List(Of Product) = source1.OfType(Of Product).ToList
                    Dim listUnit As List(Of ProductUnit) = source1.OfType(Of ProductUnit).ToList
                    Dim listProductDetail As List(Of ProductDetail) = source1.OfType(Of ProductDetail).ToList
                    For Each item In RIDetail
                        Dim RIDet As DeliveryOrderDetail = item
                        ' True builds the main row for the line, and the three cells below are
                        ' locked so its warehouse, product and unit match the delivery order.
                        Dim row As DataGridViewRow = LoadDODetail(item, tableRI, SerialNumbers, True, listProduct, listProductDetail, listUnit)
                        row.Cells(WarehouseColumn.Index).ReadOnly = True
                        row.Cells(ProductIDColumn.Index).ReadOnly = True
                        row.Cells(UnitColumn.Index).ReadOnly = True
                        ' Other outstanding lines of the same order for the same product are added
                        ' as sub-rows under the main row; the IsNot test keeps the line itself
                        ' out.
                        Dim listPODetail As List(Of DeliveryOrderDetail) = (From detail In source1.OfType(Of DeliveryOrderDetail)()
                                              Where detail IsNot RIDet AndAlso CDec(detail.Qty) - detail.QtyReturn > 0 AndAlso detail.ProductNo = RIDet.ProductNo).ToList()
                        Dim productdetail As List(Of ProductDetail) = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "='" & Replace(RIDet.ProductNo, "'", "''") & "'", -1, "")
                        For Each subItem As DeliveryOrderDetail In listPODetail
                            Dim rowDetail As DataGridViewRow = LoadDODetail(subItem, tableRI, SerialNumbers, False, listProduct, listProductDetail, listUnit)
                            SetReadonly(rowDetail, row, productdetail)
                            ' Sub-rows get zero price and subtotal so CalculateTotal does not
                            ' count that product's value twice.
                            rowDetail.Cells(PriceColumn.Index).Value = 0
                            rowDetail.Cells(SubTotalColumn.Index).Value = 0
                            rowDetail.Cells(WarehouseColumn.Index).ReadOnly = True
                            rowDetail.Cells(ProductIDColumn.Index).ReadOnly = True
                            rowDetail.Cells(UnitColumn.Index).ReadOnly = True
                        Next
                    Next
                Next
                ' Totals are recalculated once after every selected order has been loaded, not
                ' once per row.
                CalculateTotal()
            End If
            ' The dialog is disposed on both the OK and the cancel paths.
            frm.Dispose()
        End If
    End Sub
    Private Sub BrowseCustomerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSupplierButton.Click
        Dim frm As New BrowseForm
        frm.BrowseType = BrowseForm.BrowseTypes.Customer
        If frm.ShowDialog() = DialogResult.OK Then
            ' The combo is rebound with the chosen customer before its number is set, so the value
            ' being selected is among the bound items.
            Binding.RebindingCustomerComboBox(CType(frm.SelectedObject, Customer), SupplierMultiColumnComboBox)
            SupplierMultiColumnComboBox.SelectedValue = CType(frm.SelectedObject, Customer).CustomerNo
        End If
        frm.Dispose()
    End Sub
    Private Sub SupplierMultiColumnComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Each account is only overwritten when the customer has one, so any account already chosen
    ''' stays in place otherwise.
    ''' </summary>
    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        If Not SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            Dim cust As Customer = SupplierMultiColumnComboBox.SelectedItem
            If Not cust.SalesReturnAccountNo Is Nothing Then APAccountMultiColumnComboBox.SelectedValue = cust.SalesReturnAccountNo
            If Not cust.ForeignExchangeAccountNo Is Nothing Then RealizeAccountMultiColumnComboBox.SelectedValue = cust.ForeignExchangeAccountNo
            If Not cust.PaymentDiscountAccountNo Is Nothing Then
                SalesDiscountMultiColumnComboBox.SelectedValue = cust.PaymentDiscountAccountNo
            End If
            ' The rate is only looked up while the form is taxable; a tax number with no matching
            ' Tax record gives a rate of "0". A customer without a tax number clears both tax
            ' boxes.
            If cust.TaxNo.HasValue Then
                If IsTaxableCheckBox.Checked Then
                    Dim Tax As Tax = SQL.SelectObject(Of Tax)(DbColumns.TaxNo, cust.TaxNo, "")
                    If Not Tax Is Nothing Then
                        TaxMultiTypeTextBox.Text = Tax.TaxValue.ToString(DecimalFormat)
                    Else
                        TaxMultiTypeTextBox.Text = "0"
                    End If
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                TaxMultiTypeTextBox.Text = ""
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Keeps the totals right after grid rows are deleted.
    ''' </summary>
    Private Sub VDataGridView1_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        CalculateTotal()
    End Sub
    Private Sub IsTaxableCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsTaxableCheckBox.CheckedChanged
        ' Rows can only be marked taxable while the form itself is taxable.
        IsTaxableColumn.ReadOnly = Not IsTaxableCheckBox.Checked
        If Not IsTaxableCheckBox.Checked Then
            TaxValueMultiTypeTextBox.Text = ""
            TaxMultiTypeTextBox.Text = ""
        Else
            ' Calling the customer handler again reloads the customer's tax rate now that taxing
            ' is on.
            SupplierMultiColumnComboBox_SelectedValueChanged(Nothing, Nothing)
        End If
        CalculateTotal()
    End Sub
    Private Sub VDataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles VDataGridView1.CurrentCellDirtyStateChanged
        If VDataGridView1.IsCurrentCellDirty Then
            ' Commits checkbox clicks at once, so CellValueChanged runs on the click instead of
            ' when the cell loses focus.
            VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    Private Sub VDataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellValueChanged
        ' A row that carries a delivery order number cannot be marked taxable, so its tick is
        ' reset to False.
        If e.ColumnIndex = IsTaxableColumn.Index Then
            If e.RowIndex >= 0 Then
                If Not VDataGridView1.Rows(e.RowIndex).Cells(RINoColumn.Index).Value Is Nothing Then
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False
                    Exit Sub
                End If
            End If
        End If

    End Sub
    Private Sub DiscountMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiscountMultiTypeTextBox.TextChanged
        ' This runs only while the user is not typing in the amount box. Otherwise the percentage
        ' that the amount handler writes would be turned back into an amount.
        If Not DiscountValueMultiTypeTextBox.Focused Then
            Dim SubTotal As Decimal = 0
            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then SubTotal = SubTotalMultiTypeTextBox.TextToDecimal()
            DiscountValueMultiTypeTextBox.Text = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, SubTotal).ToString(DecimalFormat)
            CalculateTotal()
        End If
    End Sub
    Private Sub DiscountValueMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiscountValueMultiTypeTextBox.TextChanged
        If Not DiscountMultiTypeTextBox.Focused Then
            Dim DiscountValue As Decimal = 0
            Dim subTotal As Decimal = 0
            If DiscountValueMultiTypeTextBox.Text.Trim <> "" Then DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal()
            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then subTotal = SubTotalMultiTypeTextBox.TextToDecimal()
            Dim DiscountVal As Decimal = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, subTotal)
            ' If the amount already equals what the percentage gives, the percentage is left as it
            ' is, which avoids rounding drift. A zero subtotal clears the percentage instead of
            ' dividing by zero. Otherwise an amount of 50 on a subtotal of 200 gives 50 / 200 *
            ' 100 = 25.
            If DiscountVal = DiscountValue Then
            ElseIf subTotal = 0 Then
                DiscountMultiTypeTextBox.Text = ""
            Else
                DiscountMultiTypeTextBox.Text = ((DiscountValue / subTotal) * 100).ToString(DecimalFormat)
            End If
            CalculateTotal()
        End If
    End Sub
    ''' <summary>
    ''' Returns the first row whose product number matches, ignoring case, or Nothing if none
    ''' matches. Rows with an empty product number cell, such as the new-row placeholder, are
    ''' skipped.
    ''' </summary>
    Private Function FindRow(ByVal pro As Product) As DataGridViewRow
        For i As Integer = 0 To VDataGridView1.Rows.Count - 1
            If Not VDataGridView1.Rows(i).Cells(ProductNoColumn.Index).Value Is Nothing AndAlso VDataGridView1.Rows(i).Cells(ProductNoColumn.Index).Value.ToString().ToUpper() = pro.ProductNo.ToUpper Then
                Return VDataGridView1.Rows(i)
            End If
        Next
        Return Nothing
    End Function
End Class
