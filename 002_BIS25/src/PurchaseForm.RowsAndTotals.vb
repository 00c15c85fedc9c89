' Computes a purchase form's line and header figures and keeps the item grid in step with user
' edits. Cell edits in the item grid go to CalculateRow, which writes one row's discount,
' subtotal, tax and shipping cells. They then go to CalculateTotal, which reads those cells back,
' together with the expense grid and header boxes, to fill the subtotal, discount, tax, shipping
' and grand total boxes. Product lookups, whether by typed ID or by the browse dialog, go through
' UpdateRow, and the IsTextButtonClicked flag stops both paths from loading a product. Supplier,
' taxable and discount changes rewrite header inputs and then recompute totals, with focus checks
' deciding which discount box drives the other.
Imports DevExpress.XtraReports.UI
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Shared
Partial Public Class PurchaseForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Recomputes one item row from its own cells and writes the results back into that row's
    ''' cells, so CalculateTotal must run after it to pick them up. Blank or missing cells count as
    ''' zero, except the discount, which is passed as text.
    ''' </summary>
    Private Sub CalculateRow(ByVal RowIndex As Integer)
        With VDataGridView1.Rows(RowIndex)
            Dim Disc As String = ""
            Dim Price As Decimal = 0
            Dim DiscountValue As Decimal = 0
            Dim SubTotal As Decimal = 0
            Dim Qty As Decimal = 0
            Dim Weight As Decimal = 0
            Dim ShippingCost As Decimal = 0

            ' The discount stays a string because Query.GetDiscountValue interprets the raw text
            ' against the unit price.
            If .Cells(DiscountColumn.Index).Value IsNot Nothing Then
                Disc = .Cells(DiscountColumn.Index).Value.ToString
            End If
            If Not .Cells(WeightColumn.Index).Value Is Nothing Then
                If .Cells(WeightColumn.Index).Value.ToString.Trim <> "" Then
                    Weight = CType(.Cells(WeightColumn.Index).Value, Decimal)
                End If
            End If
            If Not .Cells(ShippingCostColumn.Index).Value Is Nothing Then
                If .Cells(ShippingCostColumn.Index).Value.ToString.Trim <> "" Then
                    ShippingCost = CType(.Cells(ShippingCostColumn.Index).Value, Decimal)
                End If
            End If
            If .Cells(PriceColumn.Index).Value IsNot Nothing Then
                If .Cells(PriceColumn.Index).Value.ToString <> "" Then
                    Price = CType(.Cells(PriceColumn.Index).Value, Decimal)
                End If
            End If
            If .Cells(QtyColumn.Index).Value IsNot Nothing Then
                If .Cells(QtyColumn.Index).Value.ToString <> "" Then
                    Qty = CType(.Cells(QtyColumn.Index).Value, Decimal)
                End If
            End If

            ' The discount is taken per unit, so the subtotal below is quantity times the
            ' discounted price. For example, quantity 3, price 100 and discount value 10 give 3 *
            ' (100 - 10) = 270.
            DiscountValue = Query.GetDiscountValue(Disc, Price)
            .Cells(DiscountValueColumn.Index).Value = DiscountValue

            SubTotal = Qty * (Price - DiscountValue)
            .Cells(SubTotalColumn.Index).Value = SubTotal

            ' When the form is not taxable, the row's tax cell is left untouched rather than
            ' zeroed. CalculateTotal does not read this cell; it works out tax again from the
            ' subtotal.
            If IsTaxableCheckBox.Checked Then
                Dim TaxValue As Decimal
                Dim TempTax As Decimal = 0
                If TaxMultiTypeTextBox.Text.Trim <> "" Then
                    TempTax = TaxMultiTypeTextBox.TextToDecimal
                End If
                If .Cells(IsTaxableColumn.Index).Value Then
                    ' With a subtotal of 270 and a tax box of 10, the row tax is 270 * 10 / 100 =
                    ' 27.
                    TaxValue = SubTotal * TempTax / 100
                    .Cells(TaxValueColumn.Index).Value = TaxValue
                Else
                    .Cells(TaxValueColumn.Index).Value = 0
                End If

            End If

            ' The shipping cost cell is a rate per unit of weight, so a rate of 2 with weight 5
            ' stores 10 here.
            .Cells(TotalShippingCostColumn.Index).Value = ShippingCost * Weight
        End With


    End Sub

    ''' <summary>
    ''' Sums every filled expense amount, skipping the grid's new-row placeholder and empty cells,
    ''' and shows the result in the total expense box. No expense rows give 0.
    ''' </summary>
    Private Sub CalculateExpense()
        Dim ExpenseTotal As Decimal = 0
        If ExpenseVDataGridView.Rows.Count > 0 Then
            For Each ExpenseDataGridViewRow As DataGridViewRow In ExpenseVDataGridView.Rows
                If ExpenseDataGridViewRow.IsNewRow Then Continue For
                If ExpenseDataGridViewRow.Cells(ExpenseAmountColumn.Index).Value Is Nothing Then Continue For
                If ExpenseDataGridViewRow.Cells(ExpenseAmountColumn.Index).Value.ToString.Trim <> "" Then
                    ExpenseTotal += CType(ExpenseDataGridViewRow.Cells(ExpenseAmountColumn.Index).Value, Decimal)
                End If
            Next
        End If
        TotalExpenseMultiTypeTextBox.Text = ExpenseTotal.ToString(DecimalFormat)
    End Sub

    ''' <summary>
    ''' Refreshes the expense box first, then rebuilds the header totals from the cells CalculateRow
    ''' has written. The per-row tax here is recomputed after the header discount, so it can differ
    ''' from the row's own tax cell.
    ''' </summary>
    Private Sub CalculateTotal()
        CalculateExpense()
        CalculateDP()
        Dim GrandTotal As Decimal = 0
        Dim GrandTotalDisc As Decimal = 0
        Dim TotalDisc As Decimal = 0
        Dim TaxPercent As Decimal = 0
        Dim TaxValue As Decimal = 0
        Dim TotalExpense As Decimal = 0
        Dim TotalShippingCost As Decimal = 0
        Dim TemporaryShippingCost As Decimal = 0

        If TaxMultiTypeTextBox.Text.Trim <> "" Then
            TaxPercent = TaxMultiTypeTextBox.TextToDecimal
        End If

        Dim TotalDownPayment As Decimal = 0
        If DPMultiTypeTextBox.Text.Trim <> "" Then
            TotalDownPayment = DPMultiTypeTextBox.TextToDecimal
        End If

        If TotalExpenseMultiTypeTextBox.Text.Trim <> "" Then
            Dim ExpenseTemp As Decimal = 0
            If ExpenseVDataGridView.Rows.Count > 0 Then
                For Each ExpenseDataGridViewRow As DataGridViewRow In ExpenseVDataGridView.Rows
                    If ExpenseDataGridViewRow.IsNewRow Then Continue For
                    If ExpenseDataGridViewRow.Cells(ExpenseAmountColumn.Index).Value Is Nothing Then Continue For
                    ' Expense rows flagged both as applied to item and applied to supplier are
                    ' left out of the expense that is added to the grand total. The expense box
                    ' filled by CalculateExpense still includes them.
                    If CType(ExpenseDataGridViewRow.Cells(IsApplyToItemColumn.Index).Value, Boolean) AndAlso CType(ExpenseDataGridViewRow.Cells(IsApplyToSupplierColumn.Index).Value, Boolean) Then Continue For
                    If ExpenseDataGridViewRow.Cells(ExpenseAmountColumn.Index).Value.ToString.Trim <> "" Then
                        ExpenseTemp += CType(ExpenseDataGridViewRow.Cells(ExpenseAmountColumn.Index).Value, Decimal)
                    End If
                Next
            End If
            TotalExpense = ExpenseTemp
        End If

        If VDataGridView1.Rows.Count > 0 Then
            For Each MyRow As DataGridViewRow In VDataGridView1.Rows
                If MyRow.IsNewRow Then Continue For
                If Not MyRow.Cells(TotalShippingCostColumn.Index).Value Is Nothing Then
                    If MyRow.Cells(TotalShippingCostColumn.Index).Value.ToString.Trim <> "" Then

                        ' TotalShippingCost collects shipping from every row for display. Only
                        ' rows marked as applied to the supplier also go into
                        ' TemporaryShippingCost, which is added to the grand total.
                        TotalShippingCost += CType(MyRow.Cells(TotalShippingCostColumn.Index).Value, Decimal)
                        If CType(MyRow.Cells(IsShippingCostApplyToSupplierColumn.Index).Value, Boolean) Then
                            TemporaryShippingCost += CType(MyRow.Cells(TotalShippingCostColumn.Index).Value, Decimal)
                        End If

                    End If
                End If


                Dim MyRowSubTotal As Decimal = 0
                Dim MyRowTaxValue As Decimal = 0
                Dim MyRowSubTotalDiscount As Decimal = 0
                If Not MyRow.Cells(SubTotalColumn.Index).Value Is Nothing Then
                    If MyRow.Cells(SubTotalColumn.Index).Value.ToString.Trim <> "" Then
                        MyRowSubTotal = CType(MyRow.Cells(SubTotalColumn.Index).Value, Decimal)
                        ' Despite its name, TotalDisc accumulates the sum of row subtotals, and it
                        ' is shown as the form's subtotal.
                        TotalDisc += MyRowSubTotal
                    End If
                End If

                ' The header discount is applied to each row's subtotal before tax. For example, a
                ' 270 subtotal with a header discount worth 27 leaves 243, and a 10 percent tax
                ' gives 24.3. GrandTotal only collects these tax amounts.
                MyRowSubTotalDiscount = MyRowSubTotal - BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, MyRowSubTotal)
                If CType(MyRow.Cells(IsTaxableColumn.Index).Value, Boolean) = True Then
                    MyRowTaxValue = (MyRowSubTotalDiscount * TaxPercent) / 100
                Else
                    MyRowTaxValue = 0
                End If
                GrandTotal += MyRowTaxValue

            Next

            SubTotalMultiTypeTextBox.Text = TotalDisc.ToString(DecimalFormat)

            If IsTaxableCheckBox.Checked = True Then
                ' If nothing was taxed and no tax percent is entered, the tax box is left blank
                ' instead of showing a formatted zero.
                If GrandTotal = 0 And TaxMultiTypeTextBox.Text.Trim = "" Then
                    TaxValueMultiTypeTextBox.Text = ""
                    GrandTotal = 0
                Else
                    TaxValueMultiTypeTextBox.Text = GrandTotal.ToString(DecimalFormat)
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                GrandTotal = 0
            End If
            GrandTotalDisc = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, TotalDisc)
            ' The discount amount box is not overwritten while the user is typing in it, so the
            ' discount handlers below do not fight over its text.
            If Not DiscountValueMultiTypeTextBox.Focused Then DiscountValueMultiTypeTextBox.Text = GrandTotalDisc.ToString(DecimalFormat)
            ' Grand total is the subtotal, less the header discount, plus tax, filtered expense
            ' and supplier shipping. For example, 1000 - 100 + 90 + 50 + 20 gives 1060. The down
            ' payment is not subtracted in this branch.
            GrandTotalMultiTypeTextBox.Text = (TotalDisc - GrandTotalDisc + GrandTotal + TotalExpense + TemporaryShippingCost).ToString(DecimalFormat)
            TotalShippingCostMultiTypeTextBox.Text = TotalShippingCost.ToString(DecimalFormat)
        Else
            ' With no item rows, both subtotal and grand total show expense minus down payment.
            ' GrandTotal is still 0 here, so a taxable form shows a formatted zero tax.
            SubTotalMultiTypeTextBox.Text = (TotalExpense - TotalDownPayment).ToString(DecimalFormat)
            GrandTotalMultiTypeTextBox.Text = (TotalExpense - TotalDownPayment).ToString(DecimalFormat)
            TotalShippingCostMultiTypeTextBox.Text = "0"
            If IsTaxableCheckBox.Checked = True Then
                TaxValueMultiTypeTextBox.Text = GrandTotal.ToString(DecimalFormat)
            Else
                TaxValueMultiTypeTextBox.Text = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies a supplier down payment into a row of the down payment grid and keeps the object in
    ''' the row's Tag. A Nothing payment leaves the row as it was.
    ''' </summary>
    Private Sub UpdateDPRow(ByVal RowIdx As Integer, ByVal PurDP As SupplierDownPayment)

        With PurDP
            If PurDP IsNot Nothing Then
                Dim DgvRow As DataGridViewRow = DPVDataGridView.Rows(RowIdx)
                DgvRow.Cells(DPIDColumn.Index).Value = PurDP.SupplierDownPaymentID
                DgvRow.Cells(DPNoColumn.Index).Value = PurDP.SupplierDownPaymentNo
                DgvRow.Cells(DPDateColumn.Index).Value = PurDP.DownPaymentDate
                DgvRow.Cells(DPAmountColumn.Index).Value = PurDP.TotalDP
                DgvRow.Cells(DPLeftColumn.Index).Value = PurDP.DPLeft
                ' The used amount starts at the whole remaining balance.
                DgvRow.Cells(DPUsedColumn.Index).Value = PurDP.DPLeft
                DgvRow.Tag = PurDP
            End If
        End With

    End Sub

    Private Sub VDataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        ' Product ID and unit edits take no extra action when editing starts.
        If e.ColumnIndex = ProductIDColumn.Index Then Return
        If e.ColumnIndex = UnitColumn.Index Then

        End If
    End Sub
    'make the dropdown type editable and autocomplete
    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        ' DropDown style lets the user type into the combo cell, and Suggest with ListItems offers
        ' matches from the cell's own item list.
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb As DataGridViewComboBoxEditingControl = e.Control
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    Private Sub VDataGridView1_ButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        ' The browse dialog is disposed whether or not the user confirms, since a form shown with
        ' ShowDialog is not disposed on close.
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim BrowseFormDS As BrowseForm = New BrowseForm
            BrowseFormDS.BrowseType = BrowseForm.BrowseTypes.AllInventoryItems
            If BrowseFormDS.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The flag makes the CellEndEdit raised by EndEdit below skip its lookup by typed
                ' product ID, so the browsed product is the one loaded; the flag is cleared again
                ' after EndEdit.
                IsTextButtonClicked = True
                ' EndEdit commits any text typed in the product ID cell. The cell is then marked
                ' dirty around UpdateRow, so the grid treats the programmatic fill as a pending
                ' edit.
                VDataGridView1.EndEdit()
                IsTextButtonClicked = False
                VDataGridView1.NotifyCurrentCellDirty(True)

                With BrowseFormDS
                    UpdateRow(e.RowIndex, .SelectedObject, Nothing)
                End With
                VDataGridView1.NotifyCurrentCellDirty(False)
                ShowInfo(e.RowIndex)
            End If
            BrowseFormDS.Dispose()
        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then
            Dim myProduct As Product
            ' Serial numbers can only be chosen once the row holds a loaded Product in its product
            ' ID cell's Tag. Otherwise the user is asked to select an item first.
            If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag Is Product Then
                myProduct = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            Else
                MessageBox.ShowSelectItemsWarning()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletion is blocked when the user declines the optional confirmation, or when the row has a
    ''' returned quantity above 0. In that second case it is cancelled without any message.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If BISFramework.MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = vbNo Then
                e.Cancel = True
                Return
            End If
        Else

        End If

        If e.Row.Cells(QtyReturnColumn.Index).Value IsNot Nothing Then
            If e.Row.Cells(QtyReturnColumn.Index).Value.ToString.Trim <> "" Then
                If CType(e.Row.Cells(QtyReturnColumn.Index).Value, Decimal) > 0 Then
                    e.Cancel = True
                    Return
                End If
            End If
        End If

        ' Rows without serial number data delete freely. A DataTable tag ends the handler without
        ' touching AllRowSN. Any other tag must be a List(Of ProductSerialNumberInherit), or the
        ' cast fails.
        If e.Row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
            'skip row
        ElseIf TypeOf e.Row.Cells(SerialNumberColumn.Index).Tag Is DataTable Then
            Return

        ElseIf TypeOf e.Row.Cells(SerialNumberColumn.Index).Tag Is DataTable Then
            Return

        Else

            ' ToList iterates over a copy of the tag's list, so removing entries from AllRowSN
            ' does not alter the list being looped.
            Dim MySelectedSerialNumbers As List(Of ProductSerialNumberInherit) = CType(e.Row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
            Dim SN As ProductSerialNumber
            Dim count As Double
            If MySelectedSerialNumbers IsNot Nothing Then
                For Each TempSN As ProductSerialNumberInherit In MySelectedSerialNumbers
                    SN = TempSN
                    'Delete when Add and Duplicate
                    If _State = StatusForm.Add Then
                        AllRowSN.Remove(TempSN)
                    Else
                        'Delete when edit and cant find in use column
                        If Not SN.ProductSerialNumberNo Is Nothing AndAlso SN.ProductSerialNumberNo.Trim <> "" Then
                            ' On an existing document, a serial number found in any of the six
                            ' transfer, adjustment, delivery, purchase return, sales or sales
                            ' return SN tables blocks the deletion with a warning. Serial numbers
                            ' with a blank number stay in AllRowSN.
                            count = SQL.SelectRecord("COUNT", DbTable.WarehouseTransferSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)
                            If count > 0 Then
                                MessageBox.ShowSNInheritWarning()
                                e.Cancel = True
                                Return
                            End If
                            count = SQL.SelectRecord("COUNT", DbTable.AdjustmentSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)
                            If count > 0 Then
                                MessageBox.ShowSNInheritWarning()
                                e.Cancel = True
                                Return
                            End If
                            count = SQL.SelectRecord("COUNT", DbTable.DeliveryOrderSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)
                            If count > 0 Then
                                MessageBox.ShowSNInheritWarning()
                                e.Cancel = True
                                Return
                            End If
                            count = SQL.SelectRecord("COUNT", DbTable.PurchaseReturnSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)
                            If count > 0 Then
                                MessageBox.ShowSNInheritWarning()
                                e.Cancel = True
                                Return
                            End If
                            count = SQL.SelectRecord("COUNT", DbTable.SalesSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)
                            If count > 0 Then
                                MessageBox.ShowSNInheritWarning()
                                e.Cancel = True
                                Return
                            End If
                            count = SQL.SelectRecord("COUNT", DbTable.SalesReturnSN, "*", DbColumns.ProductSerialNumberNo, SN.ProductSerialNumberNo)
                            If count > 0 Then
                                MessageBox.ShowSNInheritWarning()
                                e.Cancel = True
                                Return
                            End If
                            AllRowSN.Remove(TempSN)
                        End If
                    End If


                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Product ID edits load the product, and edits to price, quantity, discount, tax flag, weight
    ''' or shipping rate recompute the row and then the totals, in that order, because
    ''' CalculateTotal reads the row's result cells.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then Return

            If Not IsTextButtonClicked Then
                ' The typed ID is upper-cased before the lookup. An unknown ID yields Nothing,
                ' which makes UpdateRow clear the row.
                Dim SelectedProduct = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, SelectedProduct, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            ' The flag is always reset here, so a later typed edit is looked up normally.
            IsTextButtonClicked = False

        ElseIf e.ColumnIndex = QtyColumn.Index Or e.ColumnIndex = PriceColumn.Index Or
            e.ColumnIndex = DiscountColumn.Index Or e.ColumnIndex = IsTaxableColumn.Index Or e.ColumnIndex = WeightColumn.Index Or e.ColumnIndex = ShippingCostColumn.Index Then
            CalculateRow(e.RowIndex)
            CalculateTotal()
        End If
    End Sub


    ''' <summary>
    ''' Copies the chosen supplier's currency, tax rate, accounts and terms into the header, then
    ''' recomputes totals. Clearing the supplier only clears the currency.
    ''' </summary>
    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        If SupplierMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Dim SelectedSupplier As Supplier = CType(SupplierMultiColumnComboBox.SelectedItem, Supplier)
            CurrencyMultiColumnComboBox.SelectedValue = SelectedSupplier.CurrencyNo

            ' The tax percent is loaded only while the form is taxable, and a tax number with no
            ' matching Tax record yields 0. A supplier without a tax number clears both tax boxes
            ' whatever the checkbox says.
            If SelectedSupplier.TaxNo IsNot Nothing Then
                If IsTaxableCheckBox.Checked Then
                    Dim SupplierTax As Tax = SQL.SelectObject(Of Tax)(DbColumns.TaxNo, SelectedSupplier.TaxNo.Value, "")
                    If SupplierTax IsNot Nothing Then
                        TaxMultiTypeTextBox.Text = SupplierTax.TaxValue.ToString(DecimalFormat)
                    Else
                        TaxMultiTypeTextBox.Text = "0"
                    End If
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                TaxMultiTypeTextBox.Text = ""

            End If
            ' Account boxes keep their current selection when the supplier has no account set.
            ' Terms are always overwritten.
            If Not SelectedSupplier.PurchaseAccountNo Is Nothing Then APAccountMultiColumnComboBox.SelectedValue = SelectedSupplier.PurchaseAccountNo
            If Not SelectedSupplier.ForeignExchangeAccountNo Is Nothing Then RealizeAccountMultiColumnComboBox.SelectedValue = SelectedSupplier.ForeignExchangeAccountNo
            TermsMultiColumnComboBox.SelectedValue = SelectedSupplier.TermNo
            CalculateTotal()
        Else
            CurrencyMultiColumnComboBox.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Turning tax off blanks both tax boxes and locks the per-row tax flag. Turning it on reruns
    ''' the supplier handler, whose code does not use sender or e, to reload the supplier's tax
    ''' percent.
    ''' </summary>
    Private Sub IsTaxableCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IsTaxableCheckBox.CheckedChanged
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
    ''' Turns the discount text into an amount over the current subtotal box and writes it to the
    ''' amount box. It is skipped while the amount box has focus, so only the box the user is in
    ''' drives the other.
    ''' </summary>
    Private Sub DiscountMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiscountMultiTypeTextBox.TextChanged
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
    ''' Reverse direction: when the typed amount differs from what the current discount text yields,
    ''' the discount text is rewritten as a percentage of the subtotal. For example, 50 against 1000
    ''' gives 5. A zero subtotal blanks it instead of dividing by zero.
    ''' </summary>
    Private Sub DiscountValueMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiscountValueMultiTypeTextBox.TextChanged
        If Not DiscountMultiTypeTextBox.Focused Then
            Dim DiscountValue As Decimal = 0
            Dim SubTotal As Decimal = 0
            Dim DiscountPercent As Decimal = 0
            If DiscountValueMultiTypeTextBox.Text.Trim <> "" Then
                DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
            End If
            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then
                SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
            End If
            DiscountPercent = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, SubTotal)
            ' When the amounts already agree, the discount text is left as the user wrote it.
            If DiscountPercent <> DiscountValue Then
                If SubTotal = 0 Then
                    DiscountMultiTypeTextBox.Text = ""
                Else
                    DiscountMultiTypeTextBox.Text = (DiscountValue / SubTotal * 100).ToString
                End If
            End If

            CalculateTotal()
        End If
    End Sub

    ''' <summary>
    ''' Fills a grid row from a product (an object, a DataRow or a DataRowView), as ReceivedItemsForm does:
    ''' number, ID, name, default warehouse and the product's units with its own unit first. Goods
    ''' under serial or batch control take their quantity from that dialog; other types get quantity 1
    ''' and no warehouse. A bundle (type 6) is not taken and, like Nothing, clears the row.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal productunit As List(Of ProductUnit))
        Dim Prod As Product = Nothing
        ' A DataRow or DataRowView is converted to a Product. Any other type, including Nothing,
        ' leaves Prod as Nothing and clears the row.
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

        ' Inventory and service items under serial or batch control get a read-only quantity.
        ' Other types get an editable quantity of 1 and a locked warehouse, but the warehouse cell
        ' is still set from the product below.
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
        ' A product without a base unit gets a single three-space placeholder unit with conversion
        ' 1, and the unit cell is made read-only.
        If Prod.Unit Is Nothing OrElse Prod.Unit.Trim = "" Then
            Cell.Value = Nothing
            Cell.ReadOnly = True
            lstUnit = New List(Of ProductUnit) From {New ProductUnit With {.ProductNo = Prod.ProductNo, .UnitName = Space(3), .ConvertionValue = 1}}
        Else
            If productunit IsNot Nothing Then
                ' A supplied unit list is filtered to this product's number. Otherwise the units
                ' are loaded from the database.
                lstUnit = (From p In productunit Where p.ProductNo = Prod.ProductNo Select p).ToList
            Else
                lstUnit = SQL.SelectProductUnitByProductNo(Prod.ProductNo, "")
            End If
            ' The base unit is inserted first with conversion 1, so it heads the dropdown ahead of
            ' the alternative units.
            lstUnit.Insert(0, New ProductUnit With {.ProductNo = Prod.ProductNo, .UnitName = Prod.Unit, .ConvertionValue = 1})
        End If
        ' Display and value members are set before the data source. The value is assigned last, so
        ' it matches an item that is already in the list.
        Cell.DisplayMember = DbColumns.UnitName
        Cell.ValueMember = DbColumns.UnitName
        Cell.DataSource = lstUnit
        If Prod.Unit IsNot Nothing AndAlso Prod.Unit.Trim <> "" Then Cell.Value = Prod.Unit
    End Sub
End Class
