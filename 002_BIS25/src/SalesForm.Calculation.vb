' Prices the sales grid and keeps its rows consistent as they are edited. Picking or typing a
' product fills a row through UpdateRow, which expands a group product into locked component rows
' linked back to it through ParentColumn. Editing a numeric cell runs CalculateRow, which writes
' the row's discount, subtotal and tax and then calls CalculateTotal to rebuild the header
' subtotal, tax, discount and grand total. UpdateChildRow copies quantity, warehouse and taxable
' settings from a parent row to its components. Deleting is gated by DeleteValidation and
' ValidationChildRow, which refuse rows already returned, shipped or carrying a TherapystNo.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports System.Data.SqlClient
Imports System.Deployment.Application
Imports DevExpress.Utils
Imports IxroRel.AdoNetOOP

Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Recomputes one row from its cells, treating a missing or blank cell as 0. ColumnIndex says
    ''' which cell was just edited. Only an edit of DiscountValueColumn makes the currency discount
    ''' the source and the percentage the result; otherwise the percentage text is the source. It
    ''' always ends by refreshing the header totals.
    ''' </summary>
    Private Sub CalculateRow(RowIndex As Integer, Optional ColumnIndex As Integer? = Nothing)
        'Qty*Price
        Dim TaxString As String = ""
        Dim PriceValue As Decimal = 0
        Dim QtyValue As Decimal = 0
        With VDataGridView1.Rows(RowIndex)

            ' Checking for Nothing before blank text keeps an empty cell from reaching the
            ' implicit Decimal conversion.
            If .Cells(PriceColumn.Index).Value IsNot Nothing Then
                If .Cells(PriceColumn.Index).Value.ToString <> "" Then PriceValue = .Cells(PriceColumn.Index).Value
            End If
            If .Cells(QtyColumn.Index).Value IsNot Nothing Then
                If .Cells(QtyColumn.Index).Value.ToString <> "" Then QtyValue = .Cells(QtyColumn.Index).Value
            End If

            'Discount Value
            Dim DiscountInCurrency As Decimal = 0
            ' Example: price 100 with discount value 10 typed gives the discount cell "10" (10 /
            ' 100 * 100). TaxString then holds that discount text, not a tax.
            If ColumnIndex IsNot Nothing AndAlso ColumnIndex = DiscountValueColumn.Index Then
                Dim DiscountValue As Decimal = 0
                If .Cells(DiscountValueColumn.Index).Value IsNot Nothing Then DiscountValue = .Cells(DiscountValueColumn.Index).Value
                DiscountInCurrency = DiscountValue
                .Cells(DiscountColumn.Index).Value = (DiscountValue / PriceValue * 100).ToString
                If .Cells(DiscountColumn.Index).Value IsNot Nothing Then TaxString = .Cells(DiscountColumn.Index).Value.ToString
            Else
                ' The discount cell's text goes to Query.GetDiscountValue with the unit price. The
                ' currency amount it returns is written back, so both discount cells agree after
                ' any other edit.
                If .Cells(DiscountColumn.Index).Value IsNot Nothing Then TaxString = .Cells(DiscountColumn.Index).Value.ToString
                DiscountInCurrency = Query.GetDiscountValue(TaxString, PriceValue)
                .Cells(DiscountValueColumn.Index).Value = DiscountInCurrency
            End If

            'Calculate Subtotal
            Dim tSubTotal As Decimal = QtyValue * (PriceValue - DiscountInCurrency)
            ' Only rows whose ProductID cell carries a Product tag, set by UpdateRow, get weight
            ' or dimension factors. Other rows stay at Qty * (Price - discount).
            If .Cells(ProductIDColumn.Index).Tag IsNot Nothing Then
                Dim oProd As Product = .Cells(ProductIDColumn.Index).Tag
                If oProd.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceWeight Then
                    ' Under the weight method a blank weight zeroes the subtotal rather than
                    ' leaving it unweighted. Example: 2 * (100 - 10) = 180, then weight 1.5 gives
                    ' 270.
                    If Not (.Cells(WeightColumn.Index).Value Is Nothing OrElse _
                            (Not IsNothing(.Cells(WeightColumn.Index).Value) AndAlso .Cells(WeightColumn.Index).Value.ToString = "")) Then

                        tSubTotal = tSubTotal * CDec(.Cells(WeightColumn.Index).Value)
                    Else
                        tSubTotal = 0
                    End If
                ElseIf oProd.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceDimension Then ' Subtotal = Area * Qty * Price
                    ' Length and width default to 0 when blank, so any blank dimension makes the
                    ' subtotal 0. The value named Area is read from the height cell.
                    Dim Area As Decimal = 0
                    Dim tmpLength As Decimal = 0
                    Dim tmpWidth As Decimal = 0
                    If Not (.Cells(LengthColumn.Index).Value Is Nothing OrElse _
                       (Not IsNothing(.Cells(LengthColumn.Index).Value) AndAlso .Cells(LengthColumn.Index).Value.ToString = "")) Then
                        tmpLength = .Cells(LengthColumn.Index).Value
                    End If


                    If Not (.Cells(WidthColumn.Index).Value Is Nothing OrElse _
                        (Not IsNothing(.Cells(WidthColumn.Index).Value) AndAlso .Cells(WidthColumn.Index).Value.ToString = "")) Then
                        tmpWidth = .Cells(WidthColumn.Index).Value
                    End If

                    If Not (.Cells(HeightColumn.Index).Value Is Nothing OrElse _
                       (Not IsNothing(.Cells(HeightColumn.Index).Value) AndAlso .Cells(HeightColumn.Index).Value.ToString.Trim = "")) Then
                        Area = .Cells(HeightColumn.Index).Value
                    End If

                    tSubTotal = tSubTotal * tmpLength * tmpWidth * Area

                ElseIf oProd.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceDimensionWeight Then
                    ' Combines both methods: the weight factor first (0 when weight is blank),
                    ' then length, width and height. Any blank factor makes the subtotal 0.
                    Dim tmpWeight As Decimal = 0
                    Dim tmpLength As Decimal = 0
                    Dim tmpWidth As Decimal = 0
                    Dim tmpHeight As Decimal = 0
                    If Not (.Cells(LengthColumn.Index).Value Is Nothing OrElse _
                       (Not IsNothing(.Cells(LengthColumn.Index).Value) AndAlso .Cells(LengthColumn.Index).Value.ToString = "")) Then
                        tmpLength = .Cells(LengthColumn.Index).Value
                    End If

                    If Not (.Cells(WidthColumn.Index).Value Is Nothing OrElse _
                        (Not IsNothing(.Cells(WidthColumn.Index).Value) AndAlso .Cells(WidthColumn.Index).Value.ToString = "")) Then
                        tmpWidth = .Cells(WidthColumn.Index).Value
                    End If

                    If Not (.Cells(HeightColumn.Index).Value Is Nothing OrElse _
                       (Not IsNothing(.Cells(HeightColumn.Index).Value) AndAlso .Cells(HeightColumn.Index).Value.ToString.Trim = "")) Then
                        tmpHeight = .Cells(HeightColumn.Index).Value
                    End If
                    If Not (.Cells(WeightColumn.Index).Value Is Nothing OrElse _
                        (Not IsNothing(.Cells(WeightColumn.Index).Value) AndAlso .Cells(WeightColumn.Index).Value.ToString = "")) Then

                        tSubTotal = tSubTotal * CDec(.Cells(WeightColumn.Index).Value)
                    Else
                        tSubTotal = 0
                    End If
                    tSubTotal = tSubTotal * tmpLength * tmpWidth * tmpHeight
                End If
            End If

            ' The row subtotal written here is what CalculateTotal later sums.
            .Cells(SubTotalColumn.Index).Value = tSubTotal

            'Tax Value
            Dim oCustomer As Customer = CType(CustomerMultiColumnComboBox.SelectedItem, Customer)
            ' Row tax is only touched when a customer is selected and the header taxable box is
            ' ticked. Otherwise the TaxValue cell keeps its previous value.
            If oCustomer IsNot Nothing AndAlso IsTaxableCheckBox.Checked Then
                ' For a ByMaster customer, one header rate applies to every taxable row. Example:
                ' a subtotal of 270 at rate 10 gives 27. The row's own IsTaxable cell can still
                ' zero it.
                If oCustomer.TaxCalcTypeNo = EnumTaxCalcType.ByMaster Then
                    'Single Tax
                    Dim tTaxRate As Decimal = 0
                    If TaxMultiTypeTextBox.Text.Trim <> "" Then
                        tTaxRate = TaxMultiTypeTextBox.TextToDecimal
                    End If

                    If .Cells(IsTaxableColumn.Index).Value Then
                        .Cells(TaxValueColumn.Index).Value = tSubTotal * tTaxRate / 100
                    Else
                        .Cells(TaxValueColumn.Index).Value = 0
                    End If
                ElseIf oCustomer.TaxCalcTypeNo = EnumTaxCalcType.ByItem Then
                    'Multi Tax
                    Dim TaxRate As Decimal = 0
                    ' For a ByItem customer, the rate comes from the Tax object UpdateRow stored
                    ' in the TaxValue cell's Tag. A product with no TaxNo has no Tag and is taxed
                    ' at 0.
                    If .Cells(TaxValueColumn.Index).Tag IsNot Nothing Then
                        Dim Tax As Tax = .Cells(TaxValueColumn.Index).Tag
                        TaxRate = Tax.TaxValue
                    End If
                    If .Cells(IsTaxableColumn.Index).Value Then
                        .Cells(TaxValueColumn.Index).Value = tSubTotal * TaxRate / 100
                    Else
                        .Cells(TaxValueColumn.Index).Value = 0
                    End If

                End If
            End If
        End With
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' Rebuilds every header figure from the grid's row subtotals. The per-row tax is recalculated
    ''' here on each subtotal less the header discount, rather than read from the row tax cells.
    ''' </summary>
    Private Sub CalculateTotal()
        ' CalculateDP runs before the DP text box is read below.
        CalculateDP()


        Dim TaxRate As Decimal = 0
        If TaxMultiTypeTextBox.Text.Trim <> "" Then
            TaxRate = TaxMultiTypeTextBox.TextToDecimal
        End If
        Dim dCustomer As Customer = Nothing
        Dim DPValue As Decimal = 0
        Dim FreightCost As Decimal = 0
        If DPMultiTypeTextBox.Text.Trim <> "" Then DPValue = DPMultiTypeTextBox.TextToDecimal
        If FreightMultiTypeTextBox.Text.Trim <> "" Then FreightCost = FreightMultiTypeTextBox.TextToDecimal
        Dim tSubTotal As Decimal = 0
        Dim tTaxValue As Decimal = 0

        ' Customer is taken only when the combo has a selected value; without one, no row is
        ' taxed.
        If CustomerMultiColumnComboBox.SelectedValue IsNot Nothing Then dCustomer = CustomerMultiColumnComboBox.SelectedItem

        If VDataGridView1.Rows.Count > 0 Then
            For Each dg As DataGridViewRow In VDataGridView1.Rows
                ' The grid's uncommitted new row is skipped so it adds nothing to the sums.
                If dg.IsNewRow Then Continue For
                Dim tmpSubTotal As Decimal = 0
                Dim tTaxValueTmp As Decimal = 0, tTaxValueTmp2 As Decimal
                If dg.Cells(SubTotalColumn.Index).Value IsNot Nothing Then
                    If dg.Cells(SubTotalColumn.Index).Value.ToString.Trim <> "" Then
                        tmpSubTotal = CType(dg.Cells(SubTotalColumn.Index).Value, Decimal)
                        tSubTotal += tmpSubTotal
                    End If
                End If

                ' Header discount applied to this row alone, so tax is charged on the discounted
                ' amount. Example: a row of 180 with a header discount worth 18 on it is taxed on
                ' 162.
                tTaxValueTmp2 = tmpSubTotal - BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, tmpSubTotal)
                ' The IsTaxable cell is cast to Boolean, so an empty cell (Nothing) counts as not
                ' taxable.
                If CType(dg.Cells(IsTaxableColumn.Index).Value, Boolean) AndAlso dCustomer IsNot Nothing Then
                    If dCustomer.TaxCalcTypeNo = EnumTaxCalcType.ByMaster Then  ' Single Tax
                        tTaxValueTmp = (tTaxValueTmp2 * TaxRate / 100)
                    ElseIf dCustomer.TaxCalcTypeNo = EnumTaxCalcType.ByItem Then ' Multi Tax
                        Dim dProdTax As Tax = Nothing
                        If dg.Cells(TaxValueColumn.Index).Tag IsNot Nothing Then
                            dProdTax = dg.Cells(TaxValueColumn.Index).Tag
                            tTaxValueTmp = (tTaxValueTmp2 * dProdTax.TaxValue / 100)
                        End If
                    End If
                Else
                    tTaxValueTmp = 0
                End If
                tTaxValue += tTaxValueTmp
            Next

            ' DecimalFormat fixes how every header amount is shown.
            SubTotalMultiTypeTextBox.Text = tSubTotal.ToString(DecimalFormat)

            If IsTaxableCheckBox.Checked Then
                ' A zero tax with an empty rate box leaves the tax field blank instead of showing
                ' 0.
                If tTaxValue = 0 And TaxMultiTypeTextBox.Text.Trim = "" Then
                    TaxValueMultiTypeTextBox.Text = ""
                    tTaxValue = 0
                Else
                    TaxValueMultiTypeTextBox.Text = tTaxValue.ToString(DecimalFormat)
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                tTaxValue = 0
            End If
            ' Header discount is recomputed on the full subtotal for the discount-value field and
            ' the grand total.
            Dim tDiscountValue = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, tSubTotal)
            ' The field is left alone while it has focus, so a value being typed there is not
            ' overwritten mid-edit.
            If Not DiscountValueMultiTypeTextBox.Focused Then
                DiscountValueMultiTypeTextBox.Text = tDiscountValue.ToString(DecimalFormat)
            End If

            ' Example: subtotal 300, discount 30, tax 27, freight 5 gives a grand total of 302.
            ' DPValue does not enter this sum.
            GrandTotalMultiTypeTextBox.Text = (tSubTotal - tDiscountValue + tTaxValue + FreightCost).ToString(DecimalFormat)
        Else
            ' With no grid rows, both subtotal and grand total show the down payment as a negative
            ' amount.
            SubTotalMultiTypeTextBox.Text = (-DPValue).ToString(DecimalFormat)
            GrandTotalMultiTypeTextBox.Text = (-DPValue).ToString(DecimalFormat)
            If IsTaxableCheckBox.Checked Then
                TaxValueMultiTypeTextBox.Text = tTaxValue.ToString(DecimalFormat)
            Else
                TaxValueMultiTypeTextBox.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies a customer down payment into a row of the down-payment grid and keeps the object in
    ''' the row's Tag. Nothing leaves the row untouched.
    ''' </summary>
    Private Sub UpdateDPRow(ByVal RowIdx As Integer, ByVal PurDP As CustomerDownPayment)
        With PurDP
            If Not PurDP Is Nothing Then
                With DPVDataGridView.Rows(RowIdx)
                    .Cells(DPIDColumn.Index).Value = PurDP.CustomerDownPaymentID
                    .Cells(DPNoColumn.Index).Value = PurDP.CustomerDownPaymentNo
                    .Cells(DPDateColumn.Index).Value = PurDP.DownPaymentDate
                    .Cells(DPAmountColumn.Index).Value = PurDP.TotalDP
                    .Cells(DPLeftColumn.Index).Value = PurDP.DPLeft
                    ' The used amount starts at the whole remaining amount (DPLeft).
                    .Cells(DPUsedColumn.Index).Value = PurDP.DPLeft
                    .Tag = PurDP
                End With
            End If
        End With
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            Exit Sub
        End If
        If e.ColumnIndex = UnitColumn.Index Then

        End If
    End Sub

    ''' <summary>
    ''' A combo box cell's editor gets an editable drop-down with suggest-style completion from its
    ''' own list items, so a value such as a unit can be typed rather than only picked.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing

        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim comboBox As DataGridViewComboBoxEditingControl = _
                CType(e.Control, DataGridViewComboBoxEditingControl)
            comboBox.DropDownStyle = ComboBoxStyle.DropDown
            comboBox.DropDownStyle = ComboBoxStyle.DropDown
            comboBox.AutoCompleteMode = AutoCompleteMode.Suggest
            comboBox.AutoCompleteSource = AutoCompleteSource.ListItems
            Return
        End If

    End Sub

    ''' <summary>
    ''' The ProductID cell's button opens a product browser that includes group products. The serial
    ''' number button only checks that the row already has a Product.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim Form As New BrowseForm
            Form.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If Form.ShowDialog = DialogResult.OK Then
                ' Setting IsTextButtonClicked before EndEdit tells CellEndEdit, which EndEdit
                ' raises, not to look the product up again by its typed ID. CellEndEdit resets the
                ' flag.
                IsTextButtonClicked = True
                VDataGridView1.NotifyCurrentCellDirty(True)
                VDataGridView1.EndEdit()
                ' AddDetail is True, so a chosen group product adds its component rows here.
                UpdateRow(e.RowIndex, Form.SelectedObject, Nothing, Nothing, Nothing, True)
                VDataGridView1.NotifyCurrentCellDirty(False)
                ShowInfo(e.RowIndex)
                CalculateRow(e.RowIndex)
                CalculateTotal()
                CalculateRecurring()
            End If
            Form.Dispose()
        Else
            If e.ColumnIndex = SerialNumberColumn.Index Then
                Dim dProduct As Product
                If VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag IsNot Nothing AndAlso TypeOf (VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag) Is Product Then
                    dProduct = CType(VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)
                Else
                    ' A row without a product warns and stops before anything is done with serial
                    ' numbers.
                    MessageBox.ShowSelectItemsWarning() : Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns False for a row that must stay. That covers a row with a positive returned quantity,
    ''' a non-blank TherapystNo, or a positive shipped quantity backed by a COUNT of ShippingDetails
    ''' rows for its DetailNo above 0. Blank cells pass each test.
    ''' </summary>
    Private Function DeleteValidation(ByVal RowIdx As Integer) As Boolean
        Dim dgr As DataGridViewRow
        dgr = VDataGridView1.Rows(RowIdx)
        If Not dgr.Cells(QtyReturnColumn.Index).Value Is Nothing Then
            If dgr.Cells(QtyReturnColumn.Index).Value.ToString.Trim <> "" Then
                If CType(dgr.Cells(QtyReturnColumn.Index).Value, Decimal) > 0 Then
                    Return False
                End If
            End If
        End If
        If Not dgr.Cells(TherapystNoColumn.Index).Value Is Nothing Then
            If dgr.Cells(TherapystNoColumn.Index).Value.ToString.Trim <> "" Then
                Return False
            End If
        End If
        If Not dgr.Cells(QtyShippedColumn.Index).Value Is Nothing Then
            If dgr.Cells(QtyShippedColumn.Index).Value.ToString.Trim <> "" Then
                If CType(dgr.Cells(QtyShippedColumn.Index).Value, Decimal) > 0 Then
                    Dim ShippingCount As Double = SQL.SelectRecord("COUNT", _
                                                                   DbTable.ShippingDetails, _
                                                                   "*", _
                                                                   DbColumns.SalesDetailNo, _
                                                                   dgr.Cells(DetailNoColumn.Index).Value)
                    If ShippingCount > 0 Then
                        Return False
                    End If
                End If
            End If
        End If
        ' When deletion is allowed, the row's serial numbers are taken out of AllRowSN. A
        ' DataTable in the Tag returns True without touching AllRowSN.
        If dgr.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
            If TypeOf dgr.Cells(SerialNumberColumn.Index).Tag Is DataTable Then Return True
            Dim SerialNumberList As List(Of ProductSerialNumberInherit) = CType(dgr.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
            If SerialNumberList IsNot Nothing Then
                Dim dSerialNumber As ProductSerialNumber
                For Each SerialNumber As ProductSerialNumberInherit In SerialNumberList
                    dSerialNumber = SerialNumber
                    AllRowSN.Remove(SerialNumber)
                Next
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' Asks for confirmation only when the ConfirmDeleteRow setting is on. Any component row, which
    ''' has a ParentColumn value, can never be deleted on its own. A parent is deleted only if it
    ''' and every component pass DeleteValidation.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = MsgBoxResult.No Then
                e.Cancel = True : Exit Sub
            End If
        End If
        If e.Row.Cells(ParentColumn.Index).Value IsNot Nothing Then
            e.Cancel = True
        Else
            If Not DeleteValidation(e.Row.Index) Then e.Cancel = True : Exit Sub
            If Not ValidationChildRow(e.Row.Index) Then e.Cancel = True : Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Routes finished edits: a product ID edit fills the row, price-affecting cells recalculate,
    ''' and a warehouse change only reaches the component rows.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        Dim dProduct As Product
        Dim ColumnIndex As Integer?
        If e.ColumnIndex = ProductIDColumn.Index Then
            If e.ColumnIndex = ProductIDColumn.Index Then
                ' An emptied product ID stops here without clearing the row, and the button flag
                ' is reset.
                If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then IsTextButtonClicked = False : Exit Sub
                If Not IsTextButtonClicked Then
                    ' The typed ID is upper-cased before the lookup. If no product matches,
                    ' UpdateRow clears the row's product cells.
                    dProduct = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                    VDataGridView1.NotifyCurrentCellDirty(True)
                    UpdateRow(e.RowIndex, dProduct, Nothing, Nothing, Nothing, True)
                    VDataGridView1.NotifyCurrentCellDirty(False)
                    CalculateRow(e.RowIndex)
                    CalculateTotal()
                    CalculateRecurring()
                End If
                IsTextButtonClicked = False
            End If
        ElseIf e.ColumnIndex = QtyColumn.Index Or
            e.ColumnIndex = PriceColumn.Index Or
            e.ColumnIndex = DiscountColumn.Index Or
            e.ColumnIndex = IsTaxableColumn.Index Or
            e.ColumnIndex = DiscountValueColumn.Index Or
            e.ColumnIndex = WeightColumn.Index Or
            e.ColumnIndex = LengthColumn.Index Or
            e.ColumnIndex = WidthColumn.Index Or
            e.ColumnIndex = HeightColumn.Index Then
            ' Passing the edited column lets CalculateRow tell a discount-value edit from every
            ' other edit.
            CalculateRow(e.RowIndex, e.ColumnIndex)
            CalculateTotal()
            ' Only a quantity change reruns CalculateRecurring. Every listed edit then pushes the
            ' parent's quantity, warehouse and taxable value to its component rows.
            If QtyColumn.Index = e.ColumnIndex Then CalculateRecurring()
            UpdateChildRow(e.RowIndex)
        ElseIf e.ColumnIndex = WarehouseColumn.Index Then
            UpdateChildRow(e.RowIndex)
        End If

    End Sub

    ''' <summary>
    ''' A component is recognised by its ParentColumn cell holding the very same DataGridViewRow
    ''' object as the parent. Only components with a ProductDetail must pass DeleteValidation.
    ''' </summary>
    Private Function ValidationChildRow(ByVal RowIdx As Integer) As Boolean
        Dim pdr As DataGridViewRow
        pdr = VDataGridView1.Rows(RowIdx)
        For Each dgr As DataGridViewRow In VDataGridView1.Rows
            If dgr Is pdr Then Continue For
            If dgr.Cells(ParentColumn.Index).Value Is pdr Then
                If Not dgr.Cells(ProductDetailColumn.Index).Value Is Nothing Then
                    If Not DeleteValidation(dgr.Index) Then Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Removes every row whose ParentColumn points to the given row. An index loop is used because
    ''' rows are removed during the scan. After a removal the next row slides into the same index,
    ''' so the index only advances when nothing was removed.
    ''' </summary>
    Private Sub DeleteChildRow(ByVal re As DataGridViewRow)
        Dim pdr As DataGridViewRow
        Dim Idx As Integer
        pdr = re
        Idx = 0
        Do While True
            If Idx > VDataGridView1.Rows.Count - 1 Then Exit Do
            Dim dgr As DataGridViewRow = VDataGridView1.Rows(Idx)
            If dgr Is pdr Then
                Idx += 1 : Continue Do
            End If
            If dgr.Cells(ParentColumn.Index).Value Is pdr Then
                VDataGridView1.Rows.Remove(dgr)
            Else
                Idx += 1 : Continue Do
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Example: a component with 3 per bundle under a parent quantity of 2 becomes 6. A parent
    ''' quantity of Nothing converts to 0.
    ''' </summary>
    Private Sub UpdateChildRow(ByVal RowIdx As Integer)
        Dim pdr As DataGridViewRow
        pdr = VDataGridView1.Rows(RowIdx)
        For Each dgr As DataGridViewRow In VDataGridView1.Rows
            If dgr Is pdr Then Continue For
            If dgr.Cells(ParentColumn.Index).Value Is pdr Then
                If Not dgr.Cells(ProductDetailColumn.Index).Value Is Nothing Then
                    Dim dProductDetail As ProductDetail = dgr.Cells(ProductDetailColumn.Index).Value
                    dgr.Cells(QtyColumn.Index).Value = dProductDetail.Qty * CDec(pdr.Cells(QtyColumn.Index).Value)
                    dgr.Cells(WarehouseColumn.Index).Value = pdr.Cells(WarehouseColumn.Index).Value
                    dgr.Cells(IsTaxableColumn.Index).Value = pdr.Cells(IsTaxableColumn.Index).Value
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills a grid row from a product (an object, a DataRow or a DataRowView) at the product's
    ''' sales price in the form's currency; Nothing clears the row. With AddDetail a bundle (type 6)
    ''' gets its components as locked child rows, priced 0, and counts as one.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal productlist As List(Of Product),
                          ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit), Optional ByVal AddDetail As Boolean = True)
        ' A DataRow or DataRowView is converted to a Product. Any other object, including Nothing,
        ' leaves p as Nothing and clears the row.
        Dim p As Product = Nothing
        If TypeOf obj Is DataRow Then
            p = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            p = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            p = CType(obj, Product)
        End If

        Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        Dim cellunit As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
        ' Clearing the parent link and detail first means a reused row stops counting as a
        ' component unless the group branch below sets them again.
        row.Cells(ParentColumn.Index).Value = Nothing
        row.Cells(ProductDetailColumn.Index).Value = Nothing
        row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.NotSet
        If p Is Nothing Then
            row.Cells(ProductNoColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Tag = Nothing
            row.Cells(ProductNameColumn.Index).Value = Nothing
            row.Cells(WarehouseColumn.Index).Value = Nothing
            cellunit.Value = Nothing
            cellunit.DataSource = Nothing
            Return
        End If

        ' Inventory, service and group lines take a warehouse and, unless serial, voucher or
        ' combination dialogs give the quantity, a typed one; any other line is one of its kind.
        If p.ProductTypeNo = EnumProductType.Inventory Or p.ProductTypeNo = EnumProductType.Service Or p.ProductTypeNo = EnumProductType.Group Then
            ' For these types quantity is editable only when the product's control type is
            ' NoControl.
            row.Cells(QtyColumn.Index).ReadOnly = p.ProductControlTypeNo <> EnumProductControlType.NoControl
            row.Cells(WarehouseColumn.Index).ReadOnly = False
        Else
            row.Cells(QtyColumn.Index).ReadOnly = False
            ' Other product types have no warehouse and start at quantity 1.
            row.Cells(WarehouseColumn.Index).ReadOnly = True
            row.Cells(QtyColumn.Index).Value = 1
        End If
        ' A group row's product cannot be changed in place, so its component rows are not left
        ' behind under a different product.
        If p.ProductTypeNo = EnumProductType.Group Then row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(ProductNoColumn.Index).Value = p.ProductNo
        row.Cells(ProductIDColumn.Index).Value = p.ProductID
        row.Cells(ProductIDColumn.Index).Tag = p
        row.Cells(ProductNameColumn.Index).Value = p.ProductName
        row.Cells(WarehouseColumn.Index).Value = p.WarehouseNo
        ' Size and weight cells are only overwritten when the product has a value, so blanks keep
        ' what the row already held.
        If p.Weight IsNot Nothing Then row.Cells(WeightColumn.Index).Value = p.Weight
        If p.Length IsNot Nothing Then row.Cells(LengthColumn.Index).Value = p.Length
        If p.Width IsNot Nothing Then row.Cells(WidthColumn.Index).Value = p.Width
        If p.Height IsNot Nothing Then row.Cells(HeightColumn.Index).Value = p.Height
        ' A member package (a service with active days and a ticket limit) runs ActiveDays for each
        ' unit from the sale's date.
        row.Cells(HariColumn.Index).Value = p.ActiveDays
        ' ActiveDays is written both to the days cell and to the recurring value cell.
        row.Cells(RecurringValueColumn.Index).Value = p.ActiveDays
        row.Cells(MaxTicketColumn.Index).Value = p.MaxTicket
        ' A multi-tax customer's line is taxed at its product's own tax, which CalculateRow reads
        ' here.
        row.Cells(TaxValueColumn.Index).Tag = If(p.TaxNo Is Nothing, Nothing, SQL.SelectObject(Of Tax)(DbColumns.TaxNo, p.TaxNo))
        ' The product's own unit is offered first with conversion 1, ahead of its extra units.
        If p.Unit Is Nothing Then p.Unit = ""
        Dim units As List(Of ProductUnit)
        ' Preloaded lists passed in by the caller are filtered in memory. Without them, each call
        ' queries the database.
        If productunit Is Nothing Then
            units = SQL.SelectProductUnitByProductNo(p.ProductNo, "")
        Else
            units = (From u In productunit Where u.ProductNo = p.ProductNo Select u).ToList
        End If
        ' A product with no unit still gets a first list entry of three spaces, but the cell value
        ' stays Nothing and the unit cell becomes read-only.
        units.Insert(0, New ProductUnit With {.ProductNo = p.ProductNo, .UnitName = If(p.Unit.Trim = "", Space(3), p.Unit), .ConvertionValue = 1})
        cellunit.DisplayMember = DbColumns.UnitName
        cellunit.ValueMember = DbColumns.UnitName
        cellunit.DataSource = units
        cellunit.Value = If(p.Unit.Trim = "", Nothing, p.Unit)
        cellunit.ReadOnly = p.Unit.Trim = ""
        ' The price of the product's own unit, as CellValidated sets it when the unit changes.
        If RateMultiTypeTextBox.TextToDecimal <> 0 Then row.Cells(PriceColumn.Index).Value = p.SalesPrice / RateMultiTypeTextBox.TextToDecimal

        If p.ProductTypeNo = EnumProductType.Group AndAlso AddDetail Then
            Dim parts As List(Of ProductDetail)
            If productdet Is Nothing Then
                parts = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "={0}", New Object() {p.ProductNo})
            Else
                parts = (From d In productdet Where d.ProductNo = p.ProductNo Select d).ToList
            End If
            For Each d In parts
                Dim part As ProductDetail = d
                ' Each component is appended at the end of the grid and filled by the same routine
                ' with AddDetail True, so a group inside a group expands too. A component product
                ' that is not found leaves its row cleared but still linked to the parent.
                Dim idx As Integer = VDataGridView1.Rows.Add
                Dim child As Product
                If productlist Is Nothing Then
                    child = SQL.SelectObject(Of Product)(DbColumns.ProductNo, part.ItemNo, "")
                Else
                    child = productlist.FirstOrDefault(Function(b) b.ProductNo = part.ItemNo)
                End If
                UpdateRow(idx, child, productlist, productdet, productunit, True)
                Dim drow As DataGridViewRow = VDataGridView1.Rows(idx)
                For Each c In {ProductIDColumn, QtyColumn, PriceColumn, UnitColumn, DiscountColumn, WarehouseColumn, IsTaxableColumn}
                    drow.Cells(c.Index).ReadOnly = True
                Next
                ' A price of 0 keeps components out of the subtotal. The quantity is the
                ' per-bundle amount, matching the parent's quantity of 1 set after the loop.
                drow.Cells(PriceColumn.Index).Value = 0
                drow.Cells(QtyColumn.Index).Value = part.Qty
                drow.Cells(ParentColumn.Index).Value = row
                drow.Cells(ProductDetailColumn.Index).Value = part
                drow.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                drow.Cells(WarehouseColumn.Index).Value = row.Cells(WarehouseColumn.Index).Value
                SetRowVisibility(p, drow)
            Next
            row.Cells(QtyColumn.Index).Value = 1
        End If
    End Sub
End Class
