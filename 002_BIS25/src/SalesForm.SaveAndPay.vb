' Fills a sales invoice from delivery orders and customer down payments, keeps the derived down
' payment, recurring and installment figures in step with grid edits, and saves the invoice.
' Delivery order lines enter VDataGridView1 through LoadDODetail, which leaves serial number lists
' or combination tables on the serial number cell's Tag. At save time ConvertRowToObject reads
' those Tags back into the objects that SaveAndPay posts. The Save, Paid, Next and Save-and-print
' commands each call SaveAndPay with Type Sales and differ only in the three flags they pass.
' _SelectedRI and _SelectedDP hold the numbers picked in the browse dialogs and are shared by the
' browse handlers and the down payment delete handler.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Util
Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm




#Region "Load Data from Table to TextBox"

    ''' <summary>
    ''' Adds one grid row for a delivery order line and returns it, so the caller can mark read-only
    ''' cells and link children to it. BrowseRIToolStripMenuItem_Click calls it first for each
    ''' parent and then for that parent's children, passing IsParent to tell them apart.
    ''' </summary>
    Private Function LoadDODetail(ByVal dets As DeliveryOrderDetail, ByVal dtcomb As DataTable, _
                                  ByVal SNList As List(Of ProductSerialNumberInherit), _
                                   ByVal ProductList As List(Of Product), ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit), ByVal DataPO As DeliveryOrder, ByVal IsParent As Boolean) As DataGridViewRow
        ' The row is added before the product lookup, so a line whose product is not in
        ' ProductList still leaves an empty row in the grid, and that row is returned.
        Dim rowindex As Integer = VDataGridView1.Rows.Add
        Dim row As DataGridViewRow = VDataGridView1.Rows(rowindex)

        Dim pro As Product = (From c In ProductList Where c.ProductNo = dets.ProductNo Select c).FirstOrDefault
        If pro Is Nothing Then
            Return row
        End If

        ' SetRowVisibility runs only for child lines; a parent row skips it.
        If Not IsParent Then
            SetRowVisibility(pro, row)
        End If

        ' UpdateRow fills the row from the product first; the delivery order values written below
        ' come after it, so they are the ones the row ends up holding.
        UpdateRow(rowindex, pro, ProductList, productdet, productunit, False)
        row.Cells(RINoColumn.Index).Value = dets.DeliveryOrderNo
        row.Cells(RIDetailNoColumn.Index).Value = dets.DeliveryOrderDetailNo
        ' Only the quantity not yet invoiced or returned is offered: 10 delivered, 4 already
        ' invoiced and 1 returned gives 5.
        row.Cells(QtyColumn.Index).Value = dets.TotalQty - dets.QtyInvoice - dets.QtyReturn
        row.Cells(WarehouseColumn.Index).Value = dets.WarehouseNo
        row.Cells(UnitColumn.Index).Value = dets.UnitName

        row.Cells(WarehouseColumn.Index).ReadOnly = True
        row.Cells(ProductIDColumn.Index).ReadOnly = True

        ' The delivery order header goes on IDColumn's Tag; when DataPO is Nothing the cell stays
        ' empty.
        If Not DataPO Is Nothing Then
            row.Cells(IDColumn.Index).Value = DataPO.DeliveryOrderID
            row.Cells(IDColumn.Index).Tag = DataPO
        Else

        End If

        ' CalculateRow runs after the quantity and unit are set, so the row's amounts use the
        ' remaining quantity.
        CalculateRow(row.Index, Nothing)

        ' Serial and expiry controlled lines get their serials from the database by delivery order
        ' detail number rather than from SNList. The list is stored on the serial number cell's
        ' Tag, where ConvertRowToObject requires a non-empty List(Of ProductSerialNumberInherit)
        ' when saving.
        If pro.ProductControlTypeNo = EnumProductControlType.ExpControl Or pro.ProductControlTypeNo = EnumProductControlType.SNControl Then
            Dim SerialNosList As List(Of ProductSerialNumberInherit) = SQL.SelectSerialNumberByDODetailNo(dets.DeliveryOrderDetailNo)
            row.Cells(SerialNumberColumn.Index).Tag = SerialNosList

            If Not SerialNosList Is Nothing Then
                ' AllRowSN gathers the serials of every loaded row; a Nothing list adds nothing.
                AllRowSN.AddRange(SerialNosList)
            End If

        ElseIf pro.ProductControlTypeNo = EnumProductControlType.Voucher Then
        ElseIf pro.ProductControlTypeNo = EnumProductControlType.Combination Then
            ' The combination view is filtered to this line's detail number. CopyToDataTable is
            ' called only when at least one row matched, and the copied table on the Tag is what
            ' ConvertRowToObject later turns into SalesDetailCombination records; with no match
            ' the Tag is left unset.
            Dim dr = dtcomb.Select(BISFramework.DbColumns.DeliveryOrderDetailNo & "='" & dets.DeliveryOrderDetailNo & "'")
            If dr.Length > 0 Then
                row.Cells(SerialNumberColumn.Index).Tag = dr.CopyToDataTable
            End If
            dr = Nothing
        End If
        Return row

    End Function
#End Region


    ''' <summary>
    ''' Needs a customer first. The chosen delivery orders are loaded one by one, each adding its
    ''' parent lines with their children straight after them, and the totals are recalculated once
    ''' at the end.
    ''' </summary>
    Private Sub BrowseRIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseRIToolStripMenuItem.Click
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowCustomerWarning()
            Exit Sub
        End If
        Dim f As New MultiSelectForm
        f.WhereNo = CustomerMultiColumnComboBox.SelectedValue.ToString
        f.BrowseType = MultiSelectForm.BrowseTypes.DeliveryOrder
        ' The current selection goes into the dialog as Source; on OK _SelectedRI is replaced by
        ' the dialog's checked numbers.
        f.Source = _SelectedRI
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            _SelectedRI.Clear()
            _SelectedRI.AddRange(f.CheckedObjects.ToArray)

            For x As Integer = 0 To _SelectedRI.Count - 1
                Dim invoiceno As String = _SelectedRI(x)
                ' The stored procedure returns one mixed list, and the lines below split it by
                ' type with OfType: details, serials, products, units, product details and the
                ' DeliveryOrder header.
                Dim objects As List(Of Object) = SQL.SelectLoadDetailUsingSP(Query.EnumSelectStoreProcedure.LoadDeliveryOrder, invoiceno, "")
                Dim deliveryOrderDetail As List(Of DeliveryOrderDetail) = objects.OfType(Of DeliveryOrderDetail).ToList
                ' Only details whose PropertyType matches the first detail's are kept. With no
                ' details, the predicate never runs and the result is simply empty.
                deliveryOrderDetail = (From c In deliveryOrderDetail Where c.PropertyType = deliveryOrderDetail(0).PropertyType).ToList
                Dim parentList = (From c In deliveryOrderDetail Where c.IsParent = True Select c).ToList
                ' Single quotes in the number are doubled so the value stays inside the quoted
                ' literal of the WHERE clause.
                Dim dtcomb As DataTable = SQL.SelectInherit(EnumSelectInheritType.DeliveryOrderDetailCombinationView, " WHERE " & DbTable.DeliveryOrderDetailCombination & "." & DbColumns.DeliveryOrderNo & "='" & Replace(invoiceno, "'", "''") & "'", False)
                Dim SNList As List(Of ProductSerialNumberInherit) = objects.OfType(Of ProductSerialNumberInherit).ToList
                Dim ProductList As List(Of Product) = objects.OfType(Of Product).ToList
                Dim productunit As List(Of ProductUnit) = objects.OfType(Of ProductUnit).ToList
                Dim productdetlist As List(Of ProductDetail) = objects.OfType(Of ProductDetail).ToList
                Dim svo As DeliveryOrder = objects.OfType(Of DeliveryOrder).FirstOrDefault

                ' Only lines flagged IsParent start a group; a detail whose
                ' ParentDeliveryOrderDetailNo matches no parent in this list is never added.
                For Each dets In parentList
                    Dim parentrow As DataGridViewRow = LoadDODetail(dets, dtcomb, SNList, ProductList, productdetlist, productunit, svo, True)

                    parentrow.Cells(WarehouseColumn.Index).ReadOnly = True
                    parentrow.Cells(ProductIDColumn.Index).ReadOnly = True
                    parentrow.Cells(UnitColumn.Index).ReadOnly = True

                    ' Children are linked to their parent by ParentDeliveryOrderDetailNo and are
                    ' added right after it, keeping each group together in the grid.
                    Dim ChildList As List(Of DeliveryOrderDetail) = (From c In deliveryOrderDetail Where c.ParentDeliveryOrderDetailNo = dets.DeliveryOrderDetailNo Select c).ToList
                    ' Only the parent product's ProductDetail rows go to SetReadonly for its
                    ' children.
                    Dim productdet As List(Of ProductDetail) = (From c In productdetlist Where c.ProductNo = dets.ProductNo).ToList
                    For Each chs In ChildList
                        Dim ds As DeliveryOrderDetail = chs
                        Dim row As DataGridViewRow = LoadDODetail(chs, dtcomb, SNList, ProductList, productdetlist, productunit, svo, False)
                        SetReadonly(row, parentrow, productdet)

                        ' A child line carries no price or subtotal of its own; its value stays on
                        ' the parent row.
                        row.Cells(PriceColumn.Index).Value = 0
                        row.Cells(SubTotalColumn.Index).Value = 0

                        row.Cells(WarehouseColumn.Index).ReadOnly = True
                        row.Cells(ProductIDColumn.Index).ReadOnly = True
                        row.Cells(UnitColumn.Index).ReadOnly = True

                    Next
                Next


            Next
            ' Totals are recalculated once after all selected orders are loaded, and only when the
            ' dialog returned OK.
            CalculateTotal()
        End If
        f.Dispose()
    End Sub

    Private Sub PurchaseNoMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesNoMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Picks a customer in BrowseForm, rebinds the combo box with that customer, then selects it by
    ''' CustomerNo. Cancelling changes nothing.
    ''' </summary>
    Private Sub BrowseSupplierButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSupplierButton.Click
        Dim f As New BrowseForm
        f.BrowseType = BrowseForm.BrowseTypes.Customer
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            RebindingCustomerComboBox(CType(f.SelectedObject, Customer), CustomerMultiColumnComboBox)
            CustomerMultiColumnComboBox.SelectedValue = CType(f.SelectedObject, Customer).CustomerNo
        End If

        f.Dispose()
    End Sub

    ''' <summary>
    ''' Like the delivery order browse, needs a customer and replaces _SelectedDP with the dialog's
    ''' checked numbers. Each number is loaded from the database and gets a new row in
    ''' DPVDataGridView.
    ''' </summary>
    Private Sub BrowseDPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseDPToolStripMenuItem.Click

        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowCustomerWarning()
            Exit Sub
        End If

        Dim f As New MultiSelectForm
        f.WhereNo = CustomerMultiColumnComboBox.SelectedValue.ToString
        f.BrowseType = MultiSelectForm.BrowseTypes.SalesDP
        f.Source = _SelectedDP
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            _SelectedDP.Clear()
            _SelectedDP.AddRange(f.CheckedObjects.ToArray)

            For x As Integer = 0 To _SelectedDP.Count - 1
                Dim CNNo As String = _SelectedDP(x)
                ' A down payment number that no longer loads is skipped without a warning, though
                ' it stays in _SelectedDP.
                Dim DP As CustomerDownPayment = SQL.SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, CNNo, "")
                If Not DP Is Nothing Then
                    Dim rowindex As Integer = DPVDataGridView.Rows.Add
                    UpdateDPRow(rowindex, DP)
                End If
            Next
            CalculateTotal()
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Recurring value is the sum of Hari times quantity, in whole numbers. For example, rows of 30
    ''' days x 2 and 15 days x 1 give 75. A blank quantity counts as 0. Lines that give no days
    ''' leave it blank: the invoice does not recur.
    ''' </summary>
    Private Sub CalculateRecurring()
        Dim total As Integer = 0
        ' With no rows the loop is skipped and RecurringValueMultiTypeTextBox keeps whatever text
        ' it had.
        If VDataGridView1.Rows.Count > 0 Then
            For row As Integer = 0 To VDataGridView1.RowCount - 1
                Dim dblQty As Integer = 0
                If Not VDataGridView1.Item(QtyColumn.Index, row).Value Is Nothing AndAlso Not VDataGridView1.Item(QtyColumn.Index, row).Value.ToString.Trim = "" Then
                    dblQty = CInt(VDataGridView1.Item(QtyColumn.Index, row).Value)
                End If
                ' CInt of an empty Hari cell gives 0, so such a row adds nothing to the total.
                total += CInt(VDataGridView1.Item(HariColumn.Name, row).Value) * dblQty
            Next
            ' A total of 0 is shown as an empty box, which SaveAndPay reads as no recurring value.
            RecurringValueMultiTypeTextBox.Text = If(total = 0, "", total.ToString)
        End If

    End Sub

    ''' <summary>
    ''' Sums the DP used column of the down payment grid into DPMultiTypeTextBox, formatted with
    ''' DecimalFormat. SaveAndPay reads that box as the invoice's DP.
    ''' </summary>
    Private Sub CalculateDP()
        Dim total As Decimal = 0
        If DPVDataGridView.Rows.Count > 0 Then
            Dim row As DataGridViewRow
            For Each row In DPVDataGridView.Rows
                ' The grid's new-row placeholder is skipped; for other rows CDec of an empty cell
                ' value gives 0.
                If row.IsNewRow Then
                Else
                    total += CDec(row.Cells(DPUsedColumn.Index).Value)
                End If

            Next
        End If
        DPMultiTypeTextBox.Text = total.ToString(DecimalFormat)
    End Sub

    Private Sub DPVDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DPVDataGridView.CellContentClick

    End Sub

    Private Sub DPVDataGridView_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DPVDataGridView.CellEndEdit
        ' Only edits to the DP used column recalculate the down payment total.
        If e.ColumnIndex = DPUsedColumn.Index Then CalculateDP()
    End Sub

    Private Sub DPVDataGridView_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DPVDataGridView.RowsAdded
        SetCustomerVisibility()
    End Sub

    Private Sub DPVDataGridView_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DPVDataGridView.RowsRemoved
        SetCustomerVisibility()
        CalculateTotal()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub RateMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RateMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Deleting invoice lines refreshes both the totals and the recurring value, which both depend
    ''' on the remaining rows.
    ''' </summary>
    Private Sub VDataGridView1_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved

        CalculateTotal()
        CalculateRecurring()

    End Sub

    ''' <summary>
    ''' When ConfirmDeleteRow is set, answering No cancels the delete. Otherwise the row's down
    ''' payment number is dropped from _SelectedDP so that the list matches the rows still in the
    ''' grid.
    ''' </summary>
    Private Sub DPVDataGridView_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DPVDataGridView.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = MsgBoxResult.No Then
                e.Cancel = True
            Else
                If Not e.Row.Cells(DPNoColumn.Index).Value Is Nothing Then _SelectedDP.Remove(e.Row.Cells(DPNoColumn.Index).Value.ToString)
            End If
        Else
            If Not e.Row Is Nothing Then
                If Not e.Row.Cells(DPNoColumn.Index).Value Is Nothing Then _SelectedDP.Remove(e.Row.Cells(DPNoColumn.Index).Value.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change to the freight text, including the "0" SaveAndPay writes into an empty
    ''' box.
    ''' </summary>
    Private Sub FreightMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FreightMultiTypeTextBox.TextChanged
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' Builds the installment schedule in CicilanVDataGridView from the grand total, replacing any
    ''' rows already there. The count must be given and be more than 1.
    ''' </summary>
    Private Sub BuatCicilanButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuatCicilanButton.Click
        If JumlahCicilanMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowInstallmentWarning()
            Exit Sub
        End If

        If JumlahCicilanMultiTypeTextBox.TextToDecimal <= 1 Then
            MessageBox.ShowInstallmentWarning()
            Exit Sub
        End If

        CicilanVDataGridView.Rows.Clear()
        ' Per is the exact share of the grand total; each row shows it rounded to two decimals.
        Dim Per As Decimal = GrandTotalMultiTypeTextBox.TextToDecimal / JumlahCicilanMultiTypeTextBox.TextToDecimal
        Dim count As Decimal = 0
        For x As Integer = 1 To JumlahCicilanMultiTypeTextBox.TextToInteger
            Dim IDRows As Integer = CicilanVDataGridView.Rows.Add
            Dim row As DataGridViewRow = CicilanVDataGridView.Rows(IDRows)
            ' With StartCheckBox cleared, the first installment falls due on the invoice date
            ' (month offset x - 1). With it checked, every due date moves one month later.
            If Not StartCheckBox.Checked Then
                row.Cells(NoColumn.Index).Value = x
                row.Cells(DueDateColumn.Index).Value = PurchaseDateTimePicker.Value.Date.AddMonths(x - 1)
            Else
                row.Cells(NoColumn.Index).Value = x
                row.Cells(DueDateColumn.Index).Value = PurchaseDateTimePicker.Value.Date.AddMonths(x)
            End If
            ' count adds up the rounded shares so that the rounding loss can be measured once the
            ' loop ends.
            count += Math.Round(Per, 2)
            row.Cells(AmountColumn.Index).Value = Math.Round(Per, 2)
            row.Cells(MustPayColumn.Index).Value = Math.Round(Per, 2)
        Next
        Dim [rem] As Decimal
        Dim GrandTotal As Decimal = 0
        If Not GrandTotalMultiTypeTextBox.Text.Trim = "" Then GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
        ' The whole rounding difference goes to the first installment. For a grand total of 100 in
        ' 3 parts, Per is 33.333…, each row 33.33, count 99.99, so the first row becomes 33.34 and
        ' the schedule sums to 100.
        If Not count = GrandTotal Then
            [rem] = GrandTotal - count
            If CicilanVDataGridView.Rows.Count > 0 Then
                Dim row As DataGridViewRow = CicilanVDataGridView.Rows(0)
                row.Cells(AmountColumn.Index).Value = Math.Round(Per, 2) + [rem]
                row.Cells(MustPayColumn.Index).Value = Math.Round(Per, 2) + [rem]
            End If
        End If
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click

        ' Nothing passed for the Boolean IsPrint becomes False, so this saves without printing and
        ' offers a new entry.
        SaveAndPay(False, True, Nothing, InvoiceType.Sales)

    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Saves only: no payment, no new entry, no print.
        SaveAndPay(False, False, False, InvoiceType.Sales)
    End Sub

    Private Sub PaidButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaidButton.Click
        ' Saves after asking for the payment in PaidForm.
        SaveAndPay(True, False, Nothing, InvoiceType.Sales)
    End Sub


    ''' <summary>
    ''' When SplitExpand is on and the item has sub-items, clicking the item itself does nothing;
    ''' otherwise it calls Print with True as the first argument, where the Print item below passes
    ''' False.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True, InvoiceType.Sales, Nothing, Nothing, Nothing)
            End If
        Else
            Print(True, InvoiceType.Sales, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False, InvoiceType.Sales, Nothing, Nothing, Nothing)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePrintToolStripMenuItem.Click
        ' Saves and then prints the saved invoice.
        SaveAndPay(False, False, True, InvoiceType.Sales)
    End Sub


    ''' <summary>
    ''' Same rule as the invoice preview, but prints the delivery order layout.
    ''' </summary>
    Private Sub PreviewDOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewDOToolStripMenuItem.Click
        If SplitExpand Then
            If PreviewDOToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewDOToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True, InvoiceType.DeliveryOrder, Nothing, Nothing, Nothing)
            End If
        Else
            Print(True, InvoiceType.DeliveryOrder, Nothing, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Returns the first grid row whose product number matches pro's, ignoring case, or Nothing
    ''' when none does; rows with an empty product cell are skipped.
    ''' </summary>
    Private Function FindRow(ByVal pro As Product) As DataGridViewRow
        For x As Integer = 0 To VDataGridView1.Rows.Count - 1
            If Not VDataGridView1.Rows(x).Cells(ProductNoColumn.Index).Value Is Nothing AndAlso VDataGridView1.Rows(x).Cells(ProductNoColumn.Index).Value.ToString.ToUpper = pro.ProductNo.ToUpper Then
                Return VDataGridView1.Rows(x)
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Checks and saves the invoice with its lines, down payments and installments. IsPay first
    ''' asks in PaidForm for the cash or bank account and the amount paid now (the amount due is
    ''' offered). A new invoice takes a fresh number; an edited one is deleted and saved again in
    ''' one posting. IsNext offers a new entry afterwards, IsPrint prints the saved invoice as Type.
    ''' </summary>
    Private Sub SaveAndPay(ByVal IsPay As Boolean, ByVal IsNext As Boolean, ByVal IsPrint As Boolean, ByVal Type As InvoiceType)
        ' Ends any edit in progress in the three grids, so that a value still being typed is in
        ' its cell before the checks and conversions below read it.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        DPVDataGridView.EndEdit()
        CicilanVDataGridView.EndEdit()
        ' Nothing is saved in View mode or when no mode is set.
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        If SalesNoMultiTypeTextBox.Text.Trim = "" Then
            ShowInputSalesNoWarning()
            SalesNoMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowCustomerWarning()
            CustomerMultiColumnComboBox.Focus()
            Exit Sub
        End If
        If ARAccountMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowARAccountNoWarning()
            ARAccountMultiColumnComboBox.Focus()
            Exit Sub
        End If
        ' Writing "0" here also raises FreightMultiTypeTextBox_TextChanged, which recalculates the
        ' totals before they are read below.
        If FreightMultiTypeTextBox.Text.Trim = "" Then FreightMultiTypeTextBox.Text = "0"

        Dim NewSales As New Sales
        If _State = StatusForm.Add Then
            ' For a new invoice, a SalesID already in use can be replaced with a generated one or
            ' left for the user to change. The internal SalesNo is always generated separately and
            ' is the key that detail, installment and down payment records are built on.
            If SQL.CheckCode(DbTable.Sales, DbColumns.SalesID, SalesNoMultiTypeTextBox.Text) Then
                If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    SalesNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Sales, DbColumns.SalesID, PrimaryColumns.StrSalesNo)
                Else
                    SalesNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            NewSales.SalesNo = SQL.GenerateNo(DbTable.Sales, DbColumns.SalesNo, PrimaryColumns.StrSalesNo, 10)
            NewSales.CreatedBy = SQL.LoginUser.UserName
            NewSales.CreatedOn = Now
        Else
            ' An edit reloads the stored invoice. If it has vanished, the user may save it as a
            ' new one under its old SalesNo.
            Dim curobj As Sales = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, _EditedObject.SalesNo, "")
            If curobj Is Nothing Then
                If ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewSales.SalesNo = _EditedObject.SalesNo
                NewSales.CreatedBy = SQL.LoginUser.UserName
                NewSales.CreatedOn = Now
            Else
                ' _EditedObject becomes a copy of the stored record for DeleteSalesWithSP, while
                ' NewSales is that stored record itself, so fields this form does not set, such as
                ' PaidAmount and TotalReturn, keep their stored values.
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), Sales)
                NewSales = curobj
            End If
            ' The visible ID is checked for use only when it differs, ignoring case, from the one
            ' the invoice already had.
            If _EditedObject.SalesID.ToUpper <> SalesNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.Sales, DbColumns.SalesID, SalesNoMultiTypeTextBox.Text) Then
                ShowIDHasBeenUsed()
                SalesNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewSales.SalesID = SalesNoMultiTypeTextBox.Text
        NewSales.SalesDate = PurchaseDateTimePicker.Value
        NewSales.CustomerNo = CustomerMultiColumnComboBox.SelectedValue.ToString
        NewSales.CustomerName = CustomerNameMultiTypeTextBox.Text
        NewSales.ARAccountNo = ARAccountMultiColumnComboBox.SelectedValue.ToString
        NewSales.SalesDiscountAccountNo = If(SalesDiscountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, SalesDiscountMultiColumnComboBox.SelectedValue.ToString)
        NewSales.RealizeAccountNo = If(RealizeAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, RealizeAccountMultiColumnComboBox.SelectedValue.ToString)
        NewSales.FreightAccountNo = If(FreightMultiColumnComboBox.SelectedValue Is Nothing, Nothing, FreightMultiColumnComboBox.SelectedValue.ToString)
        NewSales.SalesmanNo = If(SalesmanMultiColumnComboBox.SelectedValue Is Nothing, Nothing, SalesmanMultiColumnComboBox.SelectedValue.ToString)
        Dim term As Term = CType(TermsMultiColumnComboBox.SelectedItem, Term)
        If term IsNot Nothing Then
            NewSales.TermNo = term.TermNo
            ' As the invoice prints it: the sales date plus the term's net days, or the sales date
            ' for COD.
            NewSales.DueDate = If(term.IsCOD, PurchaseDateTimePicker.Value, PurchaseDateTimePicker.Value.AddDays(term.NetDays))
        Else
            NewSales.DueDate = PurchaseDateTimePicker.Value
        End If
        NewSales.ShippingTypeNo = If(FOBMultiColumnComboBox.SelectedValue Is Nothing, Nothing, CType(FOBMultiColumnComboBox.SelectedValue, Byte?))
        NewSales.ShipmentNo = If(ShipViaMultiColumnComboBox.SelectedValue Is Nothing, Nothing, CType(ShipViaMultiColumnComboBox.SelectedValue, Integer?))
        NewSales.ShipDate = ShipDateDateTimePicker.Value
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewSales.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        ' A rate of 0, including an empty box, is saved as 1.
        NewSales.CurrencyConvertion = If(RateMultiTypeTextBox.TextToDecimal = 0, 1, RateMultiTypeTextBox.TextToDecimal)
        NewSales.IsUpdateQtyShipped = IsUpdateQtyShippedCheckBox.Checked
        NewSales.Ref = RefMultiTypeTextBox.Text
        NewSales.Ref1 = Ref1MultiTypeTextBox.Text
        NewSales.Ref2 = Ref2MultiTypeTextBox.Text
        NewSales.KodeFakturPajak = KodeFakturPajakMultiTypeTextBox.Text
        NewSales.FakturPajakNo = NoFakturPajakMultiTypeTextBox.Text
        ' The tax invoice date is stored only when a tax invoice number is entered.
        NewSales.FakturPajakDate = If(NoFakturPajakMultiTypeTextBox.Text.Trim = "", CType(Nothing, Date?), FakturPajakDateTimePicker.Value)
        NewSales.Description = DescriptionMultiTypeTextBox.Text
        NewSales.SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
        NewSales.Discount = DiscountMultiTypeTextBox.Text
        NewSales.DiscountValue = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, SubTotalMultiTypeTextBox.TextToDecimal)
        NewSales.Freight = FreightMultiTypeTextBox.TextToDecimal
        NewSales.IsTaxable = IsTaxableCheckBox.Checked
        ' Taxable with a customer tax stores the tax number, rate and value; taxable without one
        ' stores only the value; not taxable clears all three.
        If NewSales.IsTaxable AndAlso _CustomerTax IsNot Nothing Then
            NewSales.TaxNo = _CustomerTax.TaxNo
            NewSales.PercentageTax = TaxMultiTypeTextBox.TextToDecimal
            NewSales.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
        ElseIf NewSales.IsTaxable Then
            NewSales.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
        Else
            NewSales.TaxNo = Nothing
            NewSales.PercentageTax = Nothing
            NewSales.TaxValue = Nothing
        End If
        NewSales.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
        NewSales.DP = DPMultiTypeTextBox.TextToDecimal
        NewSales.RecurringValue = If(RecurringValueMultiTypeTextBox.Text.Trim = "", CType(Nothing, Integer?), RecurringValueMultiTypeTextBox.TextToInteger)
        ' A recurring invoice starts on its date and comes due RecurringValue days later, as its lines do.
        NewSales.StartRecurringDate = If(NewSales.RecurringValue.HasValue, NewSales.SalesDate, CType(Nothing, Date?))
        NewSales.RecurringDate = If(NewSales.RecurringValue.HasValue, NewSales.SalesDate.AddDays(NewSales.RecurringValue.Value), CType(Nothing, Date?))
        ' Counts the real installment rows, but never below 1: an empty schedule saves 1, three
        ' rows save 3.
        NewSales.TotalInstallment = Math.Max(1, CicilanVDataGridView.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        ' Validation user and time are stamped only when the checkbox is shown and its state
        ' differs from the invoice's.
        If ValidateCheckBox.Visible AndAlso ValidateCheckBox.Checked <> NewSales.HasValidate Then
            NewSales.HasValidate = ValidateCheckBox.Checked
            NewSales.ValidateBy = SQL.LoginUser.UserName
            NewSales.ValidateOn = Now
        End If
        NewSales.UpdateBy = SQL.LoginUser.UserName
        NewSales.UpdateOn = Now

        ' Parents are numbered first so their children can read the parent's detail number.
        Dim details As New List(Of SalesDetail)
        Dim AllSN As New List(Of ProductSerialNumberInherit)
        Dim AllVouc As New List(Of VoucherInherit)
        Dim AllComb As New List(Of SalesDetailCombination)
        Dim i As Integer = 0
        Dim rows As List(Of DataGridViewRow) = VDataGridView1.Rows.Cast(Of DataGridViewRow).ToList
        ' i is passed ByRef, so numbering runs on across both passes: two parents and one child
        ' become -0001, -0002 and -0003. If either pass finds a bad row, the save stops with
        ' nothing written.
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value Is Nothing), NewSales, details, i, AllSN, AllVouc, AllComb) Then Exit Sub
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value IsNot Nothing), NewSales, details, i, AllSN, AllVouc, AllComb) Then Exit Sub
        ' An invoice must have at least one line that passed conversion.
        If details.Count = 0 Then
            ShowSalesDetailWarning()
            Exit Sub
        End If

        Dim dps As New List(Of SalesDownPayment)
        Dim cdps As New List(Of CustomerDownPayment)
        ' Rows with no down payment number are skipped. Each used down payment becomes a
        ' SalesDownPayment link, and its CustomerDownPayment comes from the row's Tag or, failing
        ' that, from the database.
        For Each row As DataGridViewRow In DPVDataGridView.Rows
            If row.IsNewRow OrElse row.Cells(DPNoColumn.Index).Value Is Nothing Then Continue For
            ' An empty DP used cell counts as 0; the same amount is stored as both DPUsed and
            ' DPInput.
            Dim used As Decimal = CellDecimal(row.Cells(DPUsedColumn.Index).Value).GetValueOrDefault
            dps.Add(New SalesDownPayment With {.SalesNo = NewSales.SalesNo, .CustomerDownPaymentNo = row.Cells(DPNoColumn.Index).Value.ToString, .DPUsed = used, .DPInput = used})
            Dim cdp As CustomerDownPayment = If(TryCast(row.Tag, CustomerDownPayment), SQL.SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, row.Cells(DPNoColumn.Index).Value.ToString, ""))
            If cdp IsNot Nothing Then cdps.Add(cdp)
        Next
        Dim installments As New List(Of SalesInstallment)
        ' Each schedule row becomes a SalesInstallment keyed by SalesNo and its No padded to four
        ' digits, such as -0003; rows without a No are skipped.
        For Each row As DataGridViewRow In CicilanVDataGridView.Rows
            If row.IsNewRow OrElse row.Cells(NoColumn.Index).Value Is Nothing Then Continue For
            Dim no As Integer = CInt(row.Cells(NoColumn.Index).Value)
            installments.Add(New SalesInstallment With {.SalesInstallmentNo = NewSales.SalesNo & "-" & no.ToString("0000"), .SalesNo = NewSales.SalesNo, .No = no,
                                                        .DueDate = CDate(row.Cells(DueDateColumn.Index).Value), .Amount = CDec(row.Cells(AmountColumn.Index).Value),
                                                        .MustPay = CDec(row.Cells(MustPayColumn.Index).Value)})
        Next

        ' PaidForm opens with the amount still due after the down payment: a grand total of 1,000
        ' with a DP of 200 offers 200 less, 800.
        If IsPay Then
            Dim pf As New PaidForm
            pf.CategoryNameMultiTypeTextBox.Text = (NewSales.GrandTotal - NewSales.DP).ToString(DecimalFormat)
            ' The invoice has not been written yet, so cancelling the payment dialog ends the save
            ' without storing anything.
            If pf.ShowDialog() <> DialogResult.OK Then
                pf.Dispose()
                Exit Sub
            End If
            NewSales.BankAccountNo = pf.APAccountMultiColumnComboBox.SelectedValue.ToString
            NewSales.PaidAmount = pf.CategoryNameMultiTypeTextBox.TextToDecimal
            NewSales.CardNo = pf.CardNoMultiTypeTextBox.Text
            pf.Dispose()
        End If
        ' MustPay subtracts the down payment, the amount paid and the returns from the grand
        ' total: 1,000 with DP 200, 300 paid and no returns leaves 500.
        NewSales.TotalPaid = NewSales.PaidAmount
        NewSales.MustPay = NewSales.GrandTotal - NewSales.DP - NewSales.PaidAmount - NewSales.TotalReturn

        Dim refs As New List(Of RefProcess)
        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' A new invoice is saved directly; an edited one is deleted first, and the refs list and
        ' oldxml filled by the delete are passed on to the save.
        If _State = StatusForm.Add Then
            result = SQL.SaveSalesWithSP(NewSales, details, AllSN, AllVouc, dps, installments, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, cdps, AllComb, refs, oldxml, True)
        ElseIf SQL.DeleteSalesWithSP(_EditedObject, details, refs, oldxml, False) Then
            result = SQL.SaveSalesWithSP(NewSales, details, AllSN, AllVouc, dps, installments, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, cdps, AllComb, refs, oldxml, False)
        End If
        ' When DeleteSalesWithSP returns False, result keeps its default False and the save is
        ' reported as failed.
        If Not result Then
            ShowSaveFailed()
            Exit Sub
        End If
        ' From here on the form holds the saved invoice, so a later save of the same entry goes
        ' through the edit path.
        _EditedObject = NewSales
        ' An invoice made from a recurring one is that one's next invoice, so its reminder is done.
        If _RecurringSales IsNot Nothing AndAlso _RecurringSales.RecurringSalesNo Is Nothing Then
            ' The link is written only when the recurring invoice had no next invoice yet, and it
            ' is also set on the in-memory object.
            SQL.AddUpdateQuery(DbTable.Sales, DbColumns.RecurringSalesNo, DbColumns.SalesNo, _RecurringSales.SalesNo, NewSales.SalesNo)
            _RecurringSales.RecurringSalesNo = NewSales.SalesNo
        End If
        ' Printing happens only after a successful save and uses the new SalesNo.
        If IsPrint Then Print(False, Type, Nothing, NewSales.SalesNo)
        ' Declining a new entry, or not asking for one, closes the form with OK.
        If IsNext AndAlso ShowSaveAndContinue() = MsgBoxResult.Yes Then
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Turns grid rows into invoice lines, numbered on from i. A child line points at its parent's
    ''' number, written back to the parent row when that was converted. Serials, vouchers and
    ''' combinations are taken from the row's serial number cell.
    ''' </summary>
    Private Function ConvertRowToObject(ByVal rows As IEnumerable(Of DataGridViewRow), ByVal NewSales As Sales, ByVal details As List(Of SalesDetail), ByRef i As Integer,
                                        ByVal AllSN As List(Of ProductSerialNumberInherit), ByVal AllVouc As List(Of VoucherInherit), ByVal AllComb As List(Of SalesDetailCombination)) As Boolean
        ' Stops at the first invalid row and returns False; details and the serial, voucher and
        ' combination lists may then be partly filled, and i is already advanced, so the caller
        ' must drop them.
        For Each row In rows
            ' The grid's new-row placeholder and rows with no product are skipped without a
            ' warning.
            If row.IsNewRow OrElse row.Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
            If row.Cells(QtyColumn.Index).Value Is Nothing OrElse row.Cells(QtyColumn.Index).Value.ToString = "" Then
                ShowQtyWarning()
                Return False
            End If
            ' Zero and negative quantities are rejected alike.
            If CDec(row.Cells(QtyColumn.Index).Value) <= 0 Then
                ShowQtyNegativeWarning()
                Return False
            End If
            If row.Cells(PriceColumn.Index).Value Is Nothing OrElse row.Cells(PriceColumn.Index).Value.ToString = "" Then
                ShowPriceNullWarning()
                Return False
            End If
            Dim p As Product = row.Cells(ProductIDColumn.Index).Tag
            ' A warehouse is required only for inventory products, found on the product ID cell's
            ' Tag.
            If p IsNot Nothing AndAlso p.ProductTypeNo = EnumProductType.Inventory AndAlso row.Cells(WarehouseColumn.Index).Value Is Nothing Then
                ShowSelectWarehouseWarning()
                Return False
            End If
            Dim d As New SalesDetail
            ' The detail number is written back into the row so that a child converted in the
            ' later pass can read it from its parent row.
            i += 1
            d.SalesDetailNo = NewSales.SalesNo & "-" & i.ToString("0000")
            row.Cells(DetailNoColumn.Index).Value = d.SalesDetailNo
            d.SalesNo = NewSales.SalesNo
            If row.Cells(ParentColumn.Index).Value IsNot Nothing Then
                ' ParentColumn holds the parent's DataGridViewRow itself, and the parent's
                ' DetailNo cell was filled in the first pass.
                d.ParentSalesDetailNo = CType(row.Cells(ParentColumn.Index).Value, DataGridViewRow).Cells(DetailNoColumn.Index).Value
            End If
            d.ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString
            d.ProductName = If(row.Cells(ProductNameColumn.Index).Value, "").ToString
            d.Qty = CDec(row.Cells(QtyColumn.Index).Value)
            d.UnitName = If(row.Cells(UnitColumn.Index).Value, "").ToString
            d.Price = CDec(row.Cells(PriceColumn.Index).Value)
            d.Discount = If(row.Cells(DiscountColumn.Index).Value, "").ToString
            d.DiscountValue = CellDecimal(row.Cells(DiscountValueColumn.Index).Value).GetValueOrDefault
            d.Total = CellDecimal(row.Cells(SubTotalColumn.Index).Value).GetValueOrDefault
            ' A line is taxable only when both the invoice and the line are marked taxable; an
            ' empty line cell counts as not taxable.
            d.IsTaxable = IsTaxableCheckBox.Checked AndAlso CBool(If(row.Cells(IsTaxableColumn.Index).Value, False))
            Dim tax As Tax = TryCast(row.Cells(TaxValueColumn.Index).Tag, Tax)
            If d.IsTaxable AndAlso tax IsNot Nothing Then
                d.TaxNo = tax.TaxNo
                d.PercentageTax = tax.TaxValue
                d.TaxValue = CellDecimal(row.Cells(TaxValueColumn.Index).Value)
            End If
            d.WarehouseNo = If(row.Cells(WarehouseColumn.Index).Value Is Nothing, Nothing, row.Cells(WarehouseColumn.Index).Value.ToString)
            d.Weight = CellDecimal(row.Cells(WeightColumn.Index).Value)
            d.Length = CellDecimal(row.Cells(LengthColumn.Index).Value)
            d.Width = CellDecimal(row.Cells(WidthColumn.Index).Value)
            d.Height = CellDecimal(row.Cells(HeightColumn.Index).Value)
            d.Description = If(row.Cells(DescriptionColumn.Index).Tag, "").ToString
            If row.Cells(TherapystNoColumn.Index).Value IsNot Nothing AndAlso row.Cells(TherapystNoColumn.Index).Value.ToString <> "" Then d.TherapystNo = CLng(row.Cells(TherapystNoColumn.Index).Value)
            If row.Cells(MaxTicketColumn.Index).Value IsNot Nothing AndAlso row.Cells(MaxTicketColumn.Index).Value.ToString <> "" Then d.MaxTicket = CInt(row.Cells(MaxTicketColumn.Index).Value)
            If row.Cells(RecurringValueColumn.Index).Value IsNot Nothing AndAlso row.Cells(RecurringValueColumn.Index).Value.ToString <> "" Then
                d.RecurringValue = CInt(row.Cells(RecurringValueColumn.Index).Value)
                ' A line's recurring date is its day count after the invoice date: 30 gives
                ' SalesDate plus 30 days.
                d.RecurringDate = NewSales.SalesDate.AddDays(d.RecurringValue.Value)
            End If
            If row.Cells(PurchaseOrderNoColumn.Index).Value IsNot Nothing AndAlso row.Cells(PurchaseOrderNoColumn.Index).Value.ToString.Trim <> "" Then
                d.SalesOrderNo = row.Cells(PurchaseOrderNoColumn.Index).Value.ToString
                d.SalesOrderDetailNo = row.Cells(PurchaseOrderDetailNoColumn.Index).Value.ToString
            End If
            If row.Cells(RINoColumn.Index).Value IsNot Nothing AndAlso row.Cells(RINoColumn.Index).Value.ToString.Trim <> "" Then
                d.DeliveryOrderNo = row.Cells(RINoColumn.Index).Value.ToString
                d.DeliveryOrderDetailNo = row.Cells(RIDetailNoColumn.Index).Value.ToString
            End If
            ' A saved line keeps what has already been shipped and returned against it.
            If TypeOf row.Tag Is SalesDetail Then
                d.QtyShipped = CType(row.Tag, SalesDetail).QtyShipped
                d.QtyReturn = CType(row.Tag, SalesDetail).QtyReturn
            End If

            Dim snTag As Object = row.Cells(SerialNumberColumn.Index).Tag
            ' Serial and expiry controlled products must carry a non-empty serial list. Each
            ' serial is copied into a new object tied to this detail number, with the invoice
            ' number as RefNo.
            If p IsNot Nothing AndAlso (p.ProductControlTypeNo = EnumProductControlType.SNControl Or p.ProductControlTypeNo = EnumProductControlType.ExpControl) Then
                If Not TypeOf snTag Is List(Of ProductSerialNumberInherit) OrElse CType(snTag, List(Of ProductSerialNumberInherit)).Count = 0 Then
                    ShowSNCantNullWarning()
                    Return False
                End If
                For Each s In CType(snTag, List(Of ProductSerialNumberInherit))
                    AllSN.Add(New ProductSerialNumberInherit With {.DetailNo = d.SalesDetailNo, .ProductNo = s.ProductNo, .ExpiredDate = s.ExpiredDate,
                                                                   .ProductSerialNumberID = s.ProductSerialNumberID, .ProductSerialNumberNo = s.ProductSerialNumberNo,
                                                                   .Qty = s.Qty, .RefNo = NewSales.SalesNo})
                Next
            ElseIf p IsNot Nothing AndAlso p.ProductControlTypeNo = EnumProductControlType.Voucher Then
                If TypeOf snTag Is List(Of VoucherInherit) Then
                    For Each v In CType(snTag, List(Of VoucherInherit))
                        ' Voucher objects are not copied: the ones in the cell's list get this
                        ' detail number set on them directly. A voucher line with no list adds
                        ' nothing and is not rejected.
                        v.DetailNo = d.SalesDetailNo
                        AllVouc.Add(v)
                    Next
                End If
            ElseIf p IsNot Nothing AndAlso p.ProductControlTypeNo = EnumProductControlType.Combination Then
                ' A combination product must carry a DataTable, and each of its rows becomes one
                ' SalesDetailCombination with that row's combination number and quantity.
                If Not TypeOf snTag Is DataTable Then
                    ShowCombinationCantNullWarning()
                    Return False
                End If
                AllComb.AddRange(From r In CType(snTag, DataTable).AsEnumerable
                                 Select New SalesDetailCombination With {.SalesDetailNo = d.SalesDetailNo, .SalesNo = d.SalesNo,
                                                                         .CombinationNo = r.Item(DbColumns.CombinationNo), .Qty = r.Item(DbColumns.Qty)})
            End If
            ' The line is added only after every check for its row has passed.
            details.Add(d)
        Next
        Return True
    End Function
End Class
