' Manages the product grid of the purchase return form: a typed or browsed product fills a row,
' edits to quantity, price or taxable recompute that row and the form totals, and the
' serial-number and description cells open dialogs whose results are stored in cell Tags. Rows can
' also be loaded in bulk from purchase invoices chosen for the selected supplier. CalculateRow
' writes SubTotal and TaxValue into one row, and CalculateTotal then sums the SubTotal cells into
' the subtotal, tax and grand-total boxes, so a changed row must go through CalculateRow before
' CalculateTotal runs. _SelectedPI, _SelectedRI and AllRowSN are shared by the browse, delete and
' serial-number paths, and IsTextButtonClicked links the button handler to CellEndEdit.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Partial Public Class PurchaseReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Handles the grid's text-box button. In the product column it opens a product browse. In the
    ''' serial-number column it checks for a Product in the row's product cell Tag and shows a
    ''' warning if there is none.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = Me.ProductIDColumn.Index Then
            Dim frm As New BrowseForm
            frm.BrowseType = BrowseForm.BrowseTypes.AllProductExcludeGroup

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' This flag tells CellEndEdit that the row was already filled from the browse
                ' dialog, so it must skip the lookup by typed product ID. It has to be set before
                ' EndEdit, because EndEdit raises CellEndEdit, and cleared after it.
                Me.IsTextButtonClicked = True
                Me.VDataGridView1.EndEdit()
                Me.IsTextButtonClicked = False
                ' The dirty-cell calls around UpdateRow follow the same pattern CellEndEdit uses
                ' for typed IDs. The three Nothing arguments are the lookup lists that BrowsePI
                ' passes preloaded; this single-row path supplies none.
                Me.VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, frm.SelectedObject, Nothing, Nothing, Nothing)
                Me.VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            ' The dialog is disposed whether or not it returned OK.
            frm.Dispose()
        ElseIf e.ColumnIndex = Me.SerialNumberColumn.Index Then
            ' A Product object in the product cell Tag is what marks the row as already holding a
            ' product.
            If TypeOf Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.ProductIDColumn.Index).Tag Is Product Then
                Dim prd As Product = CType(Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.ProductIDColumn.Index).Tag, Product)
            Else
                MessageBox.ShowSelectItemsWarning()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs before the grid removes a row. If the delete goes ahead, the row's return and purchase
    ''' invoice numbers are dropped from _SelectedRI and _SelectedPI, so a later invoice browse no
    ''' longer starts with them checked.
    ''' </summary>
    Private Sub VDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        ' The user is asked to confirm only when the ConfirmDeleteRow setting is on. A No answer
        ' cancels the delete and leaves both selection lists untouched.
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        If _State = StatusForm.Edit Then
        End If

        If Me.VDataGridView1.CurrentRow.Cells(Me.RINoColumn.Index).Value IsNot Nothing Then
            Me._SelectedRI.Remove(Me.VDataGridView1.CurrentRow.Cells(Me.RINoColumn.Index).Value.ToString)
        End If

        If Me.VDataGridView1.CurrentRow.Cells(Me.PurchaseNoColumn.Index).Value IsNot Nothing Then
            Me._SelectedPI.Remove(Me.VDataGridView1.CurrentRow.Cells(Me.PurchaseNoColumn.Index).Value.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Writes SubTotal = Qty * Price for one row. When the form is taxable, it also writes TaxValue
    ''' = SubTotal * tax percent / 100, or 0 for rows not marked taxable. A missing or empty price
    ''' or qty counts as 0. Example: qty 3, price 12,500 and tax 10 give SubTotal 37,500 and
    ''' TaxValue 3,750. If the form's taxable box is unchecked, TaxValue keeps its previous value.
    ''' </summary>
    Private Sub CalculateRow(ByVal RowIndex As Integer)
        Dim row As DataGridViewRow = Me.VDataGridView1.Rows(RowIndex)
        Dim str As String = ""                  'Tampung karakter qty 
        Dim ValueBeforeTAX As Decimal = 0       'Nampung nilai TOTAL HARGA - Diskon item 
        Dim qty As Decimal = 0

        'Hitung ValueBeforeTAX di cari dari QTY * PRICE yang ada di grid
        If row.Cells(Me.PriceColumn.Index).Value IsNot Nothing AndAlso row.Cells(Me.PriceColumn.Index).Value.ToString <> "" Then
            ValueBeforeTAX = CDec(row.Cells(Me.PriceColumn.Index).Value)
        End If

        If row.Cells(Me.QtyColumn.Index).Value IsNot Nothing AndAlso row.Cells(Me.QtyColumn.Index).Value.ToString <> "" Then
            qty = CDec(row.Cells(Me.QtyColumn.Index).Value)
        End If

        Dim result As Decimal = qty * ValueBeforeTAX
        row.Cells(Me.SubTotalColumn.Index).Value = result

        'Cek ada tax atau tidak, Klo ada hitung dan beri nilai ke row
        If IsTaxableCheckBox.Checked = True Then
            Dim Value As Decimal = 0

            ' An empty tax box means 0 percent, so taxable rows get 0 tax.
            If TaxMultiTypeTextBox.Text.Trim <> "" Then
                Value = TaxMultiTypeTextBox.TextToDecimal
            End If

            'Hitung Nilai Tax
            If CBool(row.Cells(Me.IsTaxableColumn.Index).Value) = True Then
                row.Cells(Me.TaxValueColumn.Index).Value = result * Value / 100
            Else
                row.Cells(Me.TaxValueColumn.Index).Value = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the form totals from each row's SubTotal cell, not from qty and price. Tax is
    ''' recomputed per row from the current tax box instead of being read from the TaxValue cells.
    ''' Example: rows with SubTotal 37,500 (taxable) and 20,000 (not taxable) at 10 percent give
    ''' subtotal 57,500, tax 3,750 and grand total 61,250.
    ''' </summary>
    Private Sub CalculateTotal()
        Dim SubTotalAll As Decimal = 0      'Total keseluruhan dari kolom TOTAL HARGA sebelum diskon
        Dim TotalTaxAll As Decimal = 0      'Total Tax keseluruhan setelah dikurangi diskon
        Dim ValueTax As Decimal = 0         'Nilai Tax
        Dim AfterDiscount As Decimal = 0    'Nilai TOTAL HARGA - Diskon item 
        Dim TotalDiscountAll As Decimal = 0
        Dim TotalSPMtemp As Decimal = 0

        If TaxMultiTypeTextBox.Text.Trim <> "" Then
            ValueTax = TaxMultiTypeTextBox.TextToDecimal
        End If

        If Me.VDataGridView1.Rows.Count > 0 Then
            For Each row As DataGridViewRow In Me.VDataGridView1.Rows
                ' The grid's placeholder new row is skipped, so its empty cells add nothing.
                If row.IsNewRow Then
                    Continue For
                End If

                Dim SubTotal As Decimal = 0         'QTY * PRICE    'TOTAL HARGA 
                Dim TaxValue As Decimal = 0         'Nilai Tax

                If row.Cells(Me.SubTotalColumn.Index).Value IsNot Nothing Then
                    If row.Cells(Me.SubTotalColumn.Index).Value.ToString.Trim <> "" Then
                        SubTotal = CDec(row.Cells(Me.SubTotalColumn.Index).Value)
                        SubTotalAll += SubTotal 'Grand Total Before VAT
                    End If
                End If

                ' No per-row discount is taken at this point, so tax is computed on the full
                ' SubTotal.
                AfterDiscount = SubTotal

                If CBool(row.Cells(Me.IsTaxableColumn.Index).Value) = True Then
                    TaxValue = AfterDiscount * ValueTax / 100
                Else
                    TaxValue = 0
                End If

                TotalTaxAll += TaxValue     'Grand Total Tax
            Next

            Me.SubTotalMultiTypeTextBox.Text = SubTotalAll.ToString(DecimalFormat)

            If IsTaxableCheckBox.Checked = True Then
                ' If the form is taxable but no percent has been typed and no tax was summed, the
                ' tax box is left blank instead of showing 0.
                If TotalTaxAll = 0 And TaxMultiTypeTextBox.Text.Trim = "" Then
                    Me.TaxValueMultiTypeTextBox.Text = ""
                    TotalTaxAll = 0
                Else
                    Me.TaxValueMultiTypeTextBox.Text = TotalTaxAll.ToString(DecimalFormat)
                End If
            Else
                Me.TaxValueMultiTypeTextBox.Text = ""
                TotalTaxAll = 0
            End If

            TotalDiscountAll = 0
            ' TotalDiscountAll is 0 here and the two TotalSPMtemp terms cancel, so the grand total
            ' comes out as subtotal plus tax.
            Me.GrandTotalMultiTypeTextBox.Text = (SubTotalAll - TotalDiscountAll + TotalTaxAll + TotalSPMtemp - TotalSPMtemp).ToString(DecimalFormat)
        Else
            ' With no grid rows, subtotal and grand total show 0 in DecimalFormat. A taxable form
            ' then shows 0 tax rather than a blank box.
            Me.SubTotalMultiTypeTextBox.Text = (TotalSPMtemp - TotalSPMtemp).ToString(DecimalFormat)
            Me.GrandTotalMultiTypeTextBox.Text = (TotalSPMtemp - TotalSPMtemp).ToString(DecimalFormat)
            If IsTaxableCheckBox.Checked = True Then
                Me.TaxValueMultiTypeTextBox.Text = TotalTaxAll.ToString(DecimalFormat)
            Else
                Me.TaxValueMultiTypeTextBox.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' A non-blank product ID typed by the user is looked up in upper case, and the row is refilled
    ''' through UpdateRow. A Nothing or blank value leaves the row as it is. Edits to qty, price or
    ''' taxable recompute the row first and then the totals.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = Me.ProductIDColumn.Index Then
            If Me.VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
            ElseIf Me.VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim <> "" Then
                If Not Me.IsTextButtonClicked Then
                    Dim prdct As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, Me.VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                    Me.VDataGridView1.NotifyCurrentCellDirty(True)
                    UpdateRow(e.RowIndex, prdct, Nothing, Nothing, Nothing)
                    Me.VDataGridView1.NotifyCurrentCellDirty(False)
                End If
                ' The flag is reset here as well, so one button click can suppress at most one
                ' lookup.
                Me.IsTextButtonClicked = False
            End If
        ElseIf e.ColumnIndex = Me.QtyColumn.Index Or e.ColumnIndex = Me.PriceColumn.Index Or e.ColumnIndex = Me.IsTaxableColumn.Index Then
            CalculateRow(e.RowIndex)
            CalculateTotal()
        End If
    End Sub

    ''' <summary>
    ''' The serial-number cell Tag holds a DataTable for combination products and a List(Of
    ''' ProductSerialNumberInherit) for serial- or expiry-controlled products. In both cases the
    ''' row's qty is replaced by the dialog's total. The description cell keeps the remark text in
    ''' its Tag.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = Me.SerialNumberColumn.Index Then
            Dim prd As Product = CType(Me.VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)
            ' A row with no product in its product cell Tag ignores the click.
            If prd IsNot Nothing Then
                If prd.ProductControlTypeNo = EnumProductControlType.Combination Then
                    Dim frmCombination As New CombinationForms
                    frmCombination.Product = prd

                    ' The row's earlier combination table is passed in, so the dialog opens with
                    ' the previous choice.
                    If Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If TypeOf (Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag) Is DataTable Then
                            frmCombination.dt = CType(Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag, DataTable)
                        End If
                    End If

                    If frmCombination.ShowDialog = DialogResult.OK Then
                        Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = frmCombination.dt
                        ' Qty is overwritten by the dialog total so it matches the chosen
                        ' combinations. The row and the totals are then recomputed.
                        Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.QtyColumn.Index).Value = frmCombination.Total

                        Me.CalculateRow(e.RowIndex)
                        Me.CalculateTotal()
                    End If
                    frmCombination.Dispose()
                ElseIf prd.ProductControlTypeNo = EnumProductControlType.ExpControl Or prd.ProductControlTypeNo = EnumProductControlType.SNControl Then
                    Dim frmSN As New SerialNumberForm
                    frmSN.Product = prd
                    frmSN.IsIn = False

                    If Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag IsNot Nothing Then
                        ' For these products, any Tag that is not a DataTable is treated as the
                        ' row's serial list.
                        If TypeOf (Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag) IsNot DataTable Then
                            frmSN.RowSN = CType(Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        End If
                    End If

                    ' allSN is a copy of the serials used across all rows, minus this row's own
                    ' entries, matched by ProductSerialNumberID. On OK, the row's new picks are
                    ' appended and the result replaces AllRowSN, so reselecting replaces the row's
                    ' serials instead of duplicating them. Example: AllRowSN holds A, B, C and the
                    ' row holds B; allSN becomes A, C; if the user picks B and D, AllRowSN becomes
                    ' A, C, B, D.
                    Dim allSN As List(Of ProductSerialNumberInherit) = AllRowSN.ToList

                    If frmSN.RowSN IsNot Nothing Then
                        allSN = (From bt As ProductSerialNumberInherit In allSN
                                              Where frmSN.RowSN.Any(Function(bu As ProductSerialNumberInherit)
                                                                        Return bt.ProductSerialNumberID = bu.ProductSerialNumberID
                                                                    End Function) = False
                                              Select bt).ToList
                    End If

                    ' The dialog receives the full AllRowSN, including this row's current serials.
                    frmSN.AllRowSN = AllRowSN

                    If frmSN.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = frmSN.RowSN
                        ' Qty becomes the sum of the chosen serials' Qty values; for example,
                        ' serials with Qty 1, 1 and 2 set qty to 4.
                        Me.VDataGridView1.Rows(e.RowIndex).Cells(Me.QtyColumn.Index).Value = frmSN.RowSN.Sum(Function(val) val.Qty)
                        allSN.AddRange(frmSN.RowSN)
                        AllRowSN = allSN

                        Me.CalculateRow(e.RowIndex)
                        Me.CalculateTotal()
                    End If
                    frmSN.Dispose()
                End If
            End If
        ElseIf e.ColumnIndex = Me.DescriptionColumn.Index Then
            ' The cell shows the marker text "Note" while the full remark lives in the Tag.
            ' Confirming a blank remark clears both.
            Dim frmRemarks As New RemarksForm

            If Me.VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag IsNot Nothing Then
                frmRemarks.RemarksMultiTypeTextBox.Text = CStr(Me.VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag)
            End If

            If frmRemarks.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If frmRemarks.RemarksMultiTypeTextBox.Text.Trim <> "" Then
                    Me.VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = frmRemarks.RemarksMultiTypeTextBox.Text
                    Me.VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Note"
                Else
                    Me.VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = Nothing
                    Me.VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                End If
            End If
            frmRemarks.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Requires a selected supplier. It opens a multi-select of that supplier's purchase invoices,
    ''' pre-checked from _SelectedPI. On OK, _SelectedPI is replaced by the checked invoices, and
    ''' one grid row is appended for each detail line of every checked invoice.
    ''' </summary>
    Private Sub BrowsePIToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BrowsePIToolStripMenuItem.Click
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowSupplierWarning()
            Exit Sub
        End If

        Dim frm As New MultiSelectForm
        frm.WhereNo = SupplierMultiColumnComboBox.SelectedValue.ToString
        frm.BrowseType = MultiSelectForm.BrowseTypes.PI
        frm.Source = Me._SelectedPI

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me._SelectedPI.Clear()
            _SelectedPI.AddRange(frm.CheckedObjects.ToArray)

            For i As Integer = 0 To _SelectedPI.Count - 1
                Dim PINo As String = _SelectedPI.Item(i)
                ' The stored procedure returns purchase details and serial numbers mixed in one
                ' list, and OfType splits them by type.
                Dim res As List(Of Object) = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.Purchase, PINo, "")
                Dim list As List(Of PurchaseDetail) = res.OfType(Of PurchaseDetail).ToList
                Dim ListSN As List(Of ProductSerialNumberInherit) = res.OfType(Of ProductSerialNumberInherit).ToList
                ' Single quotes in the invoice number are doubled so the value stays a valid SQL
                ' string literal inside the WHERE clause.
                Dim dtCombination As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseDetailCombinationView, " WHERE " & DbTable.PurchaseDetailCombination & "." & DbColumns.PurchaseNo & " = '" & PINo.Replace("'", "''") & "'", False)
                ' The full product, product detail and unit tables are loaded here and passed to
                ' UpdateRow for every detail row, in place of the Nothing that the single-row
                ' paths pass.
                Dim prdls As List(Of Product) = SQL.SelectTable(Of Product)(Nothing)
                Dim prtls As List(Of ProductDetail) = SQL.SelectTable(Of ProductDetail)(Nothing)
                Dim unitls As List(Of ProductUnit) = SQL.SelectTable(Of ProductUnit)(Nothing)

                For Each prcd As PurchaseDetail In list
                    Dim NewRow As Integer = Me.VDataGridView1.Rows.Add
                    Dim dr As DataGridViewRow = VDataGridView1.Rows(NewRow)
                    ' The product is matched by ProductNo; FirstOrDefault yields Nothing if none
                    ' matches.
                    Dim prd As Product = (From bt As Product In prdls
                                          Where bt.ProductNo = prcd.ProductNo
                                          Select bt).FirstOrDefault
                    UpdateRow(NewRow, prd, prdls, prtls, unitls)

                    ' These cells are written after UpdateRow, so the invoice values are the ones
                    ' that remain.
                    dr.Cells(PurchaseNoColumn.Index).Value = prcd.PurchaseNo
                    dr.Cells(PurchaseDetailNoColumn.Index).Value = prcd.PurchaseDetailNo
                    dr.Cells(QtyColumn.Index).Value = prcd.Qty

                    Dim prc As Purchase = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, prcd.PurchaseNo, "")
                    If prc IsNot Nothing Then
                        ' The return price is the unit price minus the line discount, then minus
                        ' the header discount from GetDiscountValue. Example: Price 100,000 and
                        ' DiscountValue 5,000 give vTotal 95,000. If GetDiscountValue returns
                        ' 9,500, the price becomes 85,500, and qty 2 gives SubTotal 171,000.
                        Dim vTotal As Decimal = prcd.Price - prcd.DiscountValue
                        dr.Cells(PriceColumn.Index).Value = vTotal - ZENTAVIO.AlriVio.Query.GetDiscountValue(prc.Discount, vTotal)
                        dr.Cells(IDColumn.Index).Value = prc.PurchaseID
                        dr.Cells(IDColumn.Index).Tag = prc
                        dr.Cells(SubTotalColumn.Index).Value = prcd.Qty * (vTotal - ZENTAVIO.AlriVio.Query.GetDiscountValue(prc.Discount, vTotal))
                    Else
                        ' Without a purchase header, only the line discount is removed, and
                        ' SubTotal is not written on this path.
                        dr.Cells(PriceColumn.Index).Value = prcd.Price - prcd.DiscountValue
                    End If

                    dr.Cells(UnitColumn.Index).Value = prcd.UnitName

                    If prd.ProductControlTypeNo = EnumProductControlType.ExpControl Or prd.ProductControlTypeNo = EnumProductControlType.SNControl Then
                        Dim listSNReceipt As List(Of ProductSerialNumberInherit) = (From bt As ProductSerialNumberInherit In ListSN
                                                                                    Where bt.DetailNo = prcd.PurchaseDetailNo
                                                                                    Select bt).ToList

                        ' This detail line's serials are matched by DetailNo and stored on the
                        ' row. They are also added to AllRowSN, so other rows' serial dialogs see
                        ' them as already used.
                        dr.Cells(SerialNumberColumn.Index).Tag = listSNReceipt

                        If listSNReceipt IsNot Nothing Then
                            AllRowSN.AddRange(listSNReceipt)
                        End If
                    ElseIf prd.ProductControlTypeNo = EnumProductControlType.Combination Then
                        ' Combination rows for this detail line are copied into their own table.
                        ' The Length check is needed because CopyToDataTable throws on an empty
                        ' sequence.
                        Dim combin() As DataRow = dtCombination.Select(DbColumns.PurchaseDetailNo & "='" & prcd.PurchaseDetailNo & "'")
                        If combin.Length > 0 Then
                            dr.Cells(SerialNumberColumn.Index).Tag = combin.CopyToDataTable
                        End If
                        combin = Nothing
                    End If

                    ' The row Tag keeps the source PurchaseDetail for this row.
                    dr.Tag = prcd
                Next
            Next

            ' Totals are computed once, after every invoice has been loaded, using the SubTotal
            ' values written above rather than a per-row CalculateRow.
            Me.CalculateTotal()
        End If
        frm.Dispose()
    End Sub
End Class
