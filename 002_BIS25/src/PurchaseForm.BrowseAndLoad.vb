' Fills the purchase form's item grid from purchase orders or received items picked in a
' multi-select dialog, adds supplier down payments, keeps the expense grid's flags and totals in
' step, and reloads a stored or logged purchase into all three grids. Each browse handler needs a
' chosen supplier. It replaces its selection list (_SelectedPO, _SelectedRI or _SelectedDP) with
' the dialog's checked numbers and then appends one grid row per open detail line. Every item row
' goes through UpdateRow and CalculateRow, and CalculateTotal follows. Serial-controlled rows keep
' their serial list in the serial cell's Tag and also in AllRowSN, while combination rows keep a
' DataTable there. LoadPurchase clears the grids and these lists first, then rebuilds them from
' the loaded objects, so later browses start from what was saved.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Partial Public Class PurchaseForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' A supplier must be chosen first because its number becomes the dialog's WhereNo filter. The
    ''' current _SelectedPO is handed to the dialog as its Source.
    ''' </summary>
    Private Sub BrowsePOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowsePOToolStripMenuItem.Click
        If CType(SupplierMultiColumnComboBox, IxroRel.Control.VComboBox).SelectedValue Is Nothing Then
            MessageBox.ShowSupplierWarning()
            Return
        End If

        Dim frm As New MultiSelectForm
        frm.WhereNo = CType(SupplierMultiColumnComboBox, IxroRel.Control.VComboBox).SelectedValue.ToString
        frm.BrowseType = MultiSelectForm.BrowseTypes.PO
        frm.Source = _SelectedPO

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' Only the selection list is replaced on OK. Rows already in the grid stay, and every
            ' checked order's open lines are appended after them.
            _SelectedPO.Clear()
            _SelectedPO.AddRange(frm.CheckedObjects.ToArray)
            For POScanIdx = 0 To _SelectedPO.Count - 1
                Dim PONo As String = _SelectedPO(POScanIdx)
                ' One stored-procedure call per order returns a mixed list, which the code splits
                ' with OfType into details, the order header, products, units and serial rows.
                Dim l As List(Of Object) = SQL.SelectLoadDetailUsingSP(Query.EnumSelectStoreProcedure.SelectExpandPurchaseOrderDetail, PONo, "")

                Dim lpod = (From c In l.OfType(Of PurchaseOrderDetail)() Select c).ToList
                ' Keeps only lines with quantity still to receive. For example, Qty 10 with
                ' QtyReceived 10 is dropped, while Qty 10 with QtyReceived 4 stays and its row
                ' shows 6.
                lpod = (From c In lpod Where c.Qty - c.QtyReceived > 0 Select c).ToList

                ' Reads this order's combination rows as a DataTable. Single quotes in the order
                ' number are doubled so the value stays inside the quoted SQL literal.
                Dim dtpo = SQL.SelectInherit(EnumSelectInheritType.PurchaseOrderDetailCombinationView, " WHERE " & DbTable.PurchaseOrderDetailCombination & "." & DbColumns.PurchaseOrderNo & "='" & PONo.Replace("'", "''") & "'", False)
                Dim lPurchaseOrderSN = (From c In l.OfType(Of ProductSerialNumberInherit)() Select c).ToList

                Dim lp = (From c In l.OfType(Of Product)() Select c).ToList
                Dim lpr = (From c In l.OfType(Of ProductUnit)() Select c).ToList
                Dim lpd = (From c In l.OfType(Of ProductDetail)() Select c).ToList
                For Each POD In lpod
                    Dim RowIdx As Integer = VDataGridView1.Rows.Add
                    Dim r As DataGridViewRow = VDataGridView1.Rows(RowIdx)
                    ' Matches the product by ProductNo from the same result. UpdateRow fills the
                    ' product columns from it, using the unit list lpr.
                    Dim p = (From c In lp Where c.ProductNo = POD.ProductNo Select c).FirstOrDefault
                    UpdateRow(RowIdx, p, lpr)
                    ' The order header is taken from the mixed list. Its ID is shown in the ID
                    ' cell, and the whole object is kept in that cell's Tag.
                    Dim po = (From c In l.OfType(Of PurchaseOrder)() Select c).FirstOrDefault
                    If po IsNot Nothing Then
                        r.Cells(IDColumn.Index).Value = po.PurchaseOrderID
                        r.Cells(IDColumn.Index).Tag = po
                    Else
                    End If
                    r.Cells(PurchaseOrderNoColumn.Index).Value = POD.PurchaseOrderNo
                    r.Cells(PurchaseOrderDetailNoColumn.Index).Value = POD.PurchaseOrderDetailNo
                    ' The row carries the remaining quantity, not the ordered one, so the purchase
                    ' covers only what is still open on the order.
                    r.Cells(QtyColumn.Index).Value = POD.Qty - POD.QtyReceived
                    r.Cells(PriceColumn.Index).Value = POD.Price
                    r.Cells(UnitColumn.Index).Value = POD.UnitName
                    r.Cells(DiscountColumn.Index).Value = POD.Discount
                    r.Cells(IsTaxableColumn.Index).Value = POD.IsTaxable

                    ' Expiry- and serial-controlled products get this detail line's serial rows in
                    ' the serial cell's Tag and in the form-wide AllRowSN list. Combination
                    ' products get a DataTable of matching combination rows instead, and other
                    ' control types get no Tag.
                    If p.ProductControlTypeNo = EnumProductControlType.ExpControl Or p.ProductControlTypeNo = EnumProductControlType.SNControl Then
                        Dim lpoSN = (From c In lPurchaseOrderSN Where c.DetailNo = POD.PurchaseOrderDetailNo Select c).ToList
                        r.Cells(SerialNumberColumn.Index).Tag = lpoSN
                        If lpoSN IsNot Nothing Then
                            AllRowSN.AddRange(lpoSN)
                        End If
                    ElseIf p.ProductControlTypeNo = EnumProductControlType.Combination Then
                        Dim rowdt = dtpo.Select(DbColumns.PurchaseOrderDetailNo & "='" & POD.PurchaseOrderDetailNo & "'")
                        If rowdt.Length > 0 Then
                            ' CopyToDataTable throws on an empty array, hence the Length check.
                            ' With no matching rows, the cell's Tag stays unset.
                            Dim dtrow = rowdt.CopyToDataTable
                            r.Cells(SerialNumberColumn.Index).Tag = dtrow
                        End If
                        rowdt = Nothing
                    End If

                    ' Each row is recalculated as it is added. CalculateTotal runs once per order,
                    ' after all of that order's lines.
                    CalculateRow(r.Index)
                Next

                CalculateTotal()

            Next

        End If

        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same flow as the purchase order browse, but reads received items. The rows are
    ''' tied to the receipt's warehouse, product and unit.
    ''' </summary>
    Private Sub BrowseRIToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowseRIToolStripMenuItem.Click
        If CType(SupplierMultiColumnComboBox, IxroRel.Control.VComboBox).SelectedValue Is Nothing Then
            MessageBox.ShowSupplierWarning()
            Return
        End If

        Dim frm As New MultiSelectForm
        frm.WhereNo = CType(SupplierMultiColumnComboBox, IxroRel.Control.VComboBox).SelectedValue.ToString
        frm.BrowseType = MultiSelectForm.BrowseTypes.ReceivedItems
        frm.Source = _SelectedRI

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            _SelectedRI.Clear()
            _SelectedRI.AddRange(frm.CheckedObjects.ToArray)

            For RIScanIdx = 0 To _SelectedRI.Count - 1
                Dim RINo As String = _SelectedRI(RIScanIdx)
                Dim l As List(Of Object) = SQL.SelectLoadDetailUsingSP(Query.EnumSelectStoreProcedure.SelectExpandReceivedItemDetail, RINo, "")
                Dim lrid = (From c In l.OfType(Of ReceivedItemDetail)() Select c).ToList
                ' A line's open quantity is TotalQty minus what was already invoiced and returned.
                ' For example, TotalQty 12, QtyInvoice 5 and QtyReturn 2 leave 5, so the line is
                ' kept.
                lrid = (From c In lrid Where c.TotalQty - c.QtyInvoice - c.QtyReturn > 0 Select c).ToList()

                ' Combination rows for the whole receipt, with the receipt number quote-doubled
                ' for the SQL literal. Each line picks its own rows from this table further down.
                Dim dtrow = SQL.SelectInherit(EnumSelectInheritType.ReceivedItemDetailCombinationView, " WHERE " & DbTable.ReceivedItemDetailCombination & "." & DbColumns.ReceiptNo & "='" & RINo.Replace("'", "''") & "'", False)
                Dim lDetaiP = (From c In l.OfType(Of PurchaseSN)() Select c).ToList()
                Dim lPurchaseSN = (From c In l.OfType(Of ProductSerialNumberInherit)() Select c).ToList()
                ' Serial rows are narrowed to this receipt through RefNo before being matched to
                ' lines by DetailNo.
                lPurchaseSN = (From c In lPurchaseSN Where c.RefNo = RINo Select c).ToList
                Dim lp = (From c In l.OfType(Of Product)() Select c).ToList
                Dim lpr = (From c In l.OfType(Of ProductUnit)() Select c).ToList
                Dim lpd = (From c In l.OfType(Of ProductDetail)() Select c).ToList
                ' POD here holds a ReceivedItemDetail, not a purchase order detail.
                For Each POD In lrid

                    Dim RowIdx As Integer = VDataGridView1.Rows.Add
                    Dim r As DataGridViewRow = VDataGridView1.Rows(RowIdx)
                    Dim p = (From c In lp Where c.ProductNo = POD.ProductNo Select c).FirstOrDefault
                    UpdateRow(RowIdx, p, lpr)

                    r.Cells(RINoColumn.Index).Value = POD.ReceiptNo
                    r.Cells(RIDetailNoColumn.Index).Value = POD.ReceiptDetailNo

                    ' The open quantity is divided by ConvertionValue to express it in the line's
                    ' unit. For example, 24 open with a ConvertionValue of 12 shows as 2 of
                    ' UnitName.
                    r.Cells(QtyColumn.Index).Value = (POD.TotalQty - POD.QtyInvoice - POD.QtyReturn) / POD.ConvertionValue

                    r.Cells(WarehouseColumn.Index).Value = POD.WarehouseNo
                    r.Cells(UnitColumn.Index).Value = POD.UnitName

                    ' Warehouse, product and unit come from the receipt, so the user cannot change
                    ' them on these rows.
                    r.Cells(WarehouseColumn.Index).ReadOnly = True
                    r.Cells(ProductIDColumn.Index).ReadOnly = True
                    r.Cells(UnitColumn.Index).ReadOnly = True

                    Dim RI = (From c In l.OfType(Of ReceivedItem)() Select c).FirstOrDefault
                    If RI IsNot Nothing Then
                        r.Cells(IDColumn.Index).Value = RI.ReceiptID
                        r.Cells(IDColumn.Index).Tag = RI
                    Else
                    End If
                    If p.ProductControlTypeNo = EnumProductControlType.ExpControl Or p.ProductControlTypeNo = EnumProductControlType.SNControl Then
                        Dim lpoSN = (From c In lPurchaseSN Where c.DetailNo = POD.ReceiptDetailNo Select c).ToList
                        r.Cells(SerialNumberColumn.Index).Tag = lpoSN
                        If lpoSN IsNot Nothing Then
                            AllRowSN.AddRange(lpoSN)
                        End If

                    ElseIf p.ProductControlTypeNo = EnumProductControlType.Combination Then
                        ' Picks this line's combination rows by receipt detail number. When there
                        ' are none, the serial cell's Tag stays unset.
                        Dim rowdt = dtrow.Select(DbColumns.ReceiptDetailNo & "='" & POD.ReceiptDetailNo & "'")
                        If rowdt.Length > 0 Then
                            Dim dt = rowdt.CopyToDataTable
                            r.Cells(SerialNumberColumn.Index).Tag = dt

                        End If
                        rowdt = Nothing
                    End If

                    CalculateRow(r.Index)
                Next
                CalculateTotal()
            Next
        End If

        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Looks up the typed purchase ID and loads it in edit mode. Loading is skipped when the same
    ''' purchase is already being edited, compared trimmed and case-insensitively, so Enter followed
    ''' by losing focus loads it only once. It is also skipped in view mode while a user-log
    ''' snapshot is shown. If no purchase matches, the form is left as it is.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.PurchaseID.ToUpper.Trim = PurchaseNoMultiTypeTextBox.Text.Trim.ToUpper Then
                Return
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                Return
            End If
        End If

        Dim obj = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseID, PurchaseNoMultiTypeTextBox.Text, "")
        If obj IsNot Nothing Then
            ' Status and _EditedObject are set before LoadData, so a second FindData for the same
            ' ID returns early.
            Status = StatusForm.Edit
            _EditedObject = obj
            LoadData(obj)
        Else

        End If
    End Sub
    Private Sub PurchaseNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PurchaseNoMultiTypeTextBox.KeyPress
        ' ChrW(13) is the Enter key.
        If e.KeyChar = ChrW(13) Then
            FindData()
        End If
    End Sub

    Private Sub PurchaseNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PurchaseNoMultiTypeTextBox.LostFocus
        FindData()

    End Sub
    ''' <summary>
    ''' The supplier combo is rebound with the chosen supplier before its SelectedValue is set to
    ''' that supplier's SupplierNo.
    ''' </summary>
    Private Sub BrowseSupplierButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowseSupplierButton.Click
        Dim frm As New BrowseForm
        frm.BrowseType = BrowseForm.BrowseTypes.Supplier

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Binding.RebindingSupplierComboBox(CType(frm.SelectedObject, Supplier), SupplierMultiColumnComboBox)
            CType(SupplierMultiColumnComboBox, IxroRel.Control.VComboBox).SelectedValue = CType(frm.SelectedObject, Supplier).SupplierNo
        End If
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Each checked down payment number is fetched and, when found, added as a row through
    ''' UpdateDPRow. As with the item browses, existing rows stay and new ones are appended.
    ''' </summary>
    Private Sub BrowseDPToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowseDPToolStripMenuItem.Click
        If CType(SupplierMultiColumnComboBox, IxroRel.Control.VComboBox).SelectedValue Is Nothing Then
            MessageBox.ShowSupplierWarning()
            Return
        End If

        Dim frm As New MultiSelectForm
        frm.WhereNo = CType(SupplierMultiColumnComboBox, IxroRel.Control.VComboBox).SelectedValue.ToString
        frm.BrowseType = MultiSelectForm.BrowseTypes.PurchaseDP
        frm.Source = _SelectedDP

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            _SelectedDP.Clear()
            _SelectedDP.AddRange(frm.CheckedObjects.ToArray)

            For DPScanIdx = 0 To _SelectedDP.Count - 1
                Dim DPNo As String = _SelectedDP(DPScanIdx)
                Dim obj = SQL.SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, DPNo, "")
                If obj IsNot Nothing Then
                    Dim RowIdx As Integer = DPVDataGridView.Rows.Add
                    UpdateDPRow(RowIdx, obj)
                End If
            Next

            ' Totals are recalculated once, after all new down payment rows are in.
            CalculateTotal()
        End If

        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Sums DPUsed over every real row, skipping the new-row placeholder, and writes the sum with
    ''' DecimalFormat. An empty DPUsed cell counts as 0 because CDec(Nothing) is 0, and no rows give
    ''' 0.
    ''' </summary>
    Private Sub CalculateDP()

        Dim Amount As Decimal = 0
        If DPVDataGridView.Rows.Count > 0 Then

            For Each r As DataGridViewRow In DPVDataGridView.Rows
                If r.IsNewRow Then

                Else
                    Amount += CDec(r.Cells(DPUsedColumn.Index).Value)
                End If
            Next
        End If
        DPMultiTypeTextBox.Text = Amount.ToString(DecimalFormat)
    End Sub
    ''' <summary>
    ''' Any change to the expense total text recalculates the grand total.
    ''' </summary>
    Private Sub TotalExpenseMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TotalExpenseMultiTypeTextBox.TextChanged
        CalculateTotal()
    End Sub

    Private Sub DPVDataGridView_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DPVDataGridView.CellContentClick

    End Sub

    ''' <summary>
    ''' Only edits to the DPUsed column re-sum the down payments.
    ''' </summary>
    Private Sub DPVDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DPVDataGridView.CellEndEdit
        If e.ColumnIndex = DPUsedColumn.Index Then
            CalculateDP()
        End If
    End Sub

    ''' <summary>
    ''' Adding or removing down payment rows re-evaluates SetSupplierVisibility.
    ''' </summary>
    Private Sub DPVDataGridView_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DPVDataGridView.RowsAdded
        SetSupplierVisibility()
    End Sub
    Private Sub DPVDataGridView_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DPVDataGridView.RowsRemoved
        SetSupplierVisibility()
        ' Removing a row also runs CalculateTotal so the grand total reflects the smaller set.
        CalculateTotal()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
    Private Sub ExpenseVDataGridView_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles ExpenseVDataGridView.CellBeginEdit
        If e.ColumnIndex = AccountIDColumn.Index Then
            Exit Sub
        ElseIf e.ColumnIndex = UnitColumn.Index Then

        End If
    End Sub
    Private Sub ExpenseVDataGridView_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ExpenseVDataGridView.CellContentClick
        If e.ColumnIndex = IsApplyToSupplierColumn.Index Then
            'CommitEdit harus dipanggil agar data langsung di ambil dari grid, 
            If ExpenseVDataGridView.CurrentRow Is Nothing Then
                Exit Sub
            End If
            ExpenseVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)

        End If
    End Sub
    ''' <summary>
    ''' Accepts a DataRow, a DataRowView or an Account and turns it into an Account. It fills the
    ''' number, ID and name, keeps the Account in the number cell's Tag, and ticks
    ''' apply-to-supplier. Any other input, including Nothing, clears those four cells but leaves
    ''' the amount and both flags untouched.
    ''' </summary>
    Private Sub UpdateExpenseRow(RowIdx As Integer, obj As Object)
        Dim acc As Account = Nothing
        If TypeOf obj Is DataRow Then
            acc = SQL.ConvertToObject(Of Account)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            acc = SQL.ConvertToObject(Of Account)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Account Then
            acc = CType(obj, Account)
        End If
        If acc IsNot Nothing Then
            Dim r As DataGridViewRow = ExpenseVDataGridView.Rows(RowIdx)
            r.Cells(AccountNoColumn.Index).Value = acc.AccountNo
            r.Cells(AccountIDColumn.Index).Value = acc.AccountID
            r.Cells(AccountNoColumn.Index).Tag = acc
            r.Cells(AccountNameColumn.Index).Value = acc.AccountName
            ' Setting this flag raises CellValueChanged. That handler may also tick IsApplyToItem
            ' and then recalculates the total.
            r.Cells(IsApplyToSupplierColumn.Index).Value = True
        Else
            Dim r As DataGridViewRow = ExpenseVDataGridView.Rows(RowIdx)
            r.Cells(AccountNoColumn.Index).Value = Nothing
            r.Cells(AccountIDColumn.Index).Value = Nothing
            r.Cells(AccountNoColumn.Index).Tag = Nothing
            r.Cells(AccountNameColumn.Index).Value = Nothing


        End If
    End Sub
    Private Sub ExpenseVDataGridView_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles ExpenseVDataGridView.CellEndEdit
        ' A typed account ID is looked up upper-cased. If nothing matches, UpdateExpenseRow
        ' receives Nothing and clears the account cells, while blank text is left alone.
        If e.ColumnIndex = AccountIDColumn.Index Then
            If ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                Return
            End If
            If ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim <> "" Then
                Dim acc = SQL.SelectObject(Of Account)(DbColumns.AccountID, ExpenseVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                UpdateExpenseRow(e.RowIndex, acc)
            End If

        ElseIf e.ColumnIndex = ExpenseAmountColumn.Index Then
            If ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                Return
            End If
            ' A numeric amount triggers a total recalculation. Anything else is reset to "0".
            If IsNumeric(ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                CalculateTotal()
            Else
                ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
            End If
        ElseIf e.ColumnIndex = IsApplyToSupplierColumn.Index Then

        End If
    End Sub
    ''' <summary>
    ''' Couples the two expense flags. Changing apply-to-item copies its value into
    ''' apply-to-supplier. Changing apply-to-supplier copies its value into apply-to-item only when
    ''' that one is unticked, then recalculates. For example, unticking supplier while item is
    ''' ticked leaves item ticked, and unticking item also unticks supplier.
    ''' </summary>
    Private Sub ExpenseVDataGridView_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ExpenseVDataGridView.CellValueChanged

        If e.ColumnIndex = IsApplyToItemColumn.Index Then
            ' A row index of -1 means the header cell, which has no row to read.
            If e.RowIndex = -1 Then
                Exit Sub
            End If
            Dim v As Boolean = CBool(ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)

            ExpenseVDataGridView.Rows(e.RowIndex).Cells(IsApplyToSupplierColumn.Index).Value = v
        End If
        If e.ColumnIndex = IsApplyToSupplierColumn.Index Then
            If ExpenseVDataGridView.CurrentRow Is Nothing Then
                Exit Sub
            End If
            If e.ColumnIndex < 0 Then
                Exit Sub
            End If

            Dim v As Boolean = CBool(ExpenseVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            If Not CBool(ExpenseVDataGridView.Rows(e.RowIndex).Cells(IsApplyToItemColumn.Index).Value) Then
                ExpenseVDataGridView.Rows(e.RowIndex).Cells(IsApplyToItemColumn.Index).Value = v
            End If

            CalculateTotal()

        End If


    End Sub

    ''' <summary>
    ''' Commits each dirty cell at once, so a checkbox toggle raises CellValueChanged immediately
    ''' instead of when the cell loses focus.
    ''' </summary>
    Private Sub ExpenseVDataGridView_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpenseVDataGridView.CurrentCellDirtyStateChanged
        If ExpenseVDataGridView.IsCurrentCellDirty Then
            ExpenseVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    ''' <summary>
    ''' Removing an expense row recalculates the total without it.
    ''' </summary>
    Private Sub ExpenseVDataGridView_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles ExpenseVDataGridView.RowsRemoved
        CalculateTotal()
    End Sub
    ''' <summary>
    ''' Shows a stored purchase with its lines, serial numbers, combinations, down payments and expenses.
    ''' Save, Next and Pay follow the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As Purchase)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.PurchaseForm, ObjectTypes.Form)
        NextButton.Enabled = SaveButton.Enabled
        Dim no As Object() = {obj.PurchaseNo}
        ' Every child table is read with the same filter on PurchaseNo, and {0} is filled from the
        ' single value in no.
        Dim where As String = DbColumns.PurchaseNo & "={0}"
        Dim all As New List(Of Object)(SQL.SelectTable(Of PurchaseDetail)(where, no))
        all.AddRange(SQL.SelectTable(Of PurchaseDownPayment)(where, no))
        all.AddRange(SQL.SelectTable(Of PurchaseExpense)(where, no))
        all.AddRange(SQL.SelectTable(Of PurchaseDetailCombination)(where, no))
        ' The header joins the list so LoadPurchase gets the same mixed shape that LoadLogData
        ' passes from a snapshot. LoadPurchase finds the header by type, so its position does not
        ' matter.
        all.Insert(0, obj)
        ' Serial numbers come from a separate query by purchase number rather than from the mixed
        ' list.
        LoadPurchase(all, SQL.SelectSerialNumberByPINo(obj.PurchaseNo))
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot; its serial rows become the lines' serial lists.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' A missing or empty snapshot leaves the form as it is.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        ' Each logged PurchaseSN becomes a ProductSerialNumberInherit. PurchaseDetailNo goes to
        ' DetailNo so LoadPurchase can match the serial to its line, and the purchase number goes
        ' to RefNo.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of PurchaseSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.PurchaseDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = p.PurchaseNo,
                                                                                                        .Qty = p.Qty}).ToList
        LoadPurchase(Allobj, snlist)
    End Sub

    ''' <summary>
    ''' Treats the first Purchase in the list as the header, and without one it changes nothing. It
    ''' fills the header controls, then rebuilds the item, down payment and expense grids in that
    ''' order. AllRowSN and the three selection lists are reset so they reflect only this purchase.
    ''' Nullable fields set their control only when they have a value, so a missing one keeps
    ''' whatever that control showed before.
    ''' </summary>
    Private Sub LoadPurchase(ByVal Allobj As List(Of Object), ByVal snlist As List(Of ProductSerialNumberInherit))
        Dim obj As Purchase = Allobj.OfType(Of Purchase).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        InfoLabel.Visible = True
        ' The creator and the last editor go on two lines of InfoLabel, joined by vbCr.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        PurchaseNoMultiTypeTextBox.Text = obj.PurchaseID
        PurchaseDateTimePicker.Value = obj.PurchaseDate
        SupplierMultiColumnComboBox.SelectedValue = obj.SupplierNo
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString
        TermsMultiColumnComboBox.SelectedValue = obj.TermNo
        If obj.ShippingTypeNo.HasValue Then FOBMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo.Value
        If obj.ShipmentNo.HasValue Then ShipViaMultiColumnComboBox.SelectedValue = obj.ShipmentNo.Value
        ShipDateDateTimePicker.Value = obj.ShipDate
        InvoiceNoMultiTypeTextBox.Text = obj.InvoiceNo
        APAccountMultiColumnComboBox.SelectedValue = obj.APAccountNo
        OtherAccountNoMultiColumnComboBox.SelectedValue = obj.OtherAccountNo
        RealizeAccountMultiColumnComboBox.SelectedValue = obj.RealizeAccountNo
        FreightMultiColumnComboBox.SelectedValue = obj.FreightAccountNo
        IsTaxableCheckBox.Checked = obj.IsTaxable
        If obj.PercentageTax.HasValue Then TaxMultiTypeTextBox.Text = obj.PercentageTax.Value.ToString
        DiscountMultiTypeTextBox.Text = obj.Discount
        IsUpdateQtyShippedCheckBox.Checked = obj.IsUpdateQtyReceived
        DescriptionMultiTypeTextBox.Text = obj.Description
        ValidateCheckBox.Checked = obj.HasValidate
        KodeFakturPajakMultiTypeTextBox.Text = obj.KodeFakturPajak
        NoFakturPajakMultiTypeTextBox.Text = obj.FakturPajakNo
        If obj.FakturPajakDate.HasValue Then FakturPajakDateTimePicker.Value = obj.FakturPajakDate.Value
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value

        ' Combination rows for all lines go into one DataTable, with text detail and purchase
        ' numbers, an Int64 combination number and a Decimal quantity. Each combination line
        ' selects its own rows from it below.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.PurchaseDetailNo)
        dtcomb.Columns.Add(DbColumns.PurchaseNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of PurchaseDetailCombination)()
            dtcomb.Rows.Add(c.PurchaseDetailNo, c.PurchaseNo, c.CombinationNo, c.Qty)
        Next

        VDataGridView1.Rows.Clear()
        AllRowSN.Clear()
        _SelectedPO.Clear()
        _SelectedRI.Clear()
        ' Lines are added in PurchaseDetailNo order. Each product is fetched on its own, and
        ' UpdateRow gets no unit list.
        For Each d In Allobj.OfType(Of PurchaseDetail).OrderBy(Function(x) x.PurchaseDetailNo)
            Dim detail As PurchaseDetail = d
            Dim idx As Integer = VDataGridView1.Rows.Add()
            UpdateRow(idx, SQL.SelectObject(Of Product)(DbColumns.ProductNo, detail.ProductNo, ""), Nothing)
            With VDataGridView1.Rows(idx)
                ' These cells are set after UpdateRow, so the saved values replace whatever it
                ' filled in.
                .Cells(DetailNoColumn.Index).Value = detail.PurchaseDetailNo
                .Cells(PurchaseOrderNoColumn.Index).Value = detail.PurchaseOrderNo
                .Cells(PurchaseOrderDetailNoColumn.Index).Value = detail.PurchaseOrderDetailNo
                .Cells(RINoColumn.Index).Value = detail.ReceiptNo
                .Cells(RIDetailNoColumn.Index).Value = detail.ReceiptDetailNo
                .Cells(ProductNameColumn.Index).Value = detail.ProductName
                .Cells(QtyColumn.Index).Value = detail.Qty
                .Cells(QtyReturnColumn.Index).Value = detail.QtyReturn
                ' The unit is overwritten only when the saved name is not blank. Otherwise the
                ' unit UpdateRow set stays.
                If detail.UnitName IsNot Nothing AndAlso detail.UnitName.Trim <> "" Then .Cells(UnitColumn.Index).Value = detail.UnitName
                .Cells(PriceColumn.Index).Value = detail.Price
                .Cells(DiscountColumn.Index).Value = detail.Discount
                .Cells(IsTaxableColumn.Index).Value = detail.IsTaxable
                .Cells(WarehouseColumn.Index).Value = detail.WarehouseNo
                .Cells(WeightColumn.Index).Value = detail.Weight
                .Cells(ShippingCostColumn.Index).Value = detail.ShippingCost
                .Cells(IsShippingCostApplyToItemColumn.Index).Value = detail.IsApplyToItem
                .Cells(IsShippingCostApplyToSupplierColumn.Index).Value = detail.IsApplyToSupplier
                .Cells(DescriptionColumn.Index).Value = detail.Description
                ' The selection lists are rebuilt from the lines' source documents, each number
                ' added once. Reopening the browse dialogs therefore hands over the orders and
                ' receipts this purchase already uses.
                If detail.PurchaseOrderNo IsNot Nothing AndAlso Not _SelectedPO.Contains(detail.PurchaseOrderNo) Then _SelectedPO.Add(detail.PurchaseOrderNo)
                If detail.ReceiptNo IsNot Nothing AndAlso Not _SelectedRI.Contains(detail.ReceiptNo) Then _SelectedRI.Add(detail.ReceiptNo)
                ' The Product is read back from the ProductID cell's Tag. If it is not there, the
                ' row gets no serial or combination Tag.
                Dim p As Product = TryCast(.Cells(ProductIDColumn.Index).Tag, Product)
                If p IsNot Nothing Then
                    If p.ProductControlTypeNo = EnumProductControlType.Combination Then
                        ' Single quotes in the detail number are doubled so the filter's quoted
                        ' literal stays valid.
                        Dim combos As DataRow() = dtcomb.Select(DbColumns.PurchaseDetailNo & "='" & detail.PurchaseDetailNo.Replace("'", "''") & "'")
                        If combos.Length > 0 Then .Cells(SerialNumberColumn.Index).Tag = combos.CopyToDataTable
                    ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                        Dim rowsn As List(Of ProductSerialNumberInherit) = snlist.Where(Function(sn) sn.DetailNo = detail.PurchaseDetailNo).ToList
                        .Cells(SerialNumberColumn.Index).Tag = rowsn
                        AllRowSN.AddRange(rowsn)
                    End If
                End If
            End With
            CalculateRow(idx)
        Next

        ' Each saved down payment is re-read from its supplier down payment record for
        ' UpdateDPRow, and then DPUsed is set to the saved amount. A record that is no longer
        ' found is skipped and not added to _SelectedDP.
        DPVDataGridView.Rows.Clear()
        _SelectedDP.Clear()
        For Each dp In Allobj.OfType(Of PurchaseDownPayment)()
            Dim sdp As SupplierDownPayment = SQL.SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, dp.SupplierDownPaymentNo, "")
            If sdp Is Nothing Then Continue For
            Dim idx As Integer = DPVDataGridView.Rows.Add
            UpdateDPRow(idx, sdp)
            DPVDataGridView.Rows(idx).Cells(DPUsedColumn.Index).Value = dp.DPUsed
            _SelectedDP.Add(dp.SupplierDownPaymentNo)
        Next
        ' Sums once, after all down payment rows are in place.
        CalculateDP()

        ExpenseVDataGridView.Rows.Clear()
        For Each ex In Allobj.OfType(Of PurchaseExpense)()
            Dim idx As Integer = ExpenseVDataGridView.Rows.Add
            ' The expense account is looked up by AccountNo, while grid edits look it up by
            ' AccountID.
            UpdateExpenseRow(idx, SQL.SelectObject(Of Account)(DbColumns.AccountNo, ex.AccountNo, ""))
            With ExpenseVDataGridView.Rows(idx)
                .Cells(ExpenseAmountColumn.Index).Value = ex.Amount
                ' Both flags are set after UpdateExpenseRow, so the stored values replace its
                ' default of ticking apply-to-supplier.
                .Cells(IsApplyToItemColumn.Index).Value = ex.IsApplyToItem
                .Cells(IsApplyToSupplierColumn.Index).Value = ex.IsApplyToSupplier
            End With
        Next
        ' The expense and grand totals are recalculated once, after every expense row is loaded.
        CalculateExpense()
        CalculateTotal()
    End Sub
End Class
