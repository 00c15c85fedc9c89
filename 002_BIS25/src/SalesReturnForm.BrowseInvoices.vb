' Builds and totals the line grid of a sales return form. Rows come from sales invoices chosen
' through the browse menu or from delivery order details; each is filled by UpdateRow and the row
' loaders, then rolled up by CalculateRow and CalculateTotal into the subtotal, tax, discount and
' grand total boxes. Grid edits recompute the edited row and the totals, and the serial-number
' column opens dialogs whose results are kept in that cell's Tag and fed back into the Qty cell.
' The form-level AllRowSN list gathers serials from every row and is handed to the serial dialog.
' Pressing Enter in the return number box, or leaving it, loads a matching return for editing.
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.CurrencyFunction
Imports IxroRel.Control
Partial Public Class SalesReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Rebuilds the footer from the SubTotal cells. Each taxable row adds subtotal * rate / 100 to
    ''' the tax. The grand total is subtotal - discount + tax. Example: rows of 100 (taxable) and 50
    ''' (not taxable) at rate 10 give subtotal 150 and tax 10, so with a discount d the grand total
    ''' is 160 - d.
    ''' </summary>
    Private Sub CalculateTotal()
        Dim CurSubT As Decimal = 0
        Dim CurGrandT As Decimal = 0
        Dim CurTaxV As Decimal = 0
        Dim CurTaxTotal As Decimal = 0
        Dim CurDiscountValue As Decimal
        ' A blank rate box leaves the rate at 0, so taxable rows add no tax.
        If TaxMultiTypeTextBox.Text.Trim <> "" Then CurTaxV = TaxMultiTypeTextBox.TextToDecimal 'Get Tax Value
        If VDataGridView1.Rows.Count > 0 Then
            For Each row As DataGridViewRow In VDataGridView1.Rows
                ' The new-row placeholder has empty cells and must not be counted.
                If row.IsNewRow Then Continue For
                Dim tempsubtotal As Decimal = 0, tempdisctotal As Decimal = 0, curtempsubt As Decimal = 0
                ' A Nothing or blank subtotal counts as 0 for both the subtotal and that row's
                ' tax.
                If row.Cells(SubTotalColumn.Index).Value IsNot Nothing Then
                    If row.Cells(SubTotalColumn.Index).Value.ToString.Trim <> "" Then
                        tempsubtotal = row.Cells(SubTotalColumn.Index).Value
                        CurSubT += tempsubtotal
                    End If
                End If
                curtempsubt = tempsubtotal
                ' A Nothing taxable cell converts to False, so the row is treated as not taxable.
                Dim IsTaxable As Boolean = CBool(row.Cells(IsTaxableColumn.Index).Value)
                If IsTaxable Then
                    tempdisctotal = curtempsubt * CurTaxV / 100
                Else
                    tempdisctotal = 0
                End If
                CurTaxTotal += tempdisctotal
            Next
            SubTotalMultiTypeTextBox.Text = CurSubT.ToString(DecimalFormat)
            ' The header checkbox overrides row taxes: when it is unchecked, the tax box is
            ' cleared and the tax is dropped from the grand total.
            If IsTaxableCheckBox.Checked Then
                ' With no tax and no rate, the tax box is left empty rather than showing a
                ' formatted zero.
                If CurTaxTotal = 0 And TaxMultiTypeTextBox.Text.Trim = "" Then
                    TaxValueMultiTypeTextBox.Text = ""
                    CurTaxTotal = 0
                Else
                    TaxValueMultiTypeTextBox.Text = CurTaxTotal.ToString(DecimalFormat)
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                CurTaxTotal = 0
            End If

            CurDiscountValue = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, CurSubT)
            ' The discount value box is not overwritten while the user is typing in it.
            If Not DiscountValueMultiTypeTextBox.Focused Then DiscountValueMultiTypeTextBox.Text = CurDiscountValue.ToString(DecimalFormat)
            GrandTotalMultiTypeTextBox.Text = (CurSubT - CurDiscountValue + CurTaxTotal - CurGrandT).ToString(DecimalFormat)
        Else
            ' With no rows, CurGrandT is still 0, so both boxes show zero in DecimalFormat.
            SubTotalMultiTypeTextBox.Text = (-CurGrandT).ToString(DecimalFormat)
            GrandTotalMultiTypeTextBox.Text = (-CurGrandT).ToString(DecimalFormat)
            If IsTaxableCheckBox.Checked Then
                TaxValueMultiTypeTextBox.Text = (CurTaxTotal).ToString(DecimalFormat)
            Else
                TaxValueMultiTypeTextBox.Text = ""
            End If
        End If
    End Sub

    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        ' A product ID edit looks up the product by its upper-cased ID, unless IsTextButtonClicked
        ' is set. The flag is reset on every exit path of this branch.
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then IsTextButtonClicked = False : Exit Sub 'Ignore if result is nothing
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then IsTextButtonClicked = False : Exit Sub
            If Not IsTextButtonClicked Then
                ' SelectObject can return Nothing for an unknown ID; that result is passed to
                ' UpdateRow as it is.
                Dim prod As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, prod, Nothing, Nothing, Nothing, True)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            IsTextButtonClicked = False
        ElseIf e.ColumnIndex = QtyColumn.Index Or e.ColumnIndex = PriceColumn.Index Or e.ColumnIndex = DiscountColumn.Index Or e.ColumnIndex = IsTaxableColumn.Index Or e.ColumnIndex = WeightColumn.Index Or e.ColumnIndex = LengthColumn.Index Or e.ColumnIndex = WidthColumn.Index Or e.ColumnIndex = HeightColumn.Index Then
            CalculateRow(e.RowIndex)
            CalculateTotal()
            UpdateChildRow(e.RowIndex)
        ElseIf e.ColumnIndex = WarehouseColumn.Index Then
            ' A warehouse change is only passed on to the child rows; the totals do not change.
            UpdateChildRow(e.RowIndex)
        End If
    End Sub

    Private Sub VDataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            ' The product comes from the ProductID cell's Tag. A row without one ignores the
            ' click.
            Dim prod As Product = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            If prod Is Nothing Then Exit Sub
            If prod.ProductControlTypeNo = ProductControlTypes.Combination Then 'combination
                Dim cbf As New CombinationForms
                cbf.Product = prod
                ' A combination row keeps its breakdown as a DataTable in the serial cell's Tag,
                ' and the dialog reopens with it.
                If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                    If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                        cbf.dt = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                    End If
                End If
                If cbf.ShowDialog = Windows.Forms.DialogResult.OK Then
                    VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = cbf.dt
                    ' On OK, the dialog's total becomes the row quantity, and then the row and
                    ' totals are recalculated.
                    VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = cbf.Total
                    CalculateRow(e.RowIndex)
                    CalculateTotal()
                End If
                cbf.Dispose()
            ElseIf prod.ProductControlTypeNo = ProductControlTypes.Serial Or prod.ProductControlTypeNo = ProductControlTypes.SerialBatch Then
                Dim productserialform As New SerialNumberForm
                productserialform.Product = prod
                productserialform.IsIn = False
                If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                    ' Serial rows keep a serial list in the Tag. A DataTable left there by a
                    ' combination row is not passed to the serial form.
                    If Not TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                        productserialform.RowSN = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                    End If
                End If
                ' Starts from AllRowSN minus this row's current serials. On OK the row's new
                ' serials are appended and the result replaces AllRowSN, so the row's old picks
                ' are swapped out rather than duplicated. Example: AllRowSN {A,B,C}, row {B}, new
                ' pick {B,D} gives {A,C,B,D}. On cancel AllRowSN is unchanged.
                Dim listdeliveredSN As List(Of ProductSerialNumberInherit) = AllRowSN.ToList
                If productserialform.RowSN IsNot Nothing Then listdeliveredSN = listdeliveredSN.Where(Function(pp As ProductSerialNumberInherit) Not productserialform.RowSN.Contains(pp)).Select(Function(pp As ProductSerialNumberInherit) pp).ToList

                productserialform.AllRowSN = AllRowSN

                If productserialform.ShowDialog = Windows.Forms.DialogResult.OK Then
                    VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = productserialform.RowSN
                    ' The row quantity is the sum of the Qty of each chosen serial entry.
                    VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = productserialform.RowSN.Sum(Function(pp As ProductSerialNumberInherit) pp.Qty)
                    listdeliveredSN.AddRange(productserialform.RowSN)
                    AllRowSN = listdeliveredSN
                    CalculateRow(e.RowIndex)
                    CalculateTotal()
                End If
                productserialform.Dispose()
            End If
        ElseIf e.ColumnIndex = DescriptionColumn.Index Then
            ' The remark text is kept in the description cell's Tag, and the cell shows only a
            ' "Note" marker. A blank remark clears both.
            Dim remarksform As New RemarksForm
            If VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag IsNot Nothing Then
                remarksform.RemarksMultiTypeTextBox.Text = VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
            End If
            If remarksform.ShowDialog = Windows.Forms.DialogResult.OK Then
                If remarksform.RemarksMultiTypeTextBox.Text.Trim <> "" Then
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = remarksform.RemarksMultiTypeTextBox.Text
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Note"
                Else
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = Nothing
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                End If
            End If
            remarksform.Dispose()
        End If
    End Sub

    Private Sub FindData()
        ' In Edit state, a number that matches the return already being edited (case and spaces
        ' ignored) does nothing, which avoids reloading on every focus loss. View state with a
        ' user log never reloads.
        If _State = StatusForm.Edit Then
            If _EditedObject.SalesReturnID.ToUpper.Trim = AdjustmentNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                Exit Sub
            End If
        End If
        ' The lookup uses the box text as typed. If nothing is found, the form is left untouched.
        Dim SRS As SalesReturn = SQL.SelectObject(Of SalesReturn)(DbColumns.SalesReturnID, AdjustmentNoMultiTypeTextBox.Text, "")
        If SRS IsNot Nothing Then
            ' The state is switched to Edit before _EditedObject is set and LoadData fills the
            ' form.
            Status = StatusForm.Edit
            _EditedObject = SRS
            LoadData(SRS)
        Else

        End If
        Exit Sub
    End Sub

    Private Sub AdjustmentNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AdjustmentNoMultiTypeTextBox.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            FindData()
        End If
    End Sub

    Private Sub AdjustmentNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdjustmentNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    ''' <summary>
    ''' Appends one grid row for a sales invoice detail and returns it. The product is fetched by
    ''' the detail's ProductNo, and only child rows go through SetRowVisibility.
    ''' </summary>
    Private Function LoadSIDetail(ByVal det As SalesDetail, ByVal dtcomb As DataTable, ByVal snlist As List(Of ProductSerialNumberInherit), ByVal IsParent As Boolean, ByVal productlist As List(Of Product), ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit)) As DataGridViewRow
        Dim Index As Integer = VDataGridView1.Rows.Add
        Dim row As DataGridViewRow = VDataGridView1.Rows(Index)
        Dim prod As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, det.ProductNo, "")
        If Not IsParent Then
            SetRowVisibility(prod, row)
        End If
        UpdateRow(Index, prod, productlist, productdet, productunit, False)
        ' The detail values are written after UpdateRow, so they overwrite anything UpdateRow put
        ' in these cells.
        row.Cells(DiscountColumn.Index).Value = det.Discount
        row.Cells(DiscountValueColumn.Index).Value = det.DiscountValue
        ' The invoice number and detail number are stored in the PurchaseNo and PurchaseDetailNo
        ' columns.
        row.Cells(PurchaseNoColumn.Index).Value = det.SalesNo
        row.Cells(PurchaseDetailNoColumn.Index).Value = det.SalesDetailNo
        row.Cells(QtyColumn.Index).Value = det.Qty

        row.Cells(WeightColumn.Index).Value = det.Weight
        row.Cells(LengthColumn.Index).Value = det.Length
        row.Cells(WidthColumn.Index).Value = det.Width
        row.Cells(HeightColumn.Index).Value = det.Height

        ' The price comes from the detail either way. A found invoice also puts its ID in IDColumn
        ' and the Sales object in that cell's Tag.
        Dim si As Sales = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, det.SalesNo, "")
        If si IsNot Nothing Then
            row.Cells(PriceColumn.Index).Value = det.Price
            row.Cells(IDColumn.Index).Value = si.SalesID
            row.Cells(IDColumn.Index).Tag = si
        Else
            row.Cells(PriceColumn.Index).Value = det.Price
        End If
        row.Cells(UnitColumn.Index).Value = det.UnitName
        ' Serial rows load the serials issued on this invoice detail into the Tag and add them to
        ' AllRowSN, so the serial dialog is aware of them.
        If prod.ProductControlTypeNo = ProductControlTypes.SerialBatch Or prod.ProductControlTypeNo = ProductControlTypes.Serial Then
            Dim sndt = SQL.SelectSerialNumberBySIDetailNo(det.SalesDetailNo)
            row.Cells(SerialNumberColumn.Index).Tag = sndt
            If sndt IsNot Nothing Then AllRowSN.AddRange(sndt)
        ElseIf prod.ProductControlTypeNo = ProductControlTypes.Combination Then
            ' The combination rows for this detail are taken from the view loaded for the whole
            ' invoice and copied into the cell's own DataTable. With no match, the Tag stays
            ' empty.
            Dim drdt As DataRow() = dtcomb.Select(DbColumns.SalesDetailNo & "='" & det.SalesDetailNo & "'")
            If drdt.Length > 0 Then row.Cells(SerialNumberColumn.Index).Tag = drdt.CopyToDataTable
            drdt = Nothing
        End If
        ' The row Tag keeps the source SalesDetail. CalculateRow runs last so the subtotal
        ' reflects the loaded quantity and price.
        row.Tag = det
        CalculateRow(row.Index)
        Return row
    End Function

    Private Sub BrowsePIToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BrowseSIToolStripMenuItem.Click
        ' A customer must be chosen first, because its value filters the invoices offered by
        ' MultiSelectForm.
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowChoiceCustomerWarning()
            Exit Sub
        End If
        Dim msf As New MultiSelectForm
        msf.WhereNo = SupplierMultiColumnComboBox.SelectedValue.ToString
        msf.BrowseType = MultiSelectForm.BrowseTypes.SI
        ' The current selection is passed in as Source. On OK it is replaced by the checked
        ' invoice numbers, and rows for each of them are appended to the grid.
        msf.Source = _SelectedPI
        If msf.ShowDialog = Windows.Forms.DialogResult.OK Then 'Show MSF
            _SelectedPI.Clear()
            _SelectedPI.AddRange(msf.CheckedObjects.ToArray)

            For Each pino As String In _SelectedPI
                ' One stored-procedure call returns details, serials, products, units and product
                ' details in a single mixed list, which is then split by type.
                Dim Data As List(Of Object) = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.SalesDetail, pino, "")
                Dim detaillist As List(Of SalesDetail) = Data.OfType(Of SalesDetail).ToList
                ' Details with a blank ProductNo are never loaded as parent rows.
                Dim detailprodlist As List(Of SalesDetail) = detaillist.Where(Function(sid As SalesDetail) sid.ProductNo <> "").Select(Function(sid As SalesDetail) sid).ToList
                Dim dt = SQL.SelectInherit(EnumSelectInheritType.SalesDetailCombinationView, " WHERE " & DbTable.Sales & "." & DbColumns.SalesNo & "='" & Replace(pino, "'", "''") & "'", False)
                Dim listsn As List(Of ProductSerialNumberInherit) = Data.OfType(Of ProductSerialNumberInherit).ToList
                Dim listproduct As List(Of Product) = Data.OfType(Of Product).ToList
                Dim listproductunits As List(Of ProductUnit) = Data.OfType(Of ProductUnit).ToList
                Dim listproductdets As List(Of ProductDetail) = Data.OfType(Of ProductDetail).ToList

                For Each det As SalesDetail In detailprodlist
                    Dim detparentrow As DataGridViewRow = LoadSIDetail(det, dt, listsn, True, listproduct, listproductdets, listproductunits)
                    ' Every other detail with the same trimmed ProductNo is loaded as a child row
                    ' of this parent.
                    Dim detchild As List(Of SalesDetail) = detaillist.Where(Function(sid As SalesDetail) sid IsNot det AndAlso sid.ProductNo.Trim = det.ProductNo.Trim).Select(Function(sid As SalesDetail) sid).ToList
                    ' The product detail rows are fetched per parent, with quotes doubled, and are
                    ' used by SetReadonly.
                    Dim listproddet As List(Of ProductDetail) = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "='" & Replace(det.ProductNo, "'", "''") & "'", -1, "")
                    For Each detch As SalesDetail In detchild
                        Dim detchildrow As DataGridViewRow = LoadSIDetail(detch, dt, listsn, False, listproduct, listproductdets, listproductunits)
                        SetReadonly(detchildrow, detparentrow, listproddet)
                        ' Child rows are set to price and subtotal 0, so only the parent row adds
                        ' to the totals.
                        detchildrow.Cells(PriceColumn.Index).Value = 0
                        detchildrow.Cells(SubTotalColumn.Index).Value = 0
                    Next
                Next
            Next
            ' The totals are recalculated once, after every selected invoice has been loaded.
            CalculateTotal()
        End If
        msf.Dispose()
    End Sub

    ''' <summary>
    ''' Appends one row for a delivery order detail and returns it. Unlike LoadSIDetail, it sets no
    ''' row Tag and does not call CalculateRow.
    ''' </summary>
    Private Function LoadDODetail(ByVal det As DeliveryOrderDetail, ByVal dtcomb As DataTable, ByVal SNList As List(Of ProductSerialNumberInherit), ByVal IsParent As Boolean, ByVal productlist As List(Of Product), ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit)) As DataGridViewRow
        Dim Index As Integer = VDataGridView1.Rows.Add
        Dim row As DataGridViewRow = VDataGridView1.Rows(Index)
        Dim prod As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, det.ProductNo, "")
        If Not IsParent Then
            SetRowVisibility(prod, row)
        End If
        UpdateRow(Index, prod, productlist, productdet, productunit, False)
        row.Cells(RINoColumn.Index).Value = det.DeliveryOrderNo
        row.Cells(RIDetailNoColumn.Index).Value = det.DeliveryOrderDetailNo
        ' Only the quantity not yet invoiced or returned is offered. Example: total 10, invoiced
        ' 4, returned 1 gives 5.
        row.Cells(QtyColumn.Index).Value = det.TotalQty - det.QtyInvoice - det.QtyReturn
        row.Cells(WarehouseColumn.Index).Value = det.WarehouseNo
        row.Cells(UnitColumn.Index).Value = det.UnitName
        ' The warehouse, product and price cells are locked, and price and subtotal are fixed at
        ' 0.
        row.Cells(WarehouseColumn.Index).ReadOnly = True
        row.Cells(ProductIDColumn.Index).ReadOnly = True

        row.Cells(PriceColumn.Index).Value = 0
        row.Cells(PriceColumn.Index).ReadOnly = True
        row.Cells(SubTotalColumn.Index).Value = 0

        ' A found delivery order puts its ID in IDColumn and the DeliveryOrder object in that
        ' cell's Tag.
        Dim si As DeliveryOrder = SQL.SelectObject(Of DeliveryOrder)(DbColumns.DeliveryOrderNo, det.DeliveryOrderNo, "")
        If si IsNot Nothing Then
            row.Cells(IDColumn.Index).Value = si.DeliveryOrderID
            row.Cells(IDColumn.Index).Tag = si
        Else
        End If
        ' Serial rows load the serials of this delivery detail into the Tag and add them to
        ' AllRowSN.
        If prod.ProductControlTypeNo = ProductControlTypes.SerialBatch Or prod.ProductControlTypeNo = ProductControlTypes.Serial Then
            Dim sndt = SQL.SelectSerialNumberByDODetailNo(det.DeliveryOrderDetailNo)
            row.Cells(SerialNumberColumn.Index).Tag = sndt
            If sndt IsNot Nothing Then AllRowSN.AddRange(sndt)
        ElseIf prod.ProductControlTypeNo = ProductControlTypes.Combination Then
            ' The combination rows are matched on the delivery order detail number and copied into
            ' the cell's own DataTable.
            Dim drdt As DataRow() = dtcomb.Select(DbColumns.DeliveryOrderDetailNo & "='" & det.DeliveryOrderDetailNo & "'")
            If drdt.Length > 0 Then row.Cells(SerialNumberColumn.Index).Tag = drdt.CopyToDataTable
            drdt = Nothing
        End If
        Return row
    End Function

End Class
