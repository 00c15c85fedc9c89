' Builds purchase-return lines in the grid from three sources: received-item receipts picked for
' the selected supplier, scanned product codes or serial numbers, and tab-separated rows pasted
' from the clipboard. Each source adds a grid row, passes it to UpdateRow to fill the product
' columns, then sets its own quantity, unit, price and tracking data. CalculateRow and
' CalculateTotal then recompute the amounts. Serial and expiry entries are kept in each row's
' SerialNumberColumn Tag and also in AllRowSN, which the scan path checks for duplicates. Supplier
' and tax controls fill accounts and the tax rate, and FindData reloads a saved return by its ID.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports MT.Singularity.Presentation
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports IxroRel

Partial Public Class PurchaseReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Member"

#End Region

#Region "Events"

    ''' <summary>
    ''' Needs a supplier, because the supplier number limits which receipts the multi-select dialog
    ''' lists. For each receipt checked in the dialog, it loads the receipt once and adds one grid
    ''' row per detail line that still has quantity left to return.
    ''' </summary>
    Private Sub BrowseRIToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BrowseRIToolStripMenuItem.Click
        If Me.SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            Call MessageBox.ShowSupplierWarning()
        Else
            Dim selectForm As New MultiSelectForm
            selectForm.WhereNo = Me.SupplierMultiColumnComboBox.SelectedValue.ToString   'so that the where column for view will know what to equals
            selectForm.BrowseType = MultiSelectForm.BrowseTypes.ReceivedItems
            selectForm.Source = Me._SelectedRI
            If selectForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' _SelectedRI is cleared and refilled only when the dialog returns OK, so
                ' cancelling keeps the previous selection.
                Me._SelectedRI.Clear()
                Me._SelectedRI.AddRange(selectForm.CheckedObjects.ToArray)
                Dim i As Integer
                For i = 0 To Me._SelectedRI.Count - 1
                    Dim st As String = Me._SelectedRI(i)
                    ' One stored-procedure call returns a mixed list of header, detail and serial
                    ' objects for the receipt. They are separated by type below.
                    Dim loadedList As List(Of Object) = SQL.SelectLoadDetailUsingSP(ZENTAVIO.AlriVio.Query.EnumSelectStoreProcedure.POReturn, st, "")
                    Dim RI As List(Of ReceivedItemDetail) = (From p In loadedList Where TypeOf p Is ReceivedItemDetail Select CType(p, ReceivedItemDetail)).ToList

                    ' Lines with nothing left to return (received less invoiced and returned) never become
                    ' rows.
                    RI = (From p As ReceivedItemDetail In RI Where p.TotalQty - p.QtyInvoice - p.QtyReturn > 0 Select p).ToList
                    Dim SN As List(Of ProductSerialNumberInherit) = (From p In loadedList Where TypeOf p Is ProductSerialNumberInherit Select CType(p, ProductSerialNumberInherit)).ToList
                    ' Holds the combination rows for this receipt, with apostrophes in the receipt
                    ' number doubled for the quoted literal. Combination-controlled lines read
                    ' from it further down.
                    Dim Tbl As DataTable = SQL.SelectInherit(ZENTAVIO.AlriVio.Query.EnumSelectInheritType.ReceivedItemDetailCombinationView, " WHERE " & ZENTAVIO.AlriVio.DbTable.ReceivedItemDetailCombination & "." & ZENTAVIO.AlriVio.DbColumns.ReceiptNo & " = '" & st.Replace("'", "''") & "'", False)
                    ' Full product, detail and unit lists are loaded for each receipt. UpdateRow
                    ' uses them as lookup lists instead of querying per row.
                    Dim products As List(Of Product) = SQL.SelectTable(Of Product)(Nothing)
                    Dim ProductDetails As List(Of ProductDetail) = SQL.SelectTable(Of ProductDetail)(Nothing)
                    Dim ProductUnits As List(Of ProductUnit) = SQL.SelectTable(Of ProductUnit)(Nothing)

                    For Each item In RI
                        Dim RowIdx As Integer = Me.VDataGridView1.Rows.Add()
                        Dim R As DataGridViewRow = Me.VDataGridView1.Rows(RowIdx)
                        Dim p As Product = (From d As Product In products Where d.ProductNo = item.ProductNo Select d).FirstOrDefault
                        ' UpdateRow fills the product columns first. The cells set after it hold
                        ' the receipt-specific values for this row.
                        Call UpdateRow(RowIdx, p, products, ProductDetails, ProductUnits)
                        R.Cells(Me.RINoColumn.Index).Value = item.ReceiptNo
                        R.Cells(Me.RIDetailNoColumn.Index).Value = item.ReceiptDetailNo

                        ' The row Tag keeps the source ReceivedItemDetail, and RINo and RIDetailNo
                        ' tie the row to its receipt line.
                        R.Tag = item
                        ' Invoiced and returned quantities are divided by ConvertionValue to turn
                        ' them into the line's unit. For example, Qty 10 in a unit with
                        ' ConvertionValue 12, QtyInvoice 24 and QtyReturn 12 gives 10 - 36/12 = 7.
                        R.Cells(Me.QtyColumn.Index).Value = item.Qty - ((item.QtyInvoice + item.QtyReturn) / item.ConvertionValue)
                        R.Cells(Me.WarehouseColumn.Index).Value = item.WarehouseNo
                        R.Cells(Me.UnitColumn.Index).Value = item.UnitName
                        ' Receipt-based rows carry a zero price and subtotal, and the price cell
                        ' is locked so it cannot be edited.
                        R.Cells(Me.PriceColumn.Index).Value = 0
                        R.Cells(Me.PriceColumn.Index).ReadOnly = True 'disable edit
                        R.Cells(Me.SubTotalColumn.Index).Value = 0

                        ' Warehouse, product and unit are locked so the row stays matched to the
                        ' received line it came from.
                        R.Cells(Me.WarehouseColumn.Index).ReadOnly = True
                        R.Cells(Me.ProductIDColumn.Index).ReadOnly = True
                        R.Cells(Me.UnitColumn.Index).ReadOnly = True

                        ' The receipt header comes from the same loaded list. Its ReceiptID is
                        ' shown in the ID column, and the header object is kept in that cell's
                        ' Tag.
                        Dim receivedHeader As ReceivedItem = loadedList.OfType(Of ReceivedItem)().FirstOrDefault
                        If receivedHeader IsNot Nothing Then
                            R.Cells(Me.IDColumn.Index).Value = receivedHeader.ReceiptID
                            R.Cells(Me.IDColumn.Index).Tag = receivedHeader
                        End If

                        ' For serial- or expiry-controlled products, the serials are filtered only
                        ' by ProductNo. Two lines of the same product on one receipt therefore
                        ' each get that product's full serial list. The list is also added to
                        ' AllRowSN, which the scan path checks for duplicates.
                        If p.ProductControlTypeNo = EnumProductControlType.ExpControl Or p.ProductControlTypeNo = EnumProductControlType.SNControl Then
                            Dim RowSN As List(Of ProductSerialNumberInherit) = (From d As ProductSerialNumberInherit In SN Where d.ProductNo = item.ProductNo Select d).ToList

                            R.Cells(Me.SerialNumberColumn.Index).Tag = RowSN

                            If RowSN IsNot Nothing Then AllRowSN.AddRange(RowSN)

                        ElseIf p.ProductControlTypeNo = EnumProductControlType.Combination Then
                            ' The length check comes first because CopyToDataTable throws on an
                            ' empty row array. A line with no combination rows keeps no Tag.
                            Dim tb As DataRow() = Tbl.Select(ZENTAVIO.AlriVio.DbColumns.ReceiptDetailNo & "='" & item.ReceiptDetailNo & "'")
                            If tb.Length > 0 Then R.Cells(Me.SerialNumberColumn.Index).Tag = tb.CopyToDataTable
                            tb = Nothing
                        End If
                    Next
                Next i
                ' Totals are recomputed once, after rows from all selected receipts are added.
                Me.CalculateTotal()
            End If
            selectForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The combo box is rebound with the chosen supplier before its SupplierNo is selected.
    ''' </summary>
    Private Sub BrowseSupplierButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSupplierButton.Click
        Dim selectForm As New BrowseForm
        selectForm.BrowseType = BrowseForm.BrowseTypes.Supplier
        If selectForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Call Binding.RebindingSupplierComboBox(CType(selectForm.SelectedObject, ZENTAVIO.Supplier), Me.SupplierMultiColumnComboBox)
            Me.SupplierMultiColumnComboBox.SelectedValue = CType(selectForm.SelectedObject, ZENTAVIO.Supplier).SupplierNo
        End If
        selectForm.Dispose()
    End Sub


    Private Sub SupplierMultiColumnComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Copies the supplier's purchase-return and foreign-exchange accounts when they are set. When
    ''' the supplier has a tax number and the form is taxable, it fills the tax rate. A supplier
    ''' without a tax number clears both tax boxes. It is also called directly from the taxable
    ''' checkbox with Nothing arguments.
    ''' </summary>
    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        If Me.SupplierMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Dim obj As Supplier = CType(Me.SupplierMultiColumnComboBox.SelectedItem, Supplier)

            If obj.PurchaseReturnAccountNo IsNot Nothing Then Me.APAccountMultiColumnComboBox.SelectedValue = obj.PurchaseReturnAccountNo
            If obj.ForeignExchangeAccountNo IsNot Nothing Then Me.RealizeAccountMultiColumnComboBox.SelectedValue = obj.ForeignExchangeAccountNo

            If obj.TaxNo.HasValue Then
                If Me.IsTaxableCheckBox.Checked = True Then
                    ' The tax rate is formatted with DecimalFormat. A tax number with no matching
                    ' Tax record shows "0". If the form is not taxable, the tax boxes are left as
                    ' they are.
                    Dim item As Tax = SQL.SelectObject(Of Tax)(ZENTAVIO.AlriVio.DbColumns.TaxNo, obj.TaxNo, "")

                    If item IsNot Nothing Then
                        Me.TaxMultiTypeTextBox.Text = item.TaxValue.ToString(DecimalFormat)
                    Else
                        Me.TaxMultiTypeTextBox.Text = "0"
                    End If
                End If

            Else
                Me.TaxValueMultiTypeTextBox.Text = ""
                Me.TaxMultiTypeTextBox.Text = ""
            End If
        End If
    End Sub


    ''' <summary>
    ''' Keeps the totals in step when grid rows are deleted.
    ''' </summary>
    Private Sub VDataGridView1_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        Call CalculateTotal()
    End Sub

    ''' <summary>
    ''' The per-row taxable column is editable only while the form is taxable. Unchecking clears
    ''' both tax boxes. Checking re-runs the supplier handler to refill the rate. Either way the
    ''' totals are recomputed.
    ''' </summary>
    Private Sub IsTaxableCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsTaxableCheckBox.CheckedChanged
        Me.IsTaxableColumn.ReadOnly = Not Me.IsTaxableCheckBox.Checked
        If Me.IsTaxableCheckBox.Checked = False Then
            Me.TaxValueMultiTypeTextBox.Text = ""
            Me.TaxMultiTypeTextBox.Text = ""
        Else
            Call SupplierMultiColumnComboBox_SelectedValueChanged(Nothing, Nothing)
        End If

        Call CalculateTotal()
    End Sub

    ''' <summary>
    ''' Commits checkbox and combo edits as soon as the cell becomes dirty, so CellValueChanged
    ''' fires at once instead of when the cell loses focus.
    ''' </summary>
    Private Sub VDataGridView1_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VDataGridView1.CurrentCellDirtyStateChanged
        If Me.VDataGridView1.IsCurrentCellDirty Then
            Call Me.VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Rows that came from a receipt, meaning RINo is set, always have their taxable flag forced
    ''' back to False.
    ''' </summary>
    Private Sub VDataGridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellValueChanged
        If e.ColumnIndex = Me.IsTaxableColumn.Index Then
            If Me.VDataGridView1.CurrentRow IsNot Nothing Then
                If Me.VDataGridView1.CurrentRow.Cells(Me.RINoColumn.Index).Value IsNot Nothing Then
                    Me.VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' While the split button's drop-down is open, a click previews only when this item has no
    ''' sub-items. With the drop-down closed, a click always previews. The first Print argument is
    ''' True here and False for printing.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        If Me.SplitExpand = True Then
            If Me.PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse Me.PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Call Print(True, Nothing, Nothing)
            End If
        Else
            Call Print(True, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' SplitExpand tracks whether the split button's drop-down is open, for the preview click
    ''' above.
    ''' </summary>
    Private Sub SplitButton2_DropDownClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        Me.SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitButton2.DropDownOpened
        Me.SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Call Print(False, Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' The three save buttons differ only in the two flags passed to Save: this one (False, True),
    ''' Next (True, False) and Save (False, False).
    ''' </summary>
    Private Sub SavePrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePrintToolStripMenuItem.Click
        Call Save(False, True)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Call Save(True, False)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Call Save(False, False)
    End Sub

    ''' <summary>
    ''' Tries the typed text as a product ID or barcode first. If no product matches, it tries the
    ''' text as a product serial number ID. Serial- and expiry-controlled products then get a row
    ''' with quantity 1 and a one-item serial list. Other control types add no row. The box is
    ''' cleared and refocused afterwards, except when stock is too low.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        If Me.BarcodeMultiTypeTextBox.Text.Trim = "" Then
            Me.BarcodeMultiTypeTextBox.Text = ""
            Me.BarcodeMultiTypeTextBox.Focus()
            Exit Sub
        End If


        ' Apostrophes are removed from the product lookup text. The serial-number lookup below
        ' uses the trimmed text with apostrophes kept.
        Dim barcode As String = Me.BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")
        Dim whereClause As String = ZENTAVIO.AlriVio.DbTable.Product & "." & ZENTAVIO.AlriVio.DbColumns.ProductID & "='" & barcode & "' OR " & ZENTAVIO.AlriVio.DbTable.Product & "." & ZENTAVIO.AlriVio.DbColumns.BarcodeNo & "='" & barcode & "'"
        Dim query As String = SQL.ProductInQuery(whereClause)
        Dim dt As DataTable = SQL.SelectProduct(ZENTAVIO.AlriVio.Query.EnumProductType.BasedOnBarCode,
                                                                               False, query, Nothing, Nothing, False)
        ' When several products match, only the first returned row is used.
        If dt.Rows.Count > 0 Then

            Dim newIndex As Integer = Me.VDataGridView1.Rows.Add()
            Call UpdateRow(newIndex, dt.Rows(0), Nothing, Nothing, Nothing)

        Else
            Dim productSerialIMEI As ProductSerialNumber = SQL.SelectObject(Of ProductSerialNumber)(ZENTAVIO.AlriVio.DbColumns.ProductSerialNumberID, Me.BarcodeMultiTypeTextBox.Text.Trim, "")
            If productSerialIMEI IsNot Nothing Then
                ' Stock is checked only when negative quantities are not allowed. A serial with
                ' Qty 0 or less is then rejected, and the text stays in the box.
                If SQL.AllowQtyMinus = False Then
                    If productSerialIMEI.Qty <= 0 Then
                        MessageBox.ShowNotEnoughQty()
                        Me.BarcodeMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If

                Dim rProd As Product = SQL.SelectObject(Of Product)(ZENTAVIO.AlriVio.DbColumns.ProductNo, productSerialIMEI.ProductNo, "")
                If rProd.ProductControlTypeNo = EnumProductControlType.SNControl Then
                    ' AllRowSN holds serials from loaded receipts and from earlier scans. A serial
                    ' already there is refused with a critical message box and no row is added.
                    Dim ListSN As IEnumerable(Of ProductSerialNumberInherit) = (From d As ProductSerialNumberInherit In AllRowSN Where d.ProductSerialNumberID = productSerialIMEI.ProductSerialNumberID Select d)
                    If ListSN.Count = 0 Then
                        Dim rSN As New ProductSerialNumberInherit
                        rSN.ExpiredDate = productSerialIMEI.ExpiredDate
                        rSN.ProductNo = productSerialIMEI.ProductNo
                        rSN.ProductSerialNumberID = productSerialIMEI.ProductSerialNumberID
                        rSN.ProductSerialNumberNo = productSerialIMEI.ProductSerialNumberNo
                        rSN.Qty = 1
                        rSN.RefNo = productSerialIMEI.RefNo

                        Dim newIndex As Integer = Me.VDataGridView1.Rows.Add()
                        Call UpdateRow(newIndex, rProd, Nothing, Nothing, Nothing)

                        ' Each scanned serial becomes its own row with quantity 1. The row is
                        ' recalculated before the form total.
                        Me.VDataGridView1.Rows(newIndex).Cells(Me.QtyColumn.Index).Value = 1
                        Call CalculateRow(newIndex)
                        Call CalculateTotal()

                        Dim lSN As New List(Of ProductSerialNumberInherit)
                        lSN.Add(rSN)
                        Me.VDataGridView1.Rows(newIndex).Cells(Me.SerialNumberColumn.Index).Tag = lSN

                        AllRowSN.Add(rSN)
                    Else
                        MsgBox("Imei sudah terdaftar", MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
                    End If


                ElseIf rProd.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                    ' Expiry-controlled serials are not checked against AllRowSN. Scanning the
                    ' same one again adds another row with quantity 1.
                    Dim rSN As New ProductSerialNumberInherit
                    rSN.ExpiredDate = productSerialIMEI.ExpiredDate
                    rSN.ProductNo = productSerialIMEI.ProductNo
                    rSN.ProductSerialNumberID = productSerialIMEI.ProductSerialNumberID
                    rSN.ProductSerialNumberNo = productSerialIMEI.ProductSerialNumberNo
                    rSN.Qty = 1
                    rSN.RefNo = productSerialIMEI.RefNo

                    Dim newIndex As Integer = Me.VDataGridView1.Rows.Add()
                    Call UpdateRow(newIndex, rProd, Nothing, Nothing, Nothing)

                    Me.VDataGridView1.Rows(newIndex).Cells(Me.QtyColumn.Index).Value = 1
                    Call CalculateRow(newIndex)
                    Call CalculateTotal()

                    Dim lSN As New List(Of ProductSerialNumberInherit)
                    lSN.Add(rSN)
                    Me.VDataGridView1.Rows(newIndex).Cells(Me.SerialNumberColumn.Index).Tag = lSN

                    AllRowSN.Add(rSN)
                End If

            End If


        End If
        ' Readies the box for the next scan.
        Me.BarcodeMultiTypeTextBox.Text = ""
        Me.BarcodeMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Handling the event stops the grid from showing its default error dialog for a bad cell
    ''' value.
    ''' </summary>
    Private Sub VDataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        'do nothing
        e.Cancel = True
    End Sub

#Region "Find"
    ''' <summary>
    ''' Reloads a saved return by the ID typed in the box. It skips the lookup when editing and the
    ''' ID matches the open return, or when viewing with _EditedUserLog set. A found return switches
    ''' the form to Edit and loads it. An unknown ID changes nothing.
    ''' </summary>
    Private Sub FindData()
        If Me._State = StatusForm.Edit Then
            If Me._EditedObject.PurchaseReturnID.ToUpper.Trim = Me.AdjustmentNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        Else
            If Me._State = StatusForm.View Then
                If Me._EditedUserLog IsNot Nothing Then
                    Exit Sub
                End If
            End If
        End If

        Dim read As PurchaseReturn = SQL.SelectObject(Of PurchaseReturn)(ZENTAVIO.AlriVio.DbColumns.PurchaseReturnID, Me.AdjustmentNoMultiTypeTextBox.Text.Trim, "")

        If read IsNot Nothing Then
            Me.Status = StatusForm.Edit
            Me._EditedObject = read
            Call LoadData(read)
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the lookup. When the box then loses focus, FindData runs again but exits early,
    ''' because the typed ID now matches _EditedObject.
    ''' </summary>
    Private Sub AdjustmentNoMultiTypeTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AdjustmentNoMultiTypeTextBox.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            Call FindData()
        End If
    End Sub

    Private Sub AdjustmentNoMultiTypeTextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdjustmentNoMultiTypeTextBox.LostFocus
        Call FindData()
    End Sub

#End Region

    Private Sub AdjustmentNoMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdjustmentNoMultiTypeTextBox.TextChanged

    End Sub

    Private Sub GetClipboardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetClipboardButton.Click
        Dim ChrArr As Char() = New Char() {Chr(13), Chr(10)}
        ' Splitting on both CR and LF leaves an empty string between each CR LF pair. The
        ' blank-line check below skips those.
        Dim tmp As String() = Clipboard.GetText.Split(ChrArr)
        For i = 0 To tmp.Length - 1
            If tmp(i).Trim <> "" Then
                ' Fields are tab-separated in this order: product ID, a field that only needs to
                ' be present, quantity, unit name, price. For example, "ABC", "", "5", "BOX",
                ' "1200" gives product ABC, quantity 5, unit BOX and price 1200. Lines whose
                ' product ID is not found are skipped.
                Dim fields() As String = tmp(i).Split(Chr(9))
                ' The product is looked up by the upper-cased ID, but the cell shows the text as
                ' pasted.
                Dim selectedProduct As Product = SQL.SelectObject(Of Product)(ZENTAVIO.AlriVio.DbColumns.ProductID, fields(0).ToUpper, "")
                If selectedProduct Is Nothing Then
                Else
                    Dim newIndex As Integer = Me.VDataGridView1.Rows.Add()
                    Dim row As DataGridViewRow = Me.VDataGridView1.Rows(newIndex)

                    row.Cells(Me.ProductIDColumn.Index).Value() = fields(0)
                    Call UpdateRow(newIndex, selectedProduct, Nothing, Nothing, Nothing)
                    row.Cells(Me.PriceColumn.Index).Value = 0
                    row.Cells(Me.ProductIDColumn.Index).Value = fields(0)
                    If fields.Length > 1 Then
                        ' The name always comes from the database record, never from the pasted
                        ' second field.
                        row.Cells(Me.ProductNameColumn.Index).Value = selectedProduct.ProductName
                        If fields.Length > 2 Then
                            ' CDec follows the current culture and throws on text that is not
                            ' numeric.
                            row.Cells(Me.QtyColumn.Index).Value = CDec(fields(2))
                            If fields.Length > 3 Then
                                ' The unit cell's DataSource is read as a ProductUnit list. An
                                ' unknown unit name is inserted at the front with ConvertionValue
                                ' 1 and selected. Reassigning DataSource makes the cell pick up
                                ' the changed list.
                                Dim cell As DataGridViewComboBoxCell = row.Cells(Me.UnitColumn.Index)
                                Dim tb As List(Of ProductUnit) = cell.DataSource
                                Dim findUnit = (From d As ProductUnit In tb Where d.UnitName = fields(3) Select d)
                                If findUnit.Count = 0 Then
                                    Dim rMu As New ProductUnit
                                    rMu.ProductNo = selectedProduct.ProductNo
                                    rMu.UnitName = fields(3)
                                    rMu.ConvertionValue = 1
                                    tb.Insert(0, rMu)
                                    cell.Value = rMu.UnitName
                                    cell.DataSource = tb
                                Else
                                    cell.Value = findUnit(0).UnitName
                                    cell.DataSource = tb
                                End If

                                If fields.Length > 4 Then
                                    ' A blank price field keeps the price at 0, which is also the
                                    ' value set before the fields were read.
                                    If fields(4).Trim = "" Then
                                        row.Cells(Me.PriceColumn.Index).Value = 0
                                    Else
                                        row.Cells(Me.PriceColumn.Index).Value = CDec(fields(4))
                                    End If
                                End If
                            End If

                        End If
                    End If
                    ' Each pasted line is recalculated and the total refreshed right away, not
                    ' once at the end.
                    Call CalculateRow(newIndex)
                    Call CalculateTotal()
                    fields = Nothing
                End If

            End If
        Next
        tmp = Nothing
    End Sub
#End Region

End Class
