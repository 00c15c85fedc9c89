' Prints or previews the purchase order and fills its item grid from other sources. Print turns
' each grid row, together with the form's header fields, into one PrintPurchaseOrderInvoice
' record. It then loads a .repx layout from the report folder and either reuses an open preview
' tab, shows a new ReportForm, or prints that form and disposes it. The Preview menu item relies
' on SplitExpand, which the SplitButton2 dropdown handlers keep in step with whether the dropdown
' is open. Requisitions, sales orders, a scanned barcode and tab-separated clipboard text each
' append rows through UpdateRow, then CalculateRow and CalculateTotal refresh the amounts.
Imports System.Runtime.InteropServices
Imports ZENTAVIO.AlriVio
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit.API.Native
Imports LicenseManager
Imports IxroRel.Control

Partial Public Class PurchaseOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' PO overrides the number used as the report's InvoiceNo, and InvoiceFileName overrides the
    ''' default layout file name. With isPreview False the layout is printed straight away; with
    ''' True it is shown in a ReportForm tab.
    ''' </summary>
    Public Sub Print(ByVal isPreview As Boolean, Optional PO As String = Nothing, Optional ByVal InvoiceFileName As String = nothing)
        Dim ReportName = ""
        ' An explicit PO number wins; otherwise the number of the order being edited is used, and
        ' with neither of them ReportName stays empty.
        If PO IsNot Nothing Then
            ReportName = PO 
        Else

            If _EditedObject IsNot Nothing Then
                ReportName = _EditedObject.PurchaseOrderNo
            End If
        End If
        ' Reprint guard for real printing only. When the FastForm module is active for purchase
        ' orders and the stored order already has TotalPrint above zero, the authorization message
        ' is shown and nothing is printed. Previews skip this check.
        If Not isPreview Then
            If SQL.HasOtherModule(Query.OtherModuleItemTypes.FastForm, Query.ObjectTypes.PO) Then
                Dim poh = SQL.SelectObject(Of PurchaseOrder)(DbColumns.PurchaseOrderNo, ReportName, "")
                If poh IsNot Nothing Then
                    If poh.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(poh.PurchaseOrderID)
                        Return
                    End If
                End If
            End If
        End If

        ' One record is built per grid row. The report's data source is this flat list, so header
        ' values are copied into every record.
        Dim PoDetail As New List(Of PrintPurchaseOrderInvoice)
        Dim pi As PrintPurchaseOrderInvoice


        For Each row As DataGridViewRow In VDataGridView1.Rows
            ' The uncommitted new-row placeholder at the bottom of the grid is skipped.
            If row.IsNewRow Then Continue For
            pi = New PrintPurchaseOrderInvoice


            ' Row cells that are Nothing or blank become 0 or an empty string, so CDec below is
            ' only reached with non-blank text.
            If row.Cells(DiscountColumn.Index).Value Is Nothing Then
                pi.ItemsDiscount = "0"
            Else
                pi.ItemsDiscount = row.Cells(DiscountColumn.Index).Value.ToString
            End If


            ' Discount and tax come from header text boxes, not from the row, so they are the same
            ' in every record.
            If DiscountMultiTypeTextBox.Text.Trim = "" Then
                pi.Discount = "0"

            Else
                pi.Discount = DiscountMultiTypeTextBox.Text.Trim
            End If


            If DiscountValueMultiTypeTextBox.Text Is Nothing Then
                pi.DiscountValue = 0
            Else
                If DiscountValueMultiTypeTextBox.Text.Trim = "" Then
                    pi.DiscountValue = 0
                Else
                    pi.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
                End If
            End If


            ' GrandTotal, SubTotal, Rate and Freight are read with TextToDecimal without a blank
            ' check first.
            pi.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal

            If row.Cells(PriceColumn.Index).Value Is Nothing Then
                pi.Price = 0
            Else
                If row.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                    pi.Price = 0
                Else
                    pi.Price = CDec(row.Cells(PriceColumn.Index).Value)
                End If
            End If

            If row.Cells(SubTotalColumn.Index).Value Is Nothing Then
                pi.Total = 0
            Else
                If row.Cells(SubTotalColumn.Index).Value.ToString.Trim = "" Then
                    pi.Total = 0
                Else
                    pi.Total = CDec(row.Cells(SubTotalColumn.Index).Value)
                End If
            End If

            pi.Description = DescriptionMultiTypeTextBox.Text

            If row.Cells(ProductNameColumn.Index).Value Is Nothing Then

                pi.ProductName = ""
            Else
                If row.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then

                    pi.ProductName = ""
                Else
                    pi.ProductName = row.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If

            pi.SupplierName = SupplierMultiColumnComboBox.Text


            If row.Cells(ProductIDColumn.Index).Value Is Nothing Then

                pi.ProductNo = ""
            Else
                If row.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then

                    pi.ProductNo = ""
                Else
                    pi.ProductNo = row.Cells(ProductIDColumn.Index).Value.ToString
                End If
            End If

            If TaxMultiTypeTextBox.Text.Trim = "" Then
                pi.Tax = 0
            Else
                pi.Tax = TaxMultiTypeTextBox.TextToDecimal
            End If


            If TaxValueMultiTypeTextBox.Text.Trim = "" Then
                pi.TaxValue = 0
            Else
                pi.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
            End If


            If row.Cells(QtyColumn.Index).Value Is Nothing Then
                pi.Qty = 0
            Else
                If row.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                    pi.Qty = 0
                Else
                    pi.Qty = CDec(row.Cells(QtyColumn.Index).Value)
                End If
            End If

            If row.Cells(UnitColumn.Index).Value Is Nothing Then
                pi.UnitName = ""
            Else
                If row.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    pi.UnitName = ""
                Else
                    pi.UnitName = row.Cells(UnitColumn.Index).Value.ToString
                End If
            End If

            ' CBool of an empty cell (Nothing) gives False, so an unset checkbox prints as F.
            If CBool(row.Cells(IsTaxableColumn.Index).Value) = False Then
                pi.IsTaxable = "F"
            Else
                pi.IsTaxable = "T"
            End If

            pi.SubTotal = SubTotalMultiTypeTextBox.TextToDecimal


            ' Dates, terms, shipping, currency and the order number are repeated on each record so
            ' the layout can show them from any row.
            pi.OrderDate = PurchaseDateTimePicker.Value
            pi.PurchaseOrderID = PurchaseNoMultiTypeTextBox.Text
            pi.Terms = TermsMultiColumnComboBox.Text
            pi.ShippingTypeNo = FOBMultiColumnComboBox.Text
            pi.ShipmentNo = ShipViaMultiColumnComboBox.Text
            pi.ExpectedDate = ExpectedDateDateDateTimePicker.Value
            pi.Rate = RateMultiTypeTextBox.TextToDecimal
            pi.Currency = CurrencyMultiColumnComboBox.Text
            pi.Freght = FreightMultiTypeTextBox.TextToDecimal
            ' TotalPrint is only copied when an order is being edited; for a new order it keeps
            ' the record's default.
            If _EditedObject IsNot Nothing Then
                pi.TotalPrint = _EditedObject.TotalPrint
            End If
            PoDetail.Add(pi)
        Next
        Dim InvoicePath As String
        InvoicePath = ""

        ' Layout resolution uses the default PO layout name, replaced by InvoiceFileName when
        ' given. For example, Standard becomes Standard.repx and then ReportFolder\Standard.repx.
        ' A name already containing .repx in any letter case is left as is.
        If DefaultPOInvoice IsNot Nothing Then
            InvoicePath = DefaultPOInvoice.FileName
        End If

        If InvoiceFileName IsNot Nothing Then
            InvoicePath = InvoiceFileName
        End If

        If InStr(InvoicePath, ".repx", CompareMethod.Text) <= 0 Then
            InvoicePath &= ".repx"
        End If


        InvoicePath = ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & InvoicePath

        Dim fi = My.Computer.FileSystem.FileExists(InvoicePath)

        ' A missing layout file only shows a warning, and no form is created.
        If Not fi Then
            MessageBox.ShowReportNotFindWarning()
        Else

            ' HAC identifies an already open ReportForm and prefers the edited order's number over
            ' the text box.
            Dim HAC As String = PurchaseNoMultiTypeTextBox.Text
            If _EditedObject IsNot Nothing Then
                HAC = _EditedObject.PurchaseOrderNo
            End If

            ' Any open ReportForm whose InvoiceNo matches counts, whatever invoice type it was
            ' opened for.
            Dim _ReportForm = (From f In My.Application.OpenForms.OfType(Of ReportForm)()
                               Where f.InvoiceNo = HAC)


            ' An open report tab for the same number is simply brought forward for a preview. For
            ' printing, a fresh form is built from the current grid data.
            If _ReportForm.Count > 0 Then
                'Print Preview
                If isPreview = True Then
                    Dim af = _ReportForm.ToList(0)


                    MainForm.TabControl1.SelectForm(af)

                Else
                    Dim _PrintingRepotForm As New ReportForm
                    _PrintingRepotForm.InvoiceType = ReportForm.InvoiceTypes.PO
                    _PrintingRepotForm.IsInvoice = True
                    _PrintingRepotForm.InvoiceNo = ReportName
                    _PrintingRepotForm.ReportPath = InvoicePath
                    Dim _PrintingReport As New DevExpress.XtraReports.UI.XtraReport
                    _PrintingReport.LoadLayout(InvoicePath)
                    _PrintingReport.DataSource = PoDetail
                    _PrintingRepotForm.DocumentViewer1.DocumentSource = _PrintingReport

                    'Print Preview
                    If isPreview = True Then
                        ShowForm(_PrintingRepotForm, Nothing)
                        SelectForm(_PrintingRepotForm)

                    Else

                        ' For direct printing the temporary form is disposed right after
                        ' PrintReport, so it never appears as a tab.
                        _PrintingRepotForm.PrintReport()
                        _PrintingRepotForm.Dispose()
                    End If
                End If
            Else

                ' With no report tab open for this number, a ReportForm is built around a new
                ' XtraReport. Its layout is loaded from the file and its data source is the
                ' PoDetail list.
                Dim _PrintingRepotForm As New ReportForm
                _PrintingRepotForm.InvoiceType = ReportForm.InvoiceTypes.PO
                _PrintingRepotForm.IsInvoice = True
                _PrintingRepotForm.InvoiceNo = ReportName

                _PrintingRepotForm.ReportPath = InvoicePath
                Dim _PrintingReport As New DevExpress.XtraReports.UI.XtraReport
                _PrintingReport.LoadLayout(InvoicePath)
                _PrintingReport.DataSource = PoDetail
                _PrintingRepotForm.DocumentViewer1.DocumentSource = _PrintingReport


                'Print Preview
                If isPreview = True Then
                    ' For a preview the form goes to ShowForm and SelectForm, which keep it open,
                    ' so it is not disposed here.
                    ShowForm(_PrintingRepotForm, Nothing)
                    SelectForm(_PrintingRepotForm)
                Else
                    _PrintingRepotForm.PrintReport()
                    _PrintingRepotForm.Dispose()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' While SplitButton2's dropdown is open and the Preview item has sub-items, clicking it only
    ''' opens the submenu and no preview starts. Otherwise the click previews.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If Not (PreviewToolStripMenuItem.DropDownItems IsNot Nothing AndAlso PreviewToolStripMenuItem.DropDownItems.Count <> 0) Then
                Print(isPreview := True)
            End If
        Else
            Print(isPreview := True)
        End If

    End Sub

    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing

        ' SplitExpand is cleared on closing and set on opening, so the Preview handler can tell
        ' whether the click came from inside the open dropdown.
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened

        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Print(isPreview := False)
    End Sub

    ''' <summary>
    ''' These three buttons differ only in the two Boolean flags passed to Save.
    ''' </summary>
    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click

        Save(False, True)

    End Sub


    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub


    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    ''' <summary>
    ''' In the requisition picker, the current selection is passed as Source, and on OK it is
    ''' replaced by the checked numbers.
    ''' </summary>
    Private Sub BrowsePQToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowsePQToolStripMenuItem.Click
        Dim MF As New MultiSelectForm

        MF.BrowseType = MultiSelectForm.BrowseTypes.PQ
        MF.Source = _SelectedPQ

        If MF.ShowDialog = Windows.Forms.DialogResult.OK Then
            _SelectedPQ.Clear()
            _SelectedPQ.AddRange(MF.CheckedObjects.ToArray)
            ' Rows are appended for every selected requisition and rows already in the grid stay
            ' in place. Confirming the same requisition again therefore adds its lines again.
            For i = 0 To _SelectedPQ.Count - 1
                Dim no = _SelectedPQ(i)
                ' The stored procedure returns mixed objects, and OfType splits them into details,
                ' products, units and product details for UpdateRow.
                Dim objs = SQL.SelectLoadDetailUsingSP(Query.EnumSelectStoreProcedure.PurchaseRequisition, no, "")
                Dim details = objs.OfType(Of PurchaseRequisitionDetail).ToList
                Dim products = objs.OfType(Of Product).ToList
                Dim units = objs.OfType(Of ProductUnit).ToList
                Dim details2 = objs.OfType(Of ProductDetail).ToList

                For Each det In details
                    ' Rows.Add returns the new row's index, which UpdateRow and the cell writes
                    ' below both use.
                    Dim rows = VDataGridView1.Rows.Add()
                    Dim row = VDataGridView1.Rows.Item(rows)
                    Dim pro As Product = Nothing
                    If products IsNot Nothing Then
                        pro = products.Where(Function(p) p.ProductNo = det.ProductNo).FirstOrDefault
                    Else
                        'get product 
                        pro = SQL.SelectObject(Of Product)(DbColumns.ProductNo, det.ProductNo, "")
                    End If
                    UpdateRow(rows, pro, details2, units)

                    ' These cells are written after UpdateRow, so the requisition's quantity and
                    ' unit take precedence over what UpdateRow filled in.
                    row.Cells(PQNoColumn.Index).Value = det.PurchaseRequisitionNo
                    row.Cells(PQDetailNoColumn.Index).Value = det.PurchaseRequisitionDetailNo

                    row.Cells(QtyColumn.Index).Value = det.Qty
                    row.Cells(PurchaseRequisitionNoColumn.Index).Value = det.PurchaseRequisitionNo
                    row.Cells(PurchaseRequisitionDetailNoColumn.Index).Value = det.PurchaseRequisitionDetailNo

                    row.Cells(UnitColumn.Index).Value = det.UnitName
                    CalculateRow(row.Index)
                Next
            Next


            ' Totals are recomputed once, after all requisition rows have been added.
            CalculateTotal()
        End If
        ' MF is disposed on both the OK path and the cancel path.
        MF.Dispose()
    End Sub

    Private Sub SplitButton1_Click(sender As Object, e As EventArgs) Handles SplitButton1.Click

    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click

        ' A blank entry just clears the box and returns focus.
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
            Exit Sub
        End If
        ' Single quotes are removed because the barcode is placed inside quoted literals in the
        ' WHERE clause. That clause matches either the product ID or the barcode number.
        Dim barcode = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")


        Dim whereQuery = DbTable.Product & "." & DbColumns.ProductID & "='" & barcode & "' OR " & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & barcode & "'"
        whereQuery = SQL.ProductInQuery(whereQuery)
        Dim dT = SQL.SelectProduct(Query.EnumProductType.Faster, False, whereQuery, Nothing, Nothing, False)
        Dim rowindex As Integer
        ' Only the first matching product is added. With no match nothing is added, and the box is
        ' still cleared for the next scan.
        If dT.Rows.Count > 0 Then
            rowindex = VDataGridView1.Rows.Add
            UpdateRow(rowindex, dT.Rows(0), Nothing, Nothing)

        End If

        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Cancelling stops the grid from showing its default error dialog when a cell value cannot be
    ''' formatted or parsed.
    ''' </summary>
    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' After a supplier is created, the combo box is rebound so the new supplier is in its list
    ''' before it is selected.
    ''' </summary>
    Private Sub AddCustomerButton_Click(sender As Object, e As EventArgs) Handles AddCustomerButton.Click
        Dim sup = BISGlobalFunction.CreateNewSupplierDialog
        If sup IsNot Nothing Then
            Binding.BindSupplierToComboBox(SupplierMultiColumnComboBox, "")
            SupplierMultiColumnComboBox.SelectedValue = sup.SupplierNo
        End If
    End Sub

    Private Sub PurchaseNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles PurchaseNoMultiTypeTextBox.TextChanged

    End Sub

    Private Sub GetClipboardButton_Click(sender As Object, e As EventArgs) Handles GetClipboardButton.Click

        ' Splitting on CR and LF separately turns each CRLF into an extra empty entry, which the
        ' blank-line check below skips.
        Dim sep_char() As Char = {ControlChars.Cr, ControlChars.Lf}
        Dim lines() As String = Clipboard.GetText().Split(sep_char)

        ' All products, details and units are loaded once, before the loop, rather than per pasted
        ' line.
        Dim products = SQL.SelectTable(Of Product)(Nothing)
        Dim productDetails = SQL.SelectTable(Of ProductDetail)(Nothing)
        Dim productUnits = SQL.SelectTable(Of ProductUnit)(Nothing)

        For i As Integer = 0 To lines.Length - 1
            'Split line(s) by tabs into cells
            If lines(i).Trim <> "" Then
                ' Each line is expected to hold, in tab order, product ID, name, quantity, unit,
                ' price and discount. For example, A100, Widget, 5, BOX, 12.5 and an empty last
                ' cell give quantity 5, unit BOX, price 12.5 and discount 0.
                Dim cells = lines(i).Split(New Char() {ControlChars.Tab})
                Dim matchedProduct = (From p In products Where p.ProductID = cells(0).Trim).Select(Function(x) x).FirstOrDefault

                ' A line whose first cell, trimmed, matches no product ID is skipped without
                ' adding a row.
                If matchedProduct Is Nothing Then Continue For
                Dim row As Integer = VDataGridView1.Rows.Add
                Dim r = VDataGridView1.Rows(row)
                r.Cells(ProductIDColumn.Index).Value = cells(0)
                UpdateRow(row, matchedProduct, productDetails, productUnits)
                ' Price and discount are reset to 0 after UpdateRow, so only values pasted in the
                ' fifth and sixth cells set them.
                r.Cells(PriceColumn.Index).Value = 0
                r.Cells(DiscountColumn.Index).Value = 0

                r.Cells(ProductIDColumn.Index).Value = cells(0)

                If cells.Length > 1 Then
                    ' The pasted name is not used; the product's own name is shown instead.
                    r.Cells(ProductNameColumn.Index).Value = matchedProduct.ProductName
                    If cells.Length > 2 Then

                        r.Cells(QtyColumn.Index).Value = cells(2)
                        If cells.Length > 3 Then
                            Dim cb = DirectCast(r.Cells(UnitColumn.Index), DataGridViewComboBoxCell)

                            ' The unit cell's list is searched for the pasted unit name for this
                            ' product. An unknown unit is inserted at the top with a conversion
                            ' value of 1 and selected.
                            Dim units As List(Of ProductUnit) = cb.DataSource
                            Dim unitScripts = units.Where(Function(p) p.ProductNo = matchedProduct.ProductNo And p.UnitName = cells(3)).Select(Function(x) x)
                            If unitScripts.Count = 0 Then

                                Dim mi As New ProductUnit
                                mi.ProductNo = matchedProduct.ProductNo
                                mi.UnitName = cells(3)
                                mi.ConvertionValue = 1
                                units.Insert(0, mi)
                                cb.Value = mi.UnitName
                                cb.DataSource = units

                            Else

                                cb.Value = unitScripts(0).UnitName
                                cb.DataSource = units
                            End If


                            If cells.Length > 4 Then
                                If cells(4).Trim = "" Then
                                    r.Cells(PriceColumn.Index).Value = 0
                                Else
                                    r.Cells(PriceColumn.Index).Value = cells(4)
                                End If

                                If cells.Length > 5 Then
                                    If cells(5).Trim = "" Then
                                        r.Cells(DiscountColumn.Index).Value = 0

                                    Else
                                        r.Cells(DiscountColumn.Index).Value = cells(5)

                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
                ' Row and total amounts are recalculated after every pasted line.
                CalculateRow(row)
                CalculateTotal()
                cells = Nothing
            End If
        Next i

        lines = Nothing

    End Sub

    ''' <summary>
    ''' The sales order picker works like the requisition browse, but each row's quantity is what is
    ''' still left to order.
    ''' </summary>
    Private Sub BrowseSOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowseSOToolStripMenuItem.Click
        Dim MF As New MultiSelectForm

        MF.BrowseType = MultiSelectForm.BrowseTypes.SONoIndent
        MF.Source = _SelectedSO

        If MF.ShowDialog = Windows.Forms.DialogResult.OK Then
            _SelectedSO.Clear()
            _SelectedSO.AddRange(MF.CheckedObjects.ToArray)
            For i = 0 To _SelectedSO.Count - 1
                Dim no = _SelectedSO(i)
                Dim objs = SQL.SelectLoadDetailUsingSP(Query.EnumSelectStoreProcedure.SalesOrder, no, "")
                Dim details = objs.OfType(Of SalesOrderDetail).ToList
                Dim inheritDetail = SQL.SelectInherit(EnumSelectInheritType.SOIndentItemView, " WHERE " & DbTable.SalesOrder & "." & DbColumns.SalesOrderNo & "='" & Replace(no, "'", "''") & "'", False)

                Dim snList As List(Of ProductSerialNumberInherit) = objs.OfType(Of ProductSerialNumberInherit).ToList


                Dim products = objs.OfType(Of Product).ToList
                Dim units = objs.OfType(Of ProductUnit).ToList
                Dim details2 = objs.OfType(Of ProductDetail).ToList

                For Each det In details

                    ' The remaining quantity is TotalQty minus QtyShipped, minus POQty when
                    ' present. For example, TotalQty 10, QtyShipped 3 and POQty 4 give 3, and with
                    ' no POQty they give 7. A zero or negative result skips the line. When Qty
                    ' equals QtyShipped this calculation is bypassed and the row is added with
                    ' quantity 0.
                    Dim pqty As Decimal = 0
                    If det.Qty <> det.QtyShipped Then

                        Dim resternqty = det.TotalQty - det.QtyShipped

                        If det.POQty.HasValue Then
                            resternqty = det.TotalQty - (det.QtyShipped + det.POQty.Value)
                        End If

                        If resternqty > 0 Then
                            pqty = resternqty
                        Else

                            Continue For
                        End If


                    End If

                    Dim rows = VDataGridView1.Rows.Add()
                    Dim row = VDataGridView1.Rows.Item(rows)
                    Dim pro As Product = Nothing
                    If details2 IsNot Nothing Then
                        pro = products.Where(Function(p) p.ProductNo = det.ProductNo).FirstOrDefault
                    Else
                        'get product 
                        pro = SQL.SelectObject(Of Product)(DbColumns.ProductNo, det.ProductNo, "")
                    End If
                    UpdateRow(rows, pro, details2, units)

                    ' The sales order and detail numbers are kept on the row, and the remaining
                    ' quantity and unit override what UpdateRow set.
                    row.Cells(SONoColumn.Index).Value = det.SalesOrderNo
                    row.Cells(SODetailNoColumn.Index).Value = det.SalesOrderDetailNo

                    row.Cells(QtyColumn.Index).Value = pqty


                    row.Cells(UnitColumn.Index).Value = det.UnitName
                    CalculateRow(row.Index)
                Next
            Next


            ' Totals are recomputed once, after all sales order rows have been added.
            CalculateTotal()
        End If
        MF.Dispose()
    End Sub
End Class
