' Handles the line-item grid of a point-of-sale entry form and turns its rows into the header
' totals. A product chosen from the browse dialog or typed as an ID goes through UpdateRow, which
' fills the row and stores objects in cell Tags: the Product on the ProductID cell and the Tax on
' the TaxValue cell. Edits to quantity, price, discount or taxable cells run CalculateRow and then
' CalculateTotal, which ends in CalculateKembalian. Changes to the header customer, taxable box
' and discount box refresh the tax percent or discount amount and then recompute totals. The
' shared _IsLoad flag suppresses every total recalculation while it is set, and row deletion is
' vetted against returns, therapist assignment and serial numbers held in AllRowSN.
Imports DevExpress.XtraEditors
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports BIS.SQL
Imports IxroRel.Control
Imports DevExpress.XtraReports.UI
Imports System.Data.SqlClient
Imports BIS.POSPrinter
Imports BIS.POSPrinter.Printer


Partial Public Class POSSalesForm
    Inherits XtraForm


    ''' <summary>
    ''' Picks the caption from the status. Add and View have their own captions, and every other
    ''' status falls to the "[Ubah]" caption.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        Select Case e
            Case StatusForm.Add
                Me.Text = "POS Sales [Baru]"
            Case StatusForm.View
                Me.Text = "POS Sales [View]"
            Case Else
                Me.Text = "POS Sales [Ubah]"
        End Select
    End Sub


    ''' <summary>
    ''' Only delegates to the shared refresh routine. No field of this form is read or changed here.
    ''' </summary>
    Private Sub RefreshForm()
        BISGlobalFunction.RefreshPOSSales()
    End Sub

    ''' <summary>
    ''' The Cancel result tells the caller that the dialog closed without a save.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Passing Nothing as the unit list makes UpdateRow read the product's units from the database
    ''' for this single row.
    ''' </summary>
    Private Sub AddedToRow(ByVal obj As Object)
        Dim RowIdx As Integer
        RowIdx = VDataGridView1.Rows.Add()
        UpdateRow(RowIdx, obj, Nothing)
    End Sub


    ''' <summary>
    ''' Derives one row's discount amount, subtotal and optionally tax from its cells. ColumnIndex
    ''' says which discount field the user edited. When it is the discount value column, the typed
    ''' amount is authoritative and the percent text is back-filled from it. In every other case,
    ''' including a call with no column, the discount text is authoritative and the amount is
    ''' derived with Query.GetDiscountValue and written back to the value column.
    ''' </summary>
    Private Sub CalculateRow(ByVal RowIndex As Integer, Optional ByVal ColumnIndex As Integer? = Nothing)
        Dim Disc1 As String = ""
        Dim DiscValue As Decimal
        Dim Price As Decimal = 0
        Dim Qty As Decimal = 0
        Dim Row As DataGridViewRow

        Row = VDataGridView1.Rows(RowIndex)

        ' A Nothing or blank cell leaves Price at 0 instead of converting an empty value. The cell
        ' object is converted implicitly to Decimal.
        If Not Row.Cells(PriceColumn.Index).Value Is Nothing Then
            If Row.Cells(PriceColumn.Index).Value.ToString <> "" Then
                Price = Row.Cells(PriceColumn.Index).Value
            End If
        End If

        If Not Row.Cells(QtyColumn.Index).Value Is Nothing Then
            If Row.Cells(QtyColumn.Index).Value.ToString <> "" Then
                Qty = Row.Cells(QtyColumn.Index).Value
            End If
        End If


        DiscValue = 0


        ' Without a column index, the row is rebuilt from the discount text alone, as in the final
        ' Else branch.
        If Not ColumnIndex Is Nothing Then
            If ColumnIndex = DiscountValueColumn.Index Then
                Dim mDiscValue As Decimal = 0

                If Row.Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                    mDiscValue = Row.Cells(DiscountValueColumn.Index).Value
                End If


                DiscValue = mDiscValue


                ' The zero-price guard avoids dividing by zero. In that case the percent cell
                ' keeps its previous text.
                If Price <> 0 Then
                    ' For example, price 200 with a discount amount of 20 gives 20 / 200 * 100 =
                    ' 10, stored as the text "10".
                    Row.Cells(DiscountColumn.Index).Value = ((mDiscValue / Price) * 100).ToString
                End If

                If Row.Cells(DiscountColumn.Index).Value IsNot Nothing Then
                    Disc1 = Row.Cells(DiscountColumn.Index).Value.ToString
                End If
            Else
                If Row.Cells(DiscountColumn.Index).Value IsNot Nothing Then
                    Disc1 = Row.Cells(DiscountColumn.Index).Value.ToString
                End If
                ' The amount for the current percent text and price is written back, so the value
                ' column always mirrors the percent column after this path.
                DiscValue = Query.GetDiscountValue(Disc1, Price)
                Row.Cells(DiscountValueColumn.Index).Value = DiscValue
            End If
        Else
            If Row.Cells(DiscountColumn.Index).Value IsNot Nothing Then
                Disc1 = Row.Cells(DiscountColumn.Index).Value.ToString
            End If
            DiscValue = Query.GetDiscountValue(Disc1, Price)
            Row.Cells(DiscountValueColumn.Index).Value = DiscValue
        End If

        ' The discount is per unit: it is taken off the price before multiplying by quantity. Qty
        ' 3, Price 200 and DiscValue 20 give 3 * 180 = 540.
        Dim SubTotal As Decimal = Qty * (Price - DiscValue)
        Row.Cells(SubTotalColumn.Index).Value = SubTotal

        ' The row tax cell is written only while the header taxable box is checked, using the
        ' header percent. When the box is unchecked, the cell keeps its earlier value.
        If IsTaxableCheckBox.Checked Then
            Dim TaxPercent As Decimal = 0
            If TaxMultiTypeTextBox.Text.Trim <> "" Then
                TaxPercent = TaxMultiTypeTextBox.TextToDecimal
            End If

            ' The cell value is converted to Boolean, so an empty (Nothing) cell counts as not
            ' taxable. A subtotal of 540 at 10 percent stores 54.
            If Row.Cells(IsTaxableColumn.Index).Value Then
                Row.Cells(TaxValueColumn.Index).Value = (SubTotal * TaxPercent) / 100
            Else
                Row.Cells(TaxValueColumn.Index).Value = 0
            End If
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds every header total from the grid rows. Row subtotals are summed. Tax is computed
    ''' per row on the row subtotal after the header discount, so the second discount is outside the
    ''' tax base. The grand total is then SubTotal − header discount − Disc2 + Tax + ServiceTax +
    ''' DeliveryCost. Several lines write the grand-total box and read it back through
    ''' TextToDecimal, so each step depends on the one before it.
    ''' </summary>
    Private Sub CalculateTotal()
        Dim DeliveryCost As Decimal = 0
        Dim SubTotal As Decimal = 0
        Dim Tax As Decimal = 0
        Dim TaxPercent As Decimal = 0
        Dim ServiceTaxPercent As Decimal = 0
        Dim ServiceTax As Decimal = 0
        Dim Bayar As Decimal = 0
        Dim Kembalian As Decimal = 0

        ' A Customer is held in a variable named Supplier. With no selection it stays Nothing, and
        ' every taxable row then gets zero tax.
        Dim Supplier As Customer = Nothing

        If SupplierMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Supplier = SupplierMultiColumnComboBox.SelectedItem
        End If

        If TaxMultiTypeTextBox.Text.Trim <> "" Then
            TaxPercent = TaxMultiTypeTextBox.TextToDecimal
        End If


        If VDataGridView1.Rows.Count > 0 Then
            For Each Row As DataGridViewRow In VDataGridView1.Rows
                ' Skips the grid's placeholder row for new entries, whose cells are empty.
                If Row.IsNewRow Then Continue For

                Dim mSubTotal As Decimal = 0
                Dim mTax As Decimal = 0

                If Row.Cells(SubTotalColumn.Index).Value IsNot Nothing Then
                    If Row.Cells(SubTotalColumn.Index).Value.ToString.Trim <> "" Then
                        mSubTotal = Row.Cells(SubTotalColumn.Index).Value
                        SubTotal += mSubTotal
                    End If
                End If

                ' The header discount is applied to each row separately to get that row's tax
                ' base. A row with a blank subtotal passes 0 here.
                Dim tmpDiscountValue As Decimal = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, mSubTotal)
                Dim After As Decimal = mSubTotal - tmpDiscountValue

                ' The customer's TaxCalcTypeNo picks the rate. ByMaster uses the header percent.
                ' ByItem uses the Tax object that UpdateRow stored in the TaxValue cell's Tag, and
                ' a row without that Tag adds no tax. Any other calc type also leaves mTax at 0.
                If Row.Cells(IsTaxableColumn.Index).Value Then
                    If Supplier Is Nothing Then
                        mTax = 0
                    ElseIf Supplier.TaxCalcTypeNo = EnumTaxCalcType.ByMaster Then
                        mTax = (After * TaxPercent) / 100
                    ElseIf Supplier.TaxCalcTypeNo = EnumTaxCalcType.ByItem Then
                        Dim objTax As Tax = Nothing
                        If Row.Cells(TaxValueColumn.Index).Tag IsNot Nothing Then
                            objTax = Row.Cells(TaxValueColumn.Index).Tag
                            mTax = (After * objTax.TaxValue) / 100
                        End If
                    End If
                Else
                    mTax = 0
                End If

                Tax += mTax
            Next

            ' Worked example: rows 100 and 200, a discount yielding 10, 20 and 30 on the total,
            ' and ByMaster at 10%. This gives SubTotal 300, Tax 27, and a grand total of 270
            ' before Disc2.
            SubTotalMultiTypeTextBox.Text = SubTotal.ToString(DecimalFormat)
            Dim DiscountValue As Decimal = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, SubTotal)

            GrandTotalMultiTypeTextBox.Text = (SubTotal - DiscountValue).ToString(DecimalFormat)

            ' Disc2 comes off after the header discount and does not reduce the tax computed
            ' above. With Disc2 10, 270 becomes 260.
            GrandTotalMultiTypeTextBox.Text = (GrandTotalMultiTypeTextBox.TextToDecimal - Disc2MultiTypeTextBox.TextToDecimal).ToString(DecimalFormat)

            If IsTaxableCheckBox.Checked Then

                ' With no tax computed and no percent entered, the tax box is blanked rather than
                ' showing zero.
                If Tax = 0 And TaxMultiTypeTextBox.Text.Trim = "" Then
                    TaxValueMultiTypeTextBox.Text = ""
                    Tax = 0
                Else
                    TaxValueMultiTypeTextBox.Text = Tax.ToString(DecimalFormat)
                End If

            Else
                TaxValueMultiTypeTextBox.Text = ""
                ' Tax is zeroed so it is left out of the service-tax base and the grand total
                ' while the box is unchecked.
                Tax = 0
            End If

            If ServiceTaxMultiTypeTextBox.Text.Trim <> "" Then
                ServiceTaxPercent = ServiceTaxMultiTypeTextBox.TextToDecimal
                ' Service tax is charged on the discounted total plus tax. Continuing the example
                ' at 5%: (260 + 27) * 5 / 100 = 14.35.
                ServiceTax = ((GrandTotalMultiTypeTextBox.TextToDecimal + Tax) * ServiceTaxPercent) / 100
            Else
                ServiceTax = 0
            End If

            If DeliveryCostMultiTypeTextBox.Text.Trim <> "" Then
                DeliveryCost = DeliveryCostMultiTypeTextBox.TextToDecimal
            End If

            ' This write is skipped while the user is typing in the discount value box, so their
            ' entry is not overwritten mid-edit.
            If Not DiscountValueMultiTypeTextBox.Focused Then
                DiscountValueMultiTypeTextBox.Text = DiscountValue.ToString(DecimalFormat)
            End If

            ' Continuing the example with delivery 5: 260 + 27 + 14.35 = 301.35, then adding 5
            ' gives 306.35.
            GrandTotalMultiTypeTextBox.Text = (GrandTotalMultiTypeTextBox.TextToDecimal + Tax + ServiceTax).ToString(DecimalFormat)
            GrandTotalMultiTypeTextBox.Text = (GrandTotalMultiTypeTextBox.TextToDecimal + DeliveryCost).ToString(DecimalFormat)

        Else
            ' Bayar and Kembalian are both still zero here, so an empty grid writes 0 for both
            ' totals. Service tax also stays 0.
            SubTotalMultiTypeTextBox.Text = (Bayar - Kembalian).ToString(DecimalFormat)
            GrandTotalMultiTypeTextBox.Text = (Bayar - Kembalian).ToString(DecimalFormat)

            If IsTaxableCheckBox.Checked Then
                TaxValueMultiTypeTextBox.Text = Tax.ToString(DecimalFormat)
            Else
                TaxValueMultiTypeTextBox.Text = ""
            End If
        End If
        ServiceTaxValueMultiTypeTextBox.Text = ServiceTax.ToString(DecimalFormat)

        ' Runs after every total box is written, so it sees the final grand total.
        CalculateKembalian()
    End Sub


    ''' <summary>
    ''' Fills or clears a grid row from a DataRow, DataRowView or Product. Any other type, or
    ''' Nothing, clears the row's product cells and unit list. ProductUnitList lets a caller pass
    ''' units it already loaded, and they are filtered here by product number. When it is Nothing,
    ''' each call queries the database for the product's units.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal ProductUnitList As List(Of ProductUnit))
        Dim objProduct As Product = Nothing

        If TypeOf obj Is DataRow Then
            objProduct = SQL.ConvertToObject(Of Product)(obj)
        ElseIf TypeOf obj Is DataRowView Then
            objProduct = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            objProduct = obj
        End If

        If Not objProduct Is Nothing Then
            Dim objTax As Tax
            Dim Row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            Dim UnitCell As DataGridViewComboBoxCell

            ' Quantity can be edited only for products whose control type is NoControl.
            If objProduct.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                Row.Cells(QtyColumn.Index).ReadOnly = True
            Else
                Row.Cells(QtyColumn.Index).ReadOnly = False
            End If

            Row.Cells(ProductNoColumn.Index).Value = objProduct.ProductNo
            Row.Cells(ProductIDColumn.Index).Value = objProduct.ProductID
            ' CalculateTotal does not read this Product Tag. The serial-number button needs it and
            ' warns when it is missing.
            Row.Cells(ProductIDColumn.Index).Tag = objProduct
            Row.Cells(ProductNameColumn.Index).Value = objProduct.ProductName
            Row.Cells(WarehouseColumn.Index).Value = objProduct.WarehouseNo

            ' The Tax Tag is set only when the product has a TaxNo and the lookup returns an
            ' object. The ByItem tax path in CalculateTotal reads it.
            If objProduct.TaxNo IsNot Nothing Then
                objTax = SQL.SelectObject(Of Tax)(DbColumns.TaxNo, objProduct.TaxNo)
                If Not objTax Is Nothing Then
                    Row.Cells(TaxValueColumn.Index).Tag = objTax
                End If
            End If

            If objProduct.Unit.Trim <> "" Then
                Dim unitList As List(Of ProductUnit)

                If ProductUnitList IsNot Nothing Then
                    ' ToList builds a new list, so the base-unit insert below does not change the
                    ' caller's ProductUnitList.
                    unitList = (From x In ProductUnitList Where x.ProductNo = objProduct.ProductNo Select x).ToList
                Else
                    unitList = SQL.SelectProductUnitByProductNo(objProduct.ProductNo)
                End If

                ' The product's own unit goes in first with conversion value 1, so it is always
                ' the first choice ahead of any extra units.
                Dim baseUnit As New ProductUnit
                baseUnit.ConvertionValue = 1
                baseUnit.ProductNo = objProduct.ProductNo

                baseUnit.UnitName = objProduct.Unit

                unitList.Insert(0, baseUnit)

                UnitCell = CType(Row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                UnitCell.DisplayMember = DbColumns.UnitName
                UnitCell.ValueMember = DbColumns.UnitName
                UnitCell.DataSource = unitList
                ' ValueMember is UnitName; a default unit missing from the list falls back to the
                ' product's own unit.
                Dim UnitValue As String = ShownUnit(objProduct, unitList)
                UnitCell.Value = UnitValue
            Else
                ' A product without a unit gets a locked combo whose only entry is a three-space
                ' placeholder. The cell value is left Nothing.
                UnitCell = CType(Row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                UnitCell.DataSource = Nothing
                UnitCell.Value = Nothing
                UnitCell.ReadOnly = True

                Dim unitList As New List(Of ProductUnit)
                Dim blankUnit As New ProductUnit
                blankUnit.ProductNo = objProduct.ProductNo
                blankUnit.UnitName = Space(3)
                blankUnit.ConvertionValue = 1
                unitList.Add(blankUnit)

                UnitCell.ValueMember = DbColumns.UnitName
                UnitCell.DisplayMember = DbColumns.UnitName
                UnitCell.DataSource = unitList
            End If
        Else
            ' Clears the product cells and detaches the unit list. The value is cleared before the
            ' data source is removed.
            Dim Row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            Dim UnitCell As DataGridViewComboBoxCell
            Row.Cells(ProductNoColumn.Index).Value = Nothing
            Row.Cells(ProductIDColumn.Index).Value = Nothing
            Row.Cells(ProductIDColumn.Index).Tag = Nothing
            Row.Cells(ProductNameColumn.Index).Value = Nothing
            Row.Cells(WarehouseColumn.Index).Value = Nothing

            UnitCell = CType(Row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
            UnitCell.Value = Nothing
            UnitCell = CType(Row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
            UnitCell.DisplayMember = Nothing
            UnitCell.ValueMember = Nothing
            UnitCell.DataSource = Nothing
            UnitCell.Value = Nothing

        End If
    End Sub

    Private Sub VDataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
        ElseIf e.ColumnIndex = UnitColumn.Index Then
        End If
    End Sub

    ''' <summary>
    ''' Lets the user type in grid combo cells, with suggestions drawn from the combo's own list
    ''' items.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then

            Dim combobox As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
            combobox.DropDownStyle = ComboBoxStyle.DropDown
            combobox.DropDownStyle = ComboBoxStyle.DropDown
            combobox.AutoCompleteMode = AutoCompleteMode.Suggest
            combobox.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    ''' <summary>
    ''' The ProductID button opens the product browser. EndEdit commits any pending cell text before
    ''' UpdateRow overwrites the row. The dirty notifications bracket the programmatic change.
    ''' CalculateRow is not run on this path.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then

            Dim frm As New BrowseForm
            frm.BrowseType = BrowseForm.BrowseTypes.AllProductExcludeGroup

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, frm.SelectedObject, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If

            ' The browse form is disposed whether or not a product was chosen.
            frm.Dispose()

        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then

            Dim rowProduct As Product
            If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag Is Product Then
                rowProduct = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            Else
                MessageBox.ShowSelectItemsWarning()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Vets a row deletion in order: an optional confirmation, then refusal if a returned quantity
    ''' is above zero or a therapist is set, then serial numbers. On a new document, the row's
    ''' serials are simply dropped from AllRowSN. Otherwise, any numbered serial referenced by
    ''' transfer, adjustment, delivery, purchase-return, sales or sales-return serial records
    ''' cancels the deletion with a warning.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        If ZENTAVIO.AlriVio.MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        Else

        End If

        If e.Row.Cells(QtyReturnColumn.Index).Value IsNot Nothing Then
            If e.Row.Cells(QtyReturnColumn.Index).Value.ToString.Trim <> "" Then
                If CDec(e.Row.Cells(QtyReturnColumn.Index).Value) > 0 Then

                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        If e.Row.Cells(TherapystNoColumn.Index).Value IsNot Nothing Then
            If e.Row.Cells(TherapystNoColumn.Index).Value.ToString.Trim <> "" Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        If e.Row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then Exit Sub

        ' ToList iterates a new list, so removals from AllRowSN inside the loop act on a different
        ' list than the one being walked.
        Dim ListSN As List(Of ProductSerialNumberInherit) = CType(e.Row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList

        If ListSN Is Nothing Then Exit Sub

        For Each rowSerial In ListSN
            Dim serialNumber As ProductSerialNumber = rowSerial
            If _State = StatusForm.Add Then
                AllRowSN.Remove(rowSerial)
            Else
                ' In the non-Add state, serials without a number are neither checked nor removed
                ' from AllRowSN.
                If Not serialNumber.ProductSerialNumberNo Is Nothing AndAlso serialNumber.ProductSerialNumberNo.Trim <> "" Then

                    ' A nonzero count means the serial is referenced elsewhere, so the first table
                    ' with a match cancels the deletion. The same pattern repeats for the next
                    ' five tables.
                    Dim count As Double = SQL.SelectRecord("COUNT", DbTable.WarehouseTransferSN, "*", DbColumns.ProductSerialNumberNo, serialNumber.ProductSerialNumberNo)
                    If count > 0 Then
                        MessageBox.ShowSNInheritWarning()
                        e.Cancel = True
                        Exit Sub
                    End If

                    count = SQL.SelectRecord("COUNT", DbTable.AdjustmentSN, "*", DbColumns.ProductSerialNumberNo, serialNumber.ProductSerialNumberNo)
                    If count > 0 Then
                        MessageBox.ShowSNInheritWarning()
                        e.Cancel = True
                        Exit Sub
                    End If

                    count = SQL.SelectRecord("COUNT", DbTable.DeliveryOrderSN, "*", DbColumns.ProductSerialNumberNo, serialNumber.ProductSerialNumberNo)
                    If count > 0 Then
                        MessageBox.ShowSNInheritWarning()
                        e.Cancel = True
                        Exit Sub
                    End If

                    count = SQL.SelectRecord("COUNT", DbTable.PurchaseReturnSN, "*", DbColumns.ProductSerialNumberNo, serialNumber.ProductSerialNumberNo)
                    If count > 0 Then
                        MessageBox.ShowSNInheritWarning()
                        e.Cancel = True
                        Exit Sub
                    End If

                    count = SQL.SelectRecord("COUNT", DbTable.SalesSN, "*", DbColumns.ProductSerialNumberNo, serialNumber.ProductSerialNumberNo)
                    If count > 0 Then
                        MessageBox.ShowSNInheritWarning()
                        e.Cancel = True
                        Exit Sub
                    End If

                    count = SQL.SelectRecord("COUNT", DbTable.SalesReturnSN, "*", DbColumns.ProductSerialNumberNo, serialNumber.ProductSerialNumberNo)
                    If count > 0 Then
                        MessageBox.ShowSNInheritWarning()
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' The serial leaves AllRowSN only after all six tables report no match.
                    AllRowSN.Remove(rowSerial)
                End If
            End If


        Next
    End Sub

    ''' <summary>
    ''' A typed product ID is uppercased before lookup. If the lookup gives Nothing, UpdateRow
    ''' clears the row.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                Exit Sub
            End If

            Dim typedProduct As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper)
            VDataGridView1.NotifyCurrentCellDirty(True)
            UpdateRow(e.RowIndex, typedProduct, Nothing)
            VDataGridView1.NotifyCurrentCellDirty(False)

        ElseIf e.ColumnIndex = QtyColumn.Index Or e.ColumnIndex = PriceColumn.Index Or e.ColumnIndex = DiscountColumn.Index Or e.ColumnIndex = IsTaxableColumn.Index Or e.ColumnIndex = DiscountValueColumn.Index Then
            CalculateRow(e.RowIndex, e.ColumnIndex)

            If Not _IsLoad Then
                CalculateTotal()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Copies the selected customer's tax rate into the header percent, but only while the taxable
    ''' box is checked. A TaxNo with no matching Tax gives "0". A customer without TaxNo blanks both
    ''' tax boxes whether or not the box is checked. This handler does not recalculate totals
    ''' itself.
    ''' </summary>
    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        If SupplierMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Dim selectedCustomer As Customer = SupplierMultiColumnComboBox.SelectedItem
            If selectedCustomer.TaxNo IsNot Nothing Then
                If IsTaxableCheckBox.Checked Then
                    Dim objTax As Tax = SQL.SelectObject(Of Tax)(DbColumns.TaxNo, selectedCustomer.TaxNo)
                    If Not objTax Is Nothing Then
                        TaxMultiTypeTextBox.Text = objTax.TaxValue.ToString(DecimalFormat)
                    Else
                        TaxMultiTypeTextBox.Text = "0"
                    End If
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                TaxMultiTypeTextBox.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The row taxable column can be edited only while the header box is checked. Checking the box
    ''' re-runs the customer handler to refill the percent, and unchecking it blanks both tax boxes
    ''' before totals are recomputed.
    ''' </summary>
    Private Sub IsTaxableCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsTaxableCheckBox.CheckedChanged
        IsTaxableColumn.ReadOnly = Not IsTaxableCheckBox.Checked

        If Not IsTaxableCheckBox.Checked Then
            TaxValueMultiTypeTextBox.Text = ""
            TaxMultiTypeTextBox.Text = ""
        Else
            SupplierMultiColumnComboBox_SelectedValueChanged(Nothing, Nothing)
        End If

        If Not _IsLoad Then
            CalculateTotal()
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the discount amount from the subtotal currently shown, and stays silent while the
    ''' user is typing in the amount box. A blank subtotal counts as 0.
    ''' </summary>
    Private Sub DiscountMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiscountMultiTypeTextBox.TextChanged
        If Not DiscountValueMultiTypeTextBox.Focused Then

            Dim SubTotal As Decimal = 0

            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then
                SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
            End If

            DiscountValueMultiTypeTextBox.Text = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, SubTotal).ToString(DecimalFormat)

            If Not _IsLoad Then
                CalculateTotal()
            End If
        End If
    End Sub

End Class
