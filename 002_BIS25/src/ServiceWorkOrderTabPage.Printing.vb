' Handles printing, item serial/voucher picking and status menu actions for a service work order
' tab. A click on an item row's serial cell opens a picker chosen by the product's control type
' (combination, serial/expiry or voucher). The picker stores its result in the serial cell's Tag,
' writes the quantity back and recalculates the row price and then the document total. Print
' builds one PrintServiceWorkOrderInvoice per not-yet-printed row, first from the detail grid and
' then from the item grid, finds the .repx layout in the report folder, and either previews or
' prints it through a ReportForm. Rows whose print count is above zero are locked: clicks on them
' are ignored, they are left out of the invoice, and detail rows cannot be deleted. Menu handlers
' set Indent or Preparing status through SQL.updateSWOStatus after remarks are entered, and save
' the result of a warehouse transfer form together with the item serial and combination tables.
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraReports.UI
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio

Partial Class ServiceWorkOrderTabPage
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Report"

    ''' <summary>
    ''' Only a click on the serial number column does anything, and only on a row whose print count
    ''' is not above zero. The dialog shown depends on the control type of the Product object held
    ''' in the product ID cell's Tag.
    ''' </summary>
    Private Sub ItemVDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ItemVDataGridView.CellContentClick
        ' A null print count counts as not printed; any other value goes through CInt, so it must
        ' be numeric.
        If (ItemVDataGridView.Rows(e.RowIndex).Cells(TotalPrintColumn.Index).Value IsNot Nothing) Then
            If CInt(ItemVDataGridView.Rows(e.RowIndex).Cells(TotalPrintColumn.Index).Value) > 0 Then
                Exit Sub
            End If
        End If

        If e.ColumnIndex = SerialNumberColumn.Index Then

            ' The full Product lives in the cell's Tag, not its Value; a row without one does
            ' nothing on click.
            Dim p As ZENTAVIO.Product = CType(ItemVDataGridView.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, ZENTAVIO.Product)

            If p IsNot Nothing Then
                If p.ProductControlTypeNo = EnumProductControlType.Combination Then

                    Dim f As New CombinationForms
                    f.Product = p
                    ' Combination rows keep a DataTable in the serial cell Tag, and it is handed
                    ' back to the form so earlier picks reappear when the row is edited again.
                    If ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        If TypeOf (ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag) Is DataTable Then
                            f.dt = CType(ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, DataTable)
                        End If
                    End If

                    ' On OK the table replaces the Tag and the form's Total becomes the quantity;
                    ' the row price is recalculated before the document total. Cancel leaves the
                    ' row unchanged.
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = f.dt
                        ItemVDataGridView.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = f.Total
                        CalculateitemPrice(e.RowIndex)
                        CalculateTotal()
                    End If

                    f.Dispose()

                ElseIf p.ProductControlTypeNo = EnumProductControlType.SNControl Or p.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                    ' Serial- or expiry-controlled products open SerialNumberForm in outgoing mode
                    ' (IsIn False), with this line's detail number when the row has one.
                    Dim sf As New SerialNumberForm
                    sf.Product = p
                    sf.IsIn = False

                    If ItemVDataGridView.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value IsNot Nothing Then
                        sf.DetailNo = ItemVDataGridView.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value.ToString
                    End If
                    If ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        ' The Tag is cast to a serial list only when it is not a DataTable, so a
                        ' row that holds combination data is not cast.
                        If Not TypeOf (ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag) Is DataTable Then
                            sf.RowSN = CType(ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        End If
                    End If
                    ' AllSnTemp is a copy of the form-wide serial list without the serials this
                    ' row already holds, matched by ProductSerialNumberID. For example, if
                    ' AllRowSN holds A, B and C and this row holds B, AllSnTemp is A and C.
                    Dim AllSnTemp = AllRowSN.ToList
                    If sf.RowSN IsNot Nothing Then
                        Dim query = From row In AllSnTemp
                                    Where Not sf.RowSN.Any(Function(rr) rr.ProductSerialNumberID = row.ProductSerialNumberID)
                                    Select row
                        AllSnTemp = query.ToList
                    End If
                    ' The dialog receives the full AllRowSN list, not the filtered copy.
                    sf.AllRowSN = AllRowSN
                    If sf.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = sf.RowSN
                        ' The picked serials leave from the line's warehouse.
                        sf.RowSN.ForEach(Sub(s) s.WarehouseNo = ItemVDataGridView.Rows(e.RowIndex).Cells(WareHouseColumn.Index).Value)
                        ' Quantity is the sum of each serial entry's qty, so one entry can count
                        ' for more than one unit; entries with qty 2 and 3 give 5.
                        ItemVDataGridView.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = sf.RowSN.Sum(Function(row) row.qty)
                        ' AllRowSN is rebuilt as the filtered copy plus the dialog's AllRowSN
                        ' list.
                        AllSnTemp.AddRange(sf.AllRowSN)
                        AllRowSN = AllSnTemp
                        CalculateitemPrice(e.RowIndex)
                        CalculateTotal()
                    End If

                    sf.Dispose()

                ElseIf p.ProductControlTypeNo = EnumProductControlType.Voucher Then
                    ' Voucher products follow the same pattern with InputVoucherForm, matching
                    ' entries by VoucherNo instead of serial ID.
                    Dim sf As New InputVoucherForm
                    sf.AllRowSN = AllRowVoucher
                    sf.Product = p
                    sf.IsIn = False

                    If ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                        ' ToList gives the dialog a new list object, separate from the list stored
                        ' in the Tag.
                        sf.RowSN = CType(ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of VoucherInherit)).ToList
                    End If
                    Dim AllSnTemp = AllRowVoucher.ToList
                    If sf.RowSN IsNot Nothing Then
                        Dim query = From row In AllSnTemp
                                    Where Not sf.RowSN.Any(Function(rr) rr.VoucherNo = row.VoucherNo)
                                    Select row
                        AllSnTemp = query.ToList
                    End If
                    ' AllRowSN is assigned a second time here, and the dialog sees this fresh copy
                    ' of AllRowVoucher rather than the list set earlier.
                    sf.AllRowSN = AllRowVoucher.ToList
                    If sf.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ItemVDataGridView.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = sf.RowSN
                        ' Each voucher counts as one unit, so the quantity is the list count.
                        ItemVDataGridView.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = sf.RowSN.Count
                        ' Here the row's own picks (sf.RowSN) are appended to the filtered list.
                        ' AllRowVoucher therefore ends up with the other rows' vouchers plus this
                        ' row's new selection.
                        AllSnTemp.AddRange(sf.RowSN)
                        AllRowVoucher = AllSnTemp
                        CalculateitemPrice(e.RowIndex)
                        CalculateTotal()
                    End If

                    sf.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' InvoiceNumber starts as DeliveryOrder, but a selected work order's number overrides it. Rows
    ''' are collected into l, which becomes the report's data source.
    ''' </summary>
    Public Overloads Sub Print(isPreview As Boolean, Optional DeliveryOrder As String = Nothing, Optional InvoiceFileName As String = Nothing)
        Dim ot As OtherModuleItemTypes = OtherModuleItemTypes.ServiceWorkOrderItemOut
        Dim l As New List(Of PrintServiceWorkOrderInvoice)

        Dim InvoiceNumber As String = ""
        Dim serviceworkordernolist As New List(Of String)
        Dim SWOItemNoList As New List(Of String)
        If DeliveryOrder IsNot Nothing Then
            InvoiceNumber = DeliveryOrder
        End If
        If selectedwo IsNot Nothing Then
            InvoiceNumber = selectedwo.ServiceWorkOrderNo
        End If
        ' Only a real print runs this check: when SQL.HasOtherModule returns True and the stored
        ' work order's TotalPrint is above zero, the reprint-authorization message is shown and
        ' nothing is printed.
        If isPreview = False Then
            If SQL.HasOtherModule(ot, ObjectTypes.ServiceWorkOrder) Then
                Dim wo = SQL.SelectObject(Of ZENTAVIO.ServiceWorkOrder)(DbColumns.ServiceWorkOrderNo, InvoiceNumber)
                If wo IsNot Nothing Then
                    If wo.TotalPrint > 0 Then
                        ShowDonotHaveReprintSalesAuthorize(wo.ServiceWorkOrderID)
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' First pass, over the detail grid. Rows with a print count above zero are skipped, so
        ' only unprinted lines reach the invoice.
        For Each sr As DataGridViewRow In VDataGridView3.Rows
            If sr.IsNewRow Then
                Continue For
            End If
            If sr.Cells(SWODetailTotalPrintColumn.Index).Value IsNot Nothing Then
                If CInt(sr.Cells(SWODetailTotalPrintColumn.Index).Value) > 0 Then
                    Continue For
                End If
            End If

            Dim pswo As New PrintServiceWorkOrderInvoice
            ' The customer is read from the database again for each row. A missing customer leaves
            ' both fields blank; otherwise CustomerNo receives the customer's CustomerID.
            Dim custs = SQL.SelectObject(Of ZENTAVIO.Customer)(DbColumns.CustomerNo, selectedwo.CustomerNo)
            If custs IsNot Nothing Then
                pswo.CustomerName = custs.CustomerName
                pswo.CustomerNo = custs.CustomerID
            Else
                pswo.CustomerName = ""
                pswo.CustomerNo = ""
            End If

            ' Each text cell follows the same pattern: Nothing or whitespace becomes an empty
            ' string, and any other value is used untrimmed.
            If sr.Cells(SOWdetailProductIDColumn.Index).Value Is Nothing Then
                pswo.ProductNo = ""
            Else
                If sr.Cells(SOWdetailProductIDColumn.Index).Value.ToString.Trim = "" Then
                    pswo.ProductNo = ""
                Else
                    pswo.ProductNo = sr.Cells(SOWdetailProductIDColumn.Index).Value.ToString
                End If
            End If
            pswo.Description = selectedwo.LastRemarks
            If sr.Cells(SOWDetailProductName.Index).Value Is Nothing Then
                pswo.ProductName = ""
            Else
                If sr.Cells(SOWDetailProductName.Index).Value.ToString.Trim = "" Then
                    pswo.ProductName = ""
                Else
                    pswo.ProductName = sr.Cells(SOWDetailProductName.Index).Value.ToString
                End If
            End If

            If sr.Cells(SWODetailUnitColumn.Index).Value Is Nothing Then
                pswo.UnitName = ""
            Else
                If sr.Cells(SWODetailUnitColumn.Index).Value.ToString.Trim = "" Then
                    pswo.UnitName = ""
                Else
                    pswo.UnitName = sr.Cells(SWODetailUnitColumn.Index).Value.ToString
                End If
            End If

            pswo.ServiceDate = selectedwo.ServiceWorkOrderDate
            pswo.serviceWorkOrderID = selectedwo.ServiceWorkOrderID
            ' A missing quantity becomes 0, and other values pass through CInt, which rounds
            ' halves to even (2.5 gives 2, 3.5 gives 4).
            If sr.Cells(SWODetailQtyColumn.Index).Value IsNot Nothing Then
                pswo.qty = CInt(sr.Cells(SWODetailQtyColumn.Index).Value)
            Else
                pswo.qty = 0
            End If
            ' The warehouse cell holds a warehouse number; its name is looked up per row and left
            ' blank when no warehouse matches.
            If sr.Cells(SWODetailWarehouseColumn.Index).Value IsNot Nothing Then
                Dim warehouse = SQL.SelectObject(Of ZENTAVIO.Warehouse)(DbColumns.WarehouseNo, sr.Cells(SWODetailWarehouseColumn.Index).Value)
                If warehouse IsNot Nothing Then
                    pswo.WarehouseName = warehouse.WarehouseName
                Else
                    pswo.WarehouseName = ""
                End If

            Else
                pswo.WarehouseName = ""
            End If

            If selectedwo IsNot Nothing Then
                pswo.TotalPrint = selectedwo.TotalPrint

            End If
            ' Serial IDs are joined into one string with three spaces after each, so IDs 11 and 12
            ' give "11   12   ".
            If sr.Cells(SWODetailSNColumn.Index).Tag IsNot Nothing Then
                Dim srn As List(Of ProductSerialNumberInherit) = CType(sr.Cells(SWODetailSNColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                For Each rsr As ProductSerialNumberInherit In srn
                    pswo.ProductSerialNumberID &= rsr.ProductSerialNumberID & "   "
                Next
            End If

            l.Add(pswo)
            ' Detail numbers are collected in serviceworkordernolist. A row without a number is
            ' still added to the invoice but not to this list.
            If sr.Cells(ServiceWorkOrderDetailNoColumn.Index).Value Is Nothing OrElse sr.Cells(ServiceWorkOrderDetailNoColumn.Index).Value.ToString.Trim = "" Then

            Else
                serviceworkordernolist.Add(sr.Cells(ServiceWorkOrderDetailNoColumn.Index).Value.ToString)
            End If
        Next

        ' Second pass, over the item grid, built the same way into the same list, so the report
        ' shows detail lines first and item lines after them.
        For Each sr As DataGridViewRow In ItemVDataGridView.Rows
            If sr.IsNewRow Then
                Continue For
            End If
            If sr.Cells(TotalPrintColumn.Index).Value IsNot Nothing Then
                If CInt(sr.Cells(TotalPrintColumn.Index).Value) > 0 Then
                    Continue For
                End If
            End If
            Dim pswo As New PrintServiceWorkOrderInvoice
            Dim custs = SQL.SelectObject(Of ZENTAVIO.Customer)(DbColumns.CustomerNo, selectedwo.CustomerNo)
            If custs IsNot Nothing Then
                pswo.CustomerName = custs.CustomerName
                pswo.CustomerNo = custs.CustomerID
            Else
                pswo.CustomerName = ""
                pswo.CustomerNo = ""
            End If

            ' The blank check reads the product ID cell, but the value written comes from the
            ' product number cell.
            If sr.Cells(ProductIDColumn.Index).Value Is Nothing Then
                pswo.ProductNo = ""
            Else
                If sr.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                    pswo.ProductNo = ""
                Else
                    pswo.ProductNo = sr.Cells(ProductNoColumn.Index).Value.ToString
                End If
            End If
            pswo.Description = selectedwo.LastRemarks
            If sr.Cells(ProductNameColumn.Index).Value Is Nothing Then
                pswo.ProductName = ""
            Else
                If sr.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    pswo.ProductName = ""
                Else
                    pswo.ProductName = sr.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If

            If sr.Cells(UnitColumn.Index).Value Is Nothing Then
                pswo.UnitName = ""
            Else
                If sr.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    pswo.UnitName = ""
                Else
                    pswo.UnitName = sr.Cells(UnitColumn.Index).Value.ToString
                End If
            End If

            pswo.ServiceDate = selectedwo.ServiceWorkOrderDate
            pswo.serviceWorkOrderID = selectedwo.ServiceWorkOrderID
            If sr.Cells(QtyColumn.Index).Value IsNot Nothing Then
                pswo.qty = CInt(sr.Cells(QtyColumn.Index).Value)
            Else
                pswo.qty = 0
            End If
            If sr.Cells(WareHouseColumn.Index).Value IsNot Nothing Then
                Dim warehouse = SQL.SelectObject(Of ZENTAVIO.Warehouse)(DbColumns.WarehouseNo, sr.Cells(WareHouseColumn.Index).Value)
                If warehouse IsNot Nothing Then
                    pswo.WarehouseName = warehouse.WarehouseName
                Else
                    pswo.WarehouseName = ""
                End If

            Else
                pswo.WarehouseName = ""
            End If

            If selectedwo IsNot Nothing Then
                pswo.TotalPrint = selectedwo.TotalPrint

            End If
            ' The item row's serial Tag is read as a serial number list and joined with the same
            ' three-space separator.
            If sr.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                Dim srn As List(Of ProductSerialNumberInherit) = CType(sr.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList

                For Each rsr As ProductSerialNumberInherit In srn
                    pswo.ProductSerialNumberID &= rsr.ProductSerialNumberID & "   "
                Next
            End If

            l.Add(pswo)
            If sr.Cells(ServiceWorkOrderItemNoColumn.Index).Value Is Nothing OrElse sr.Cells(ServiceWorkOrderItemNoColumn.Index).Value.ToString.Trim = "" Then

            Else
                ' SWOItemNoList collects item numbers the same way the detail pass collects detail
                ' numbers.
                SWOItemNoList.Add(sr.Cells(ServiceWorkOrderItemNoColumn.Index).Value.ToString)
            End If
        Next
        ' The layout name is the default item-out invoice's FileName, replaced by InvoiceFileName
        ' when given. ".repx" is appended when it appears nowhere in the name (case-insensitive),
        ' and the name is placed under MySettings.ReportFolder, so "SWOInvoice" becomes
        ' ReportFolder\SWOInvoice.repx.
        Dim repx As String = ""
        If DefaultSWOItemOutInvoice IsNot Nothing Then
            repx = DefaultSWOItemOutInvoice.FileName

        End If
        If InvoiceFileName IsNot Nothing Then
            repx = InvoiceFileName
        End If
        If InStr(repx, ".repx", CompareMethod.Text) <= 0 Then
            repx &= ".repx"
        End If
        repx = MySettings.ReportFolder & "\" & repx

        ' A missing layout file ends Print with a warning before any form is created.
        If My.Computer.FileSystem.FileExists(repx) = False Then

            ShowReportNotFindWarning()
            Exit Sub
        End If
        Dim ReportHeader As String = selectedwo.ServiceWorkOrderNo
        If selectedwo IsNot Nothing Then
            ReportHeader = selectedwo.ServiceWorkOrderNo
        End If

        ' Looks for an already open ReportForm whose ReportNo equals the work order number.
        Dim OpenForm = From form In My.Application.OpenForms.OfType(Of ReportForm)()
                       Where form.ReportNo = ReportHeader


        ' With such a form open, a preview only brings it forward instead of building a second
        ' one. A print still builds a fresh report, and in that inner branch isPreview is False,
        ' so PrintReport is what runs.
        If OpenForm.Count > 0 Then
            If isPreview Then

                MainForm.TabControl1.SelectForm(OpenForm.ToList(0))

            Else
                Dim f As New ReportForm
                f.InvoiceType = ReportForm.InvoiceTypes.ServiceWorkOrderItemOut
                f.IsInvoice = True
                f.InvoiceNo = InvoiceNumber
                f.ReportPath = repx
                ' The layout is loaded from the .repx file, bound to the invoice rows collected
                ' above, and given to the viewer as its document source.
                Dim xr As New XtraReport
                xr.LoadLayout(repx)
                xr.DataSource = l
                f.DocumentViewer1.DocumentSource = xr
                If isPreview Then
                    ShowForm(f, Nothing)
                Else
                    ' A direct print never shows the form and disposes it right after printing.
                    f.PrintReport()
                    f.Dispose()
                End If
            End If


        Else
            ' With no open form, the report is built the same way. A preview passes the form to
            ' ShowForm without disposing it; a print disposes it after printing.
            Dim f As New ReportForm
            f.InvoiceType = ReportForm.InvoiceTypes.ServiceWorkOrderItemOut
            f.IsInvoice = True
            f.InvoiceNo = InvoiceNumber
            f.ReportPath = repx
            Dim xr As New XtraReport
            xr.LoadLayout(repx)
            xr.DataSource = l
            f.DocumentViewer1.DocumentSource = xr

            If isPreview Then
                ShowForm(f, Nothing)

            Else
                f.PrintReport()
                f.Dispose()
            End If


        End If
    End Sub
#End Region


    ''' <summary>
    ''' Prints without preview, passing AccHis's work order number as DeliveryOrder; inside Print a
    ''' selected work order's number still takes precedence.
    ''' </summary>
    Private Sub GenerateDOToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If AccHis IsNot Nothing Then
            Print(False, AccHis.ServiceWorkOrderNo)
        End If
    End Sub

    ''' <summary>
    ''' The user cannot delete detail rows that were already printed, just as they are excluded from
    ''' editing and reprinting.
    ''' </summary>
    Private Sub VDataGridView3_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView3.UserDeletingRow
        If e.Row.Cells(SWODetailTotalPrintColumn.Index).Value IsNot Nothing AndAlso CInt(e.Row.Cells(SWODetailTotalPrintColumn.Index).Value) > 0 Then
            e.Cancel = True
        End If
    End Sub

#Region "Menu"
    ''' <summary>
    ''' Printing requires a selected work order, because Print reads its customer, date and number.
    ''' </summary>
    Private Sub PrintToolStrip_Click(sender As Object, e As EventArgs) Handles PrintToolStrip.Click
        If selectedwo IsNot Nothing Then
            Print(False)
        End If
    End Sub

    ''' <summary>
    ''' SplitExpand is True while the split button's drop-down is open. A click then previews only
    ''' when the menu item has no sub-items, so picking a sub-item does not also run the default
    ''' preview.
    ''' </summary>
    Private Sub PreviewToolstrip_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
            Return
        End If
        Print(True)
        Return
    End Sub

    ''' <summary>
    ''' Clears SplitExpand when the drop-down closes; together with the handler below it tracks the
    ''' drop-down state for the preview click.
    ''' </summary>
    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    ''' <summary>
    ''' Sets SplitExpand when the drop-down opens.
    ''' </summary>
    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    ''' <summary>
    ''' Two dialogs run in order. IndentForm's day count is stored on AccHis, then remarks are
    ''' entered. Cancelling the first stops at once; cancelling the second leaves JumlahHariIndent
    ''' set on AccHis but saves no status.
    ''' </summary>
    Private Sub IndentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IndentToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim indentf As New IndentForm
            If indentf.ShowDialog() = Windows.Forms.DialogResult.OK Then
                AccHis.JumlahHariIndent = indentf.JumlahHari
            Else
                Return
            End If

            Dim r As New RemarksForm
            If r.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim rf = r.RemarksMultiTypeTextBox.Text
                ' The tab is refreshed only when updateSWOStatus returns True.
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.Indent, rf, Nothing, True) Then
                    RefreshTab()
                End If


            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets Preparing status the same way as Indent, but without the day-count dialog.
    ''' </summary>
    Private Sub PreparingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreparingToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim r As New RemarksForm
            If r.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim rf = r.RemarksMultiTypeTextBox.Text
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.Preparing, rf, Nothing, True) Then
                    RefreshTab()
                End If


            End If
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Opens WarehouseTransferForm in Add mode with NextButton disabled, passing the current detail
    ''' and item lists only when they are non-empty.
    ''' </summary>
    Private Sub MutasiBarangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MutasiBarangToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim f As New WarehouseTransferForm
            f.Status = WarehouseTransferForm.StatusForm.Add
            f.NextButton.Enabled = False
            If listdetail IsNot Nothing AndAlso listdetail.Count > 0 Then
                f.SWODetail = listdetail
            End If
            If listitem IsNot Nothing AndAlso listitem.Count > 0 Then
                f.SWOItem = listitem
            End If
            f.SWO = AccHis
            ' On OK the form's lists replace the tab's. The order's item serial and combination
            ' rows are reloaded from the database by work order number, and everything is saved in
            ' one call.
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                listdetail = f.SWODetail
                listitem = f.SWOItem
                Dim itemSN = SQL.SelectTable(Of ZENTAVIO.ServiceWorkOrderItemSN)(DbColumns.ServiceWorkOrderNo, AccHis.ServiceWorkOrderNo)
                Dim itemCombination = SQL.SelectTable(Of ZENTAVIO.ServiceWorkOrderItemCombination)(DbColumns.ServiceWorkOrderNo, AccHis.ServiceWorkOrderNo)
                SQL.SaveServiceWorkOrderDetail(AccHis, listdetail, listitem, itemSN, itemCombination, Nothing, True)
            End If
        End If
    End Sub
End Class
