' Handles the delivery order form's grid-filling and command events: picking sales orders for the
' selected customer, scanning barcodes or serial numbers into rows, and routing the preview, print
' and save commands. Picking sales orders rebuilds VDataGridView1 from scratch through
' LoadSODetail and SetReadonly. Scanning instead appends to or updates its rows through UpdateRow
' and FindRow. Each scanned serial entry is kept twice: in the row's SerialNumberColumn cell Tag
' as a List(Of ProductSerialNumberInherit), and in the form-wide AllRowSN list that the duplicate
' checks search. SplitExpand is set by the split button's drop-down events and decides whether a
' Preview click prints.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraReports
Imports ZENTAVIO.AlriVio.Query

Partial Public Class DeliveryOrderForm
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Requires a customer in SupplierMultiColumnComboBox, because the chooser is filtered by that
    ''' customer's number and starts with the current _SelectedPO as its checked source. Only an OK
    ''' result changes anything: _SelectedPO is replaced by the checked sales order numbers and the
    ''' grid is rebuilt from them, so rows added earlier by scanning are dropped.
    ''' </summary>
    Private Sub BrowsePOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowsePOToolStripMenuItem.Click
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowChoiceCustomerWarning()
        Else
            Dim Frm As New MultiSelectForm
            Frm.WhereNo = SupplierMultiColumnComboBox.SelectedValue.ToString
            Frm.BrowseType = MultiSelectForm.BrowseTypes.SO
            Frm.Source = _SelectedPO
            If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' Clearing before AddRange keeps _SelectedPO equal to exactly what was checked, so
                ' unticking an order in the chooser removes it here too.
                _SelectedPO.Clear()
                _SelectedPO.AddRange(Frm.CheckedObjects.ToArray)

                ' The grid is emptied once, before the loop, so rows from every chosen sales order
                ' accumulate in the order the orders were checked.
                VDataGridView1.Rows.Clear()

                For i = 0 To _SelectedPO.Count - 1

                    Dim SONo As String = _SelectedPO(i)

                    Dim theData As List(Of Object)
                    ' One stored-procedure call returns a mixed list of objects; the OfType
                    ' filters below split it into details, serial numbers, products, units,
                    ' product details and the master record.
                    theData = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.SpGetModifiedSOBasedOnDOData, SONo, "")

                    Dim SOD As List(Of SalesOrderDetail) = theData.OfType(Of SalesOrderDetail).ToList
                    ' Details whose ReplaceFromNo is Nothing are the base rows. Each one is loaded
                    ' first and the details pointing back at it are loaded right after, so a
                    ' replacement row always follows the row it replaces in the grid.
                    Dim SODReplace As List(Of SalesOrderDetail) = SOD.Where(Function(row As SalesOrderDetail) row.ReplaceFromNo Is Nothing).Select(Function(row) row).ToList
                    ' Single quotes in the sales order number are doubled before it is placed
                    ' inside the quoted SQL literal, so a number like AB'1 becomes AB''1.
                    Dim SO As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesOrderCombinationView, " WHERE " & DbTable.SalesOrder & "." & DbColumns.SalesOrderNo & "='" & SONo.Replace("'", "''") & "'", False)
                    Dim SN As List(Of ProductSerialNumberInherit) = theData.OfType(Of ProductSerialNumberInherit).ToList
                    Dim SONoGettedFromPOOnDetail As List(Of Product) = theData.OfType(Of Product).ToList
                    Dim SONoGettedFromPOOnDetailProductControlType As List(Of ProductUnit) = theData.OfType(Of ProductUnit).ToList
                    Dim SONoGettedFromPOOnDetailProductDetail As List(Of ProductDetail) = theData.OfType(Of ProductDetail).ToList
                    ' FirstOrDefault yields Nothing when the result holds no SalesOrder, and that
                    ' Nothing is what LoadSODetail then receives.
                    Dim SONoGettedFromPOOnMaster As SalesOrder = theData.OfType(Of SalesOrder).FirstOrDefault

                    For Each currRow As SalesOrderDetail In SODReplace
                        Dim RowOfReplaceFrom As SalesOrderDetail = currRow

                        ' The True flag marks a base row; replacement rows below are loaded with
                        ' False.
                        Dim ROD As DataGridViewRow = LoadSODetail(RowOfReplaceFrom, SONoGettedFromPOOnMaster, SO, SN, True, SONoGettedFromPOOnDetail, SONoGettedFromPOOnDetailProductDetail, SONoGettedFromPOOnDetailProductControlType)
                        ' Replacement rows are those whose ReplaceFromNo equals this base row's
                        ' RowNo; with none, the inner loop does not run and the base row stands
                        ' alone.
                        Dim SODReplaceBy As List(Of SalesOrderDetail) = SOD.Where(Function(row As SalesOrderDetail) row.ReplaceFromNo = RowOfReplaceFrom.RowNo).Select(Function(row) row).ToList
                        ' Product details are narrowed by the base row's ReplaceFromNo and
                        ' ReplaceFromRowNo and handed to SetReadonly together with each
                        ' replacement row and its base row.
                        Dim SNReplaceBy As List(Of ProductDetail) = SONoGettedFromPOOnDetailProductDetail.Where(Function(pd As ProductDetail) pd.SalesOrderNo = RowOfReplaceFrom.ReplaceFromNo AndAlso pd.SalesOrderRowNo = RowOfReplaceFrom.ReplaceFromRowNo).ToList
                        For Each currRowReplaceBy As SalesOrderDetail In SODReplaceBy
                            Dim RowOfReplaceBy As SalesOrderDetail = currRowReplaceBy

                            Dim NROD As DataGridViewRow = LoadSODetail(RowOfReplaceBy, SONoGettedFromPOOnMaster, SO, SN, False, SONoGettedFromPOOnDetail, SONoGettedFromPOOnDetailProductDetail, SONoGettedFromPOOnDetailProductControlType)
                            SetReadonly(NROD, ROD, SNReplaceBy)
                        Next

                    Next
                Next
            End If
            ' The chooser is disposed whether or not the user confirmed.
            Frm.Dispose()
        End If
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub SplitButton1_Click(sender As Object, e As EventArgs) Handles SplitButton1.Click

    End Sub


    Private Sub PurchaseNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles PurchaseNoMultiTypeTextBox.TextChanged

    End Sub


    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        ' With the split button's drop-down open, a Preview click prints a preview only if the
        ' item has no sub-items; when it has sub-items the click does nothing here. With the
        ' drop-down closed, the preview always runs.
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems IsNot Nothing AndAlso PreviewToolStripMenuItem.DropDownItems.Count <> 0 Then
            Else
                Print(True, Nothing, Nothing)
            End If
        Else
            Print(True, Nothing, Nothing)
        End If
    End Sub

    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        ' Closing the drop-down resets the flag that PreviewToolStripMenuItem_Click reads.
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        ' Passes False where the Preview handler passes True, so the first argument chooses
        ' preview versus direct printing.
        Print(False, Nothing, Nothing)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        ' The three save commands differ only in their flags: Next passes (True, False), Save and
        ' Print passes (False, True), plain Save passes (False, False).
        Save(False, True)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    Private Sub BrowseCustomerButton_Click(sender As Object, e As EventArgs) Handles BrowseSupplierButton.Click
        ' The picked customer is rebound into the combo before its CustomerNo is set as
        ' SelectedValue, so the value exists in the list when it is selected. A cancelled dialog
        ' leaves the combo untouched.
        Dim Frm As New BrowseForm
        Frm.BrowseType = BrowseForm.BrowseTypes.Customer
        If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Binding.RebindingCustomerComboBox(CType(Frm.SelectedObject, Customer), SupplierMultiColumnComboBox)
            SupplierMultiColumnComboBox.SelectedValue = CType(Frm.SelectedObject, Customer).CustomerNo
        End If
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the first grid row whose ProductNo cell matches the product's number
    ''' case-insensitively, so "abc-1" finds a row holding "ABC-1". Rows with an empty cell are
    ''' skipped, and Nothing comes back when no row matches.
    ''' </summary>
    Private Function FindRow(ByVal pro As Product) As DataGridViewRow
        For i = 0 To VDataGridView1.Rows.Count - 1
            If Not VDataGridView1.Rows(i).Cells(ProductNoColumn.Index).Value Is Nothing AndAlso VDataGridView1.Rows(i).Cells(ProductNoColumn.Index).Value.ToString.ToUpper = pro.ProductNo.ToUpper Then
                Return VDataGridView1.Rows(i)
            End If
        Next
        Return Nothing
    End Function

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        ' A blank or whitespace-only entry is cleared and refocused without any lookup.
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
            Exit Sub
        End If
        ' Single quotes are removed before the code is concatenated into the selector; the serial
        ' number lookup further down uses the trimmed text with its quotes kept.
        Dim barcode As String = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")
        Dim productTable As DataTable
        ' A scan matches a product by either its ProductID or its BarcodeNo.
        Dim selector As String = DbTable.Product & "." & DbColumns.ProductID & "='" & barcode & "' OR " & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & barcode & "'"
        selector = SQL.ProductInQuery(selector)
        productTable = SQL.SelectProduct(EnumProductType.DeliveryOrder, False, selector, Nothing, Nothing, False)
        If productTable.Rows.Count > 0 Then
            Dim rowIndex As Integer
            ' A product barcode always adds a new row filled from the first matching product, so
            ' scanning the same barcode twice gives two rows rather than a higher quantity.
            rowIndex = VDataGridView1.Rows.Add()
            UpdateRow(rowIndex, productTable.Rows(0), Nothing, Nothing, Nothing, True)
        Else
            ' When no product matches, the text is tried as a serial number ID; if that also finds
            ' nothing, the method just falls through to clearing the box.
            Dim sn As ProductSerialNumber = SQL.SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, BarcodeMultiTypeTextBox.Text.Trim, "")
            If sn IsNot Nothing Then
                ' Stock check when negative quantities are not allowed: a serial with Qty 0 or
                ' less is refused. Exit Sub returns before the box is cleared, so the scanned text
                ' stays for correction.
                If Not SQL.AllowQtyMinus Then
                    If sn.Qty <= 0 Then
                        'nofity nda bisa kurang dari 0
                        MessageBox.ShowNotEnoughQty()
                        BarcodeMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                ' The serial's own product decides the handling. SN-controlled items keep one
                ' entry per serial, expiry-controlled items count up per batch, and other control
                ' types add nothing.
                Dim mainProduct As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, sn.ProductNo, "")

                If mainProduct.ProductControlTypeNo = EnumProductControlType.SNControl Then
                    ' The first check uses the ID alone. An ID not yet in AllRowSN gets its own
                    ' new row with quantity 1, so each new serial starts a separate row.
                    Dim snlist = From sn2 In AllRowSN Where sn2.ProductSerialNumberID = sn.ProductSerialNumberID Select sn2
                    If snlist.Count = 0 Then

                        Dim psni As New ProductSerialNumberInherit
                        psni.ExpiredDate = sn.ExpiredDate
                        psni.ProductNo = sn.ProductNo
                        psni.ProductSerialNumberID = sn.ProductSerialNumberID
                        psni.ProductSerialNumberNo = sn.ProductSerialNumberNo
                        psni.Qty = 1
                        psni.RefNo = sn.RefNo

                        Dim newRowAt As Integer = VDataGridView1.Rows.Add
                        UpdateRow(newRowAt, mainProduct, Nothing, Nothing, Nothing, True)
                        VDataGridView1.Rows(newRowAt).Cells(QtyColumn.Index).Value = 1
                        Dim snl = New List(Of ProductSerialNumberInherit)
                        snl.Add(psni)
                        ' The same entry object goes into the row's Tag list and into AllRowSN,
                        ' keeping the two in step.
                        VDataGridView1.Rows(newRowAt).Cells(SerialNumberColumn.Index).Tag = snl

                        AllRowSN.Add(psni)
                    Else
                        ' When the ID has been seen, a second check also requires the same
                        ' ProductNo and ProductSerialNumberNo. Only when that full match is absent
                        ' is the entry added, onto the product's existing row if FindRow finds
                        ' one, otherwise onto a new row.
                        Dim snlist2 = From sn2 In AllRowSN Where sn2.ProductNo = sn.ProductNo AndAlso sn2.ProductSerialNumberNo = sn.ProductSerialNumberNo AndAlso sn2.ProductSerialNumberID = sn.ProductSerialNumberID Select sn2
                        If snlist2.Count = 0 Then

                            Dim psni2 As New ProductSerialNumberInherit
                            psni2.ExpiredDate = sn.ExpiredDate
                            psni2.ProductNo = sn.ProductNo
                            psni2.ProductSerialNumberID = sn.ProductSerialNumberID
                            psni2.ProductSerialNumberNo = sn.ProductSerialNumberNo
                            psni2.Qty = 1
                            psni2.RefNo = sn.RefNo

                            Dim row2 = FindRow(mainProduct)
                            If row2 IsNot Nothing Then
                                'Tambahin Qty
                                If row2.Cells(QtyColumn.Index).Value IsNot Nothing Then
                                    If row2.Cells(QtyColumn.Index).Value.ToString.Trim <> "" Then
                                        ' The cell value is converted with CDec and raised by one,
                                        ' so "3" becomes 4; an empty or Nothing cell starts at 1.
                                        row2.Cells(QtyColumn.Index).Value = CDec(row2.Cells(QtyColumn.Index).Value) + 1
                                    Else
                                        row2.Cells(QtyColumn.Index).Value = 1
                                    End If
                                Else
                                    row2.Cells(QtyColumn.Index).Value = 1
                                End If
                                ' An existing Tag list is appended to; a row without one gets a
                                ' fresh list holding only this entry.
                                If VDataGridView1.Rows(row2.Index).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                                    Dim snl = CType(VDataGridView1.Rows(row2.Index).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                                    snl.Add(psni2)
                                    VDataGridView1.Rows(row2.Index).Cells(SerialNumberColumn.Index).Tag = snl
                                Else
                                    Dim psnl = New List(Of ProductSerialNumberInherit)
                                    psnl.Add(psni2)
                                    row2.Cells(SerialNumberColumn.Index).Tag = psnl
                                End If
                            Else
                                Dim newRowAt2 As Integer = VDataGridView1.Rows.Add
                                UpdateRow(newRowAt2, mainProduct, Nothing, Nothing, Nothing, True)
                                VDataGridView1.Rows(newRowAt2).Cells(QtyColumn.Index).Value = 1
                                Dim snl = New List(Of ProductSerialNumberInherit)
                                snl.Add(psni2)
                                VDataGridView1.Rows(newRowAt2).Cells(SerialNumberColumn.Index).Tag = snl
                            End If

                            AllRowSN.Add(psni2)
                        Else

                            ' A full match rejects the scan with a message and leaves the grid and
                            ' AllRowSN unchanged.
                            MsgBox("Imei sudah terdaftar", MsgBoxStyle.Critical, MessageboxTitle)
                        End If
                    End If
                ElseIf mainProduct.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                    ' Expiry-controlled entries are matched on ProductNo, ProductSerialNumberNo
                    ' and ProductSerialNumberID together. A first scan of a batch gets a new row
                    ' with quantity 1.
                    Dim snlist2 = From sn2 In AllRowSN Where sn2.ProductNo = sn.ProductNo AndAlso sn2.ProductSerialNumberNo = sn.ProductSerialNumberNo AndAlso sn2.ProductSerialNumberID = sn.ProductSerialNumberID Select sn2
                    If snlist2.Count = 0 Then

                        Dim psni2 As New ProductSerialNumberInherit
                        psni2.ExpiredDate = sn.ExpiredDate
                        psni2.ProductNo = sn.ProductNo
                        psni2.ProductSerialNumberID = sn.ProductSerialNumberID
                        psni2.ProductSerialNumberNo = sn.ProductSerialNumberNo
                        psni2.Qty = 1
                        psni2.RefNo = sn.RefNo

                        Dim newRowAt As Integer = VDataGridView1.Rows.Add
                        UpdateRow(newRowAt, mainProduct, Nothing, Nothing, Nothing, True)
                        VDataGridView1.Rows(newRowAt).Cells(QtyColumn.Index).Value = 1
                        Dim snl = New List(Of ProductSerialNumberInherit)
                        snl.Add(psni2)
                        VDataGridView1.Rows(newRowAt).Cells(SerialNumberColumn.Index).Tag = snl

                        AllRowSN.Add(psni2)
                    Else
                        ' A repeated batch scan raises the quantity on the product's row instead
                        ' of adding a row.
                        Dim row2 = FindRow(mainProduct)

                        If row2 IsNot Nothing Then
                            'Tambahin Qty
                            If row2.Cells(QtyColumn.Index).Value IsNot Nothing Then
                                If row2.Cells(QtyColumn.Index).Value.ToString.Trim <> "" Then
                                    row2.Cells(QtyColumn.Index).Value = CDec(row2.Cells(QtyColumn.Index).Value) + 1
                                Else
                                    row2.Cells(QtyColumn.Index).Value = 1
                                End If
                            Else
                                row2.Cells(QtyColumn.Index).Value = 1
                            End If
                            If VDataGridView1.Rows(row2.Index).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                                Dim snl = CType(VDataGridView1.Rows(row2.Index).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                                ' The matching entry in the row's own list has its Qty raised in
                                ' place. When that entry is the object added to AllRowSN by this
                                ' method, the change shows there too. Example: one batch scanned
                                ' three times ends with row quantity 3 and one entry with Qty 3.
                                Dim snlist = From sn2 In snl Where sn2.ProductNo = sn.ProductNo AndAlso sn2.ProductSerialNumberNo = sn.ProductSerialNumberNo AndAlso sn2.ProductSerialNumberID = sn.ProductSerialNumberID Select sn2
                                If snlist.Count > 0 Then
                                    Dim psni2 As ProductSerialNumberInherit = snlist.ToList(0)
                                    psni2.Qty += 1
                                Else
                                    Dim psni2 As New ProductSerialNumberInherit
                                    psni2.ExpiredDate = sn.ExpiredDate
                                    psni2.ProductNo = sn.ProductNo
                                    psni2.ProductSerialNumberID = sn.ProductSerialNumberID
                                    psni2.ProductSerialNumberNo = sn.ProductSerialNumberNo
                                    psni2.Qty = 1
                                    psni2.RefNo = sn.RefNo
                                    ' An entry new to this row is added to both its Tag list and
                                    ' AllRowSN.
                                    snl.Add(psni2)
                                    AllRowSN.Add(psni2)
                                End If
                                VDataGridView1.Rows(row2.Index).Cells(SerialNumberColumn.Index).Tag = snl
                            Else
                                ' The row had no Tag list yet, so one is created around a fresh
                                ' entry with Qty 1.
                                Dim psni2 As New ProductSerialNumberInherit
                                psni2.ExpiredDate = sn.ExpiredDate
                                psni2.ProductNo = sn.ProductNo
                                psni2.ProductSerialNumberID = sn.ProductSerialNumberID
                                psni2.ProductSerialNumberNo = sn.ProductSerialNumberNo
                                psni2.Qty = 1
                                psni2.RefNo = sn.RefNo
                                Dim psnl = New List(Of ProductSerialNumberInherit)
                                psnl.Add(psni2)
                                row2.Cells(SerialNumberColumn.Index).Tag = psnl
                                AllRowSN.Add(psni2)
                            End If
                        Else

                            ' The batch is in AllRowSN but no grid row holds its product, so a new
                            ' row with quantity 1 is started for it.
                            Dim psni2 As New ProductSerialNumberInherit
                            psni2.ExpiredDate = sn.ExpiredDate
                            psni2.ProductNo = sn.ProductNo
                            psni2.ProductSerialNumberID = sn.ProductSerialNumberID
                            psni2.ProductSerialNumberNo = sn.ProductSerialNumberNo
                            psni2.Qty = 1
                            psni2.RefNo = sn.RefNo

                            Dim newRowAt2 As Integer = VDataGridView1.Rows.Add
                            UpdateRow(newRowAt2, mainProduct, Nothing, Nothing, Nothing, True)
                            VDataGridView1.Rows(newRowAt2).Cells(QtyColumn.Index).Value = 1
                            Dim snl = New List(Of ProductSerialNumberInherit)
                            snl.Add(psni2)
                            VDataGridView1.Rows(newRowAt2).Cells(SerialNumberColumn.Index).Tag = snl

                            AllRowSN.Add(psni2)
                        End If
                    End If
                End If
            End If
        End If
        ' Every path that reaches here clears the box and returns focus to it for the next scan.
        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()
    End Sub

    Private Sub VDataGridView1_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles VDataGridView1.UserDeletedRow
    End Sub

End Class
