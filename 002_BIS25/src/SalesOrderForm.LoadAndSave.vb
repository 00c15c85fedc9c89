' Loads, displays, recalculates and saves a sales order on this form. On Load the lookup lists,
' grid column types and permission-dependent buttons are set up. LoadData (edit) or LoadLogData (a
' logged snapshot) then fill the header through LoadHeader and the lines through LoadDetails,
' which adds each line with LoadDetail and UpdateRow. CalculateRow works out one line's discount
' value, subtotal and tax, and CalculateTotal sums the lines into the header totals, so a line
' must be recalculated before the total is. Save checks the header, numbers the lines through
' ConvertRowToObject and hands the order, its serials and its combinations to one save call,
' deleting the stored copy first when editing. Grid rows carry shared state: the row Tag holds the
' stored detail, the ProductID cell Tag the Product, the SerialNumber cell Tag the serial list or
' combination table, and the Parent cell the parent row.
Imports DevExpress.XtraEditors.Filtering
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.Tools
Imports DevExpress.XtraEditors
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository


Partial Public Class SalesOrderForm
    Inherits XtraForm

    ''' <summary>
    ''' Appends one grid row for a stored order line and returns it. The product defaults come
    ''' first, and the line's stored values then overwrite them. IsParent is True for top-level
    ''' lines; a child line also gets SetRowVisibility with its own product. SNList must not be
    ''' Nothing for serial- or expiry-controlled products, because it is queried directly.
    ''' </summary>
    Private Function LoadDetail(ByVal sd As SalesOrderDetail, ByVal dtcomb As DataTable, ByVal SNList As List(Of ProductSerialNumberInherit), ByVal ProductList As List(Of Product), ByVal ProductUnitlist As List(Of ProductUnit), ByVal ProductDetailList As List(Of ProductDetail), ByVal IsParent As Boolean) As DataGridViewRow
        Dim p As Product
        Dim row As DataGridViewRow
        Dim i As Integer = VDataGridView1.Rows.Add()
        row = VDataGridView1.Rows(i)
        ' The stored detail stays on the row so that ConvertRowToObject can carry its QtyShipped
        ' into the re-saved line.
        row.Tag = sd
        ' Once anything has shipped against the line, its product can no longer be swapped.
        If sd.QtyShipped > 0 Then row.Cells(ProductIDColumn.Index).ReadOnly = True
        p = Nothing
        ' LoadDetails always passes Nothing here, so each line's product is read from the database
        ' one by one.
        If ProductList Is Nothing Then
            p = SQL.SelectObject(Of Product)(DbColumns.ProductNo, sd.ProductNo)
        Else
            p = (From x In ProductList Where x.ProductNo = sd.ProductNo Select x).FirstOrDefault
        End If
        If Not IsParent AndAlso p IsNot Nothing Then SetRowVisibility(p, row)
        ' AddDetail is False, so a stored bundle does not regenerate its components here; they
        ' arrive as their own stored child lines. UpdateRow also sets a default price, name, unit
        ' and warehouse, which the assignments below replace with the saved ones.
        UpdateRow(i, p, ProductList, ProductUnitlist, ProductDetailList, False)
        row.Cells(DetailNoColumn.Index).Value = sd.SalesOrderDetailNo
        row.Cells(IsTaxableColumn.Index).Value = sd.IsTaxable
        row.Cells(UnitColumn.Index).Value = sd.UnitName
        row.Cells(ProductNameColumn.Index).Value = sd.ProductName
        row.Cells(PriceColumn.Index).Value = sd.Price
        row.Cells(DiscountColumn.Index).Value = sd.Discount
        row.Cells(SubTotalColumn.Index).Value = sd.Total
        row.Cells(DiscountValueColumn.Index).Value = sd.DiscountValue
        row.Cells(QtyColumn.Index).Value = sd.Qty
        row.Cells(QtyReceivedColumn.Index).Value = sd.QtyShipped
        row.Cells(IsClosedColumn.Index).Value = sd.IsClosed
        row.Cells(SalesQuotationNoColumn.Index).Value = sd.SalesQuotationNo
        row.Cells(SalesQuotationDetailNoColumn.Index).Value = sd.SalesQuotationDetailNo
        row.Cells(WarehouseColumn.Index).Value = sd.WarehouseNo
        ' A line without a purchase-order quantity shows 0 rather than an empty cell.
        If sd.POQty IsNot Nothing Then row.Cells(POQtyColumn.Index).Value = sd.POQty Else row.Cells(POQtyColumn.Index).Value = 0
        If sd.CancelIndentDate IsNot Nothing Then row.Cells(CancelDateColumn.Index).Value = sd.CancelIndentDate
        If sd.QtyShipped > 0 Then row.Cells(ProductNoColumn.Index).ReadOnly = True
        row.Cells(WeightColumn.Index).Value = sd.Weight
        row.Cells(LengthColumn.Index).Value = sd.Length
        row.Cells(WidthColumn.Index).Value = sd.Width
        row.Cells(HeightColumn.Index).Value = sd.Height
        ' Recomputes the discount value and subtotal from the stored price, quantity and discount.
        ' The stored Total just written is therefore replaced by the calculated value.
        CalculateRow(i)
        ' Without a product there is no control type, so no serial or combination data is
        ' attached.
        If p Is Nothing Then Return row
        If p.ProductControlTypeNo = EnumProductControlType.ExpControl Or p.ProductControlTypeNo = EnumProductControlType.SNControl Then
            ' A serial row belongs to this line only if its product, order number and detail
            ' number all match.
            Dim tmp As List(Of ProductSerialNumberInherit) = (From sn In SNList Where sn.ProductNo = sd.ProductNo And sn.RefNo = sd.SalesOrderNo And sn.DetailNo = sd.SalesOrderDetailNo Select sn).ToList

            row.Cells(SerialNumberColumn.Index).Tag = tmp
            ' AllRowSN collects the serials of every loaded line, which is why LoadDetails clears
            ' it before reloading.
            If tmp IsNot Nothing Then AllRowSN.AddRange(tmp)
        ElseIf p.ProductControlTypeNo = EnumProductControlType.Combination Then
            ' The detail number is quoted inside the DataTable filter expression, so this only
            ' matches on text equality of that column.
            Dim dr() As DataRow = dtcomb.Select(DbColumns.SalesOrderDetailNo & "='" & sd.SalesOrderDetailNo & "'")
            ' Only lines that have combination rows get a table in the Tag; CopyToDataTable gives
            ' the row its own copy of the matching rows.
            If dr.Length > 0 Then row.Cells(SerialNumberColumn.Index).Tag = dr.CopyToDataTable
            dr = Nothing
        End If
        Return row
    End Function
    Private Sub WarehouseTransferForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()

        SetFormIcon(Me)
        ' Fetches all seven lookup tables in one call as a mixed object list; each binding below
        ' picks its own type out with OfType.
        Dim objs As List(Of Object) = SQL.SelectTable(Of Customer, Currency, Term, ShippingType, Shipment, Salesman, Warehouse)()
        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.AllowValidateSalesOrder)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible

        Dim IsView As Boolean = True
        If SQL.HasOtherModule(OtherModuleItemTypes.LockPreview) Then
            IsView = False
        End If
        ' Preview and print stay enabled for a new order, for an unvalidated order, or when that
        ' other-module right is held. Otherwise a validated order disables them, as does the
        ' LockPreview right above.
        If EditedObject Is Nothing OrElse SQL.HasOtherModule(OtherModuleItemTypes.BolehPreviewPrintDataYangSudahValidasi) OrElse Not _EditedObject.HasValidate Then
        Else
            IsView = False
        End If

        PreviewToolStripMenuItem.Enabled = IsView
        PrintToolStripMenuItem.Enabled = IsView
        

        PurchaseDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockSalesOrderDate)
        Binding.BindCustomerToComboBox(CustomerMultiColumnComboBox, objs.OfType(Of Customer).ToList)
        Binding.BindCurrencyToComboBox(CurrencyMultiColumnComboBox, objs.OfType(Of Currency).ToList)
        Binding.BindTermsToComboBox(TermsMultiColumnComboBox, objs.OfType(Of Term).ToList)
        Binding.BindShippingTypeToComboBox(FOBMultiColumnComboBox, objs.OfType(Of ShippingType).ToList)
        Binding.BindShipmentToComboBox(ShipViaMultiColumnComboBox, objs.OfType(Of Shipment).ToList)
        Binding.BindSalesmanToComboBox(SalesManNoMultiColumnComboBox, objs.OfType(Of Salesman).ToList)
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox)
        ' A new order defaults to the logged-in user's branch. Whether the user may change it is
        ' decided on the next line.
        If _State = StatusForm.Add Then BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo

        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInSalesOrder)


        
        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = objs.OfType(Of Warehouse).ToList

        ' Typed columns let CalculateRow and ConvertRowToObject read cell values as Decimal and
        ' Date, and let DecimalFormat apply to the displayed text.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat

        QtyReceivedColumn.ValueType = GetType(Decimal)
        QtyReceivedColumn.DefaultCellStyle.Format = DecimalFormat

        PriceColumn.ValueType = GetType(Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat
        
        SubTotalColumn.ValueType = GetType(Decimal)
        SubTotalColumn.DefaultCellStyle.Format = DecimalFormat

        POQtyColumn.ValueType = GetType(Decimal)
        POQtyColumn.DefaultCellStyle.Format = DecimalFormat
           
        CancelDateColumn.ValueType = GetType(Date)
        CancelDateColumn.DefaultCellStyle.Format = MySettings.DateFormat


        WeightColumn.ValueType = GetType(Decimal)
        WeightColumn.DefaultCellStyle.Format = DecimalFormat

        LengthColumn.ValueType = GetType(Decimal)
        LengthColumn.DefaultCellStyle.Format = DecimalFormat

        WidthColumn.ValueType = GetType(Decimal)
        WidthColumn.DefaultCellStyle.Format = DecimalFormat

        HeightColumn.ValueType = GetType(Decimal)
        HeightColumn.DefaultCellStyle.Format = DecimalFormat

        ' These defaults are set before LoadData, so an edited order's stored terms and rate
        ' replace them.
        TermsMultiColumnComboBox.SelectedIndex = 0
        RateMultiTypeTextBox.Text = "1"

        ' Only the edit state shows the PO quantity and cancel date columns. LoadData then also
        ' decides whether Save stays enabled.
        If _State = StatusForm.Edit Then
            POQtyColumn.Visible = True
            CancelDateColumn.Visible = True
            If _EditedObject IsNot Nothing Then LoadData(_EditedObject)
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' In view mode the logged old object, stored as XML, is turned back into the
                    ' list of objects it was saved from, and the screen is rebuilt from that
                    ' snapshot.
                    Dim obj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(obj)
                End If
            End If
            ' A logged snapshot can be looked at but never saved or continued from.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False

        Else
            ' A new order gets a proposed ID here. Save checks it again, because another user may
            ' take it in the meantime.
            PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesOrder, DbColumns.SalesOrderID, PrimaryColumns.StrSalesOrderNo)
        End If
        ClosePOCheckBox.Visible = SQL.HasOtherModule(_allowCloseSOOtherModule)
        ShowType = MySettings.ShowItemDetailType
        ' Applies the user's item-detail display setting to the grid's columns after all data is
        ' loaded.
        DatagridviewShowColumn(ShowType)

        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()
    End Sub
    ''' <summary>
    ''' Picks the default sales-order print template and, when there is a choice, lists every
    ''' template under the Preview menu.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim AllInv = SQL.AllInvoiceTemplate

        If AllInv IsNot Nothing AndAlso AllInv.Count > 0 Then
            Dim SOInv = (From inv In AllInv Where inv.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesOrder Select inv).ToList
            If SOInv IsNot Nothing AndAlso SOInv.Count > 0 Then
                ' The template flagged IsDefault wins; if none is flagged, the first sales-order
                ' template is used. With no templates at all DefaultSOInvoice keeps its previous
                ' value.
                DefaultSOInvoice = (From inv In SOInv Where inv.IsDefault = True Select inv).FirstOrDefault
                If DefaultSOInvoice Is Nothing Then DefaultSOInvoice = SOInv(0)
                ' A single template needs no submenu; the Preview item itself is used.
                If SOInv.Count > 1 Then
                    For Each inv In SOInv
                        Dim Purchase = New ToolStripMenuItem(inv.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        ' The template's file name is stored in the menu item's Name so that the
                        ' click handler can read it back from the sender.
                        Purchase.Name = inv.FileName
                        Purchase.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(Purchase)
                    Next

                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles every template menu item added in AddPriviewFileName and previews with the file name
    ''' kept in the item's Name.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim fname As ToolStripMenuItem = sender

        Print(True, Nothing, fname.Name)
    End Sub
    ''' <summary>
    ''' Sets the window caption from the new status; every status other than Add and View, including
    ''' Edit, shows the edit caption.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As System.Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Text = "SO [Baru]"
        ElseIf e = StatusForm.View Then
            Text = "SO [View]"
        Else
            Text = "SO [Ubah]"
        End If

    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' A Cancel result tells the caller that nothing was saved; Save sets OK instead.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True when the list holds an order whose SalesOrderNo equals the number text box and
    ''' whose branch equals the selected branch. An empty list gives False.
    ''' </summary>
    Private Function CheckCode(ByVal List As List(Of SalesOrder)) As Boolean
        Dim r = (From x In List Where x.SalesOrderNo = PurchaseNoMultiTypeTextBox.Text And x.BranchNo = BranchMultiColumnComboBox.SelectedValue Select x)
        If r.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Works out one line's discount value, subtotal and, when the order is taxable, tax value from
    ''' the row's own cells. Empty cells count as 0 (the discount as an empty string). Example: qty
    ''' 2, price 100 and a discount value of 10 give 2 × (100 − 10) = 180. With a weight-based
    ''' product and weight 1.5 that becomes 270.
    ''' </summary>
    Private Sub CalculateRow(ByVal RowIndex As Integer)
        Dim row As DataGridViewRow = VDataGridView1.Rows(RowIndex)
        Dim discp As String = ""
        Dim price As Decimal = 0
        Dim qty As Decimal = 0
        If row.Cells(DiscountColumn.Index).Value IsNot Nothing Then
            discp = row.Cells(DiscountColumn.Index).Value.ToString
        End If
        If row.Cells(PriceColumn.Index).Value IsNot Nothing Then
            If row.Cells(PriceColumn.Index).Value.ToString <> "" Then
                price = row.Cells(PriceColumn.Index).Value
            End If
        End If
        If row.Cells(QtyColumn.Index).Value IsNot Nothing Then
            If row.Cells(QtyColumn.Index).Value.ToString <> "" Then
                qty = row.Cells(QtyColumn.Index).Value
            End If
        End If
        ' How the discount text becomes an amount is left to Query.GetDiscountValue; the result is
        ' a per-unit reduction, since it is subtracted from the price before multiplying by qty.
        Dim discval As Decimal = Query.GetDiscountValue(discp, price)
        row.Cells(DiscountValueColumn.Index).Value = discval
        Dim subt As Decimal = qty * (price - discval)
        ' The calculation method lives on the Product that UpdateRow put in the ProductID cell
        ' Tag. Rows without a product keep the plain qty × net price.
        If row.Cells(ProductIDColumn.Index).Tag IsNot Nothing Then
            Dim p As Product = row.Cells(ProductIDColumn.Index).Tag
            ' A weight-priced line without a weight totals 0 instead of falling back to qty ×
            ' price.
            If p.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceWeight Then
                If row.Cells(WeightColumn.Index).Value IsNot Nothing AndAlso row.Cells(WeightColumn.Index).Value.ToString <> "" Then
                    subt = subt * row.Cells(WeightColumn.Index).Value
                Else
                    subt = 0
                End If
            ElseIf p.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceDimension Then
                ' Any missing dimension stays 0, so the product of the three, and with it the
                ' subtotal, becomes 0. Example: 180 × 2 × 3 × 0.5 = 540; with no height it is 0.
                Dim l As Decimal = 0
                Dim w As Decimal = 0
                Dim h As Decimal = 0
                If row.Cells(LengthColumn.Index).Value IsNot Nothing AndAlso row.Cells(LengthColumn.Index).Value.ToString <> "" Then
                    l = row.Cells(LengthColumn.Index).Value
                End If
                If row.Cells(WidthColumn.Index).Value IsNot Nothing AndAlso row.Cells(WidthColumn.Index).Value.ToString <> "" Then
                    w = row.Cells(WidthColumn.Index).Value
                End If
                If row.Cells(HeightColumn.Index).Value IsNot Nothing AndAlso row.Cells(HeightColumn.Index).Value.ToString.Trim <> "" Then
                    h = row.Cells(HeightColumn.Index).Value
                End If
                subt = subt * l * w * h
            ElseIf p.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceDimensionWeight Then
                Dim l As Decimal = 0
                Dim w As Decimal = 0
                Dim h As Decimal = 0
                If row.Cells(LengthColumn.Index).Value IsNot Nothing AndAlso row.Cells(LengthColumn.Index).Value.ToString <> "" Then
                    l = row.Cells(LengthColumn.Index).Value
                End If
                If row.Cells(WidthColumn.Index).Value IsNot Nothing AndAlso row.Cells(WidthColumn.Index).Value.ToString <> "" Then
                    w = row.Cells(WidthColumn.Index).Value
                End If
                If row.Cells(HeightColumn.Index).Value IsNot Nothing AndAlso row.Cells(HeightColumn.Index).Value.ToString.Trim <> "" Then
                    h = row.Cells(HeightColumn.Index).Value
                End If
                If row.Cells(WeightColumn.Index).Value IsNot Nothing AndAlso row.Cells(WeightColumn.Index).Value.ToString <> "" Then
                    subt = subt * row.Cells(WeightColumn.Index).Value
                Else
                    subt = 0
                End If
                subt = subt * l * w * h
            End If
        End If
        row.Cells(SubTotalColumn.Index).Value = subt
        ' The tax value is only written while the order is taxable. Unchecking leaves old line tax
        ' values in place, but CalculateTotal then ignores them.
        If IsTaxableCheckBox.Checked Then
            Dim tax As Decimal = 0
            If TaxMultiTypeTextBox.Text.Trim <> "" Then
                tax = TaxMultiTypeTextBox.TextToDecimal
            End If
            If row.Cells(IsTaxableColumn.Index).Value Then
                ' Line tax is the percentage of the line subtotal. Example: subtotal 540 at 10%
                ' gives 54. It is not reduced by the header discount, unlike the tax in
                ' CalculateTotal.
                row.Cells(TaxValueColumn.Index).Value = (subt * tax) / 100
            Else
                row.Cells(TaxValueColumn.Index).Value = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sums the line subtotals into the header. It reads SubTotalColumn, so CalculateRow must have
    ''' run for a changed line first.
    ''' </summary>
    Private Sub CalculateTotal()

        Dim total As Decimal = 0
        Dim total_tax As Decimal = 0
        Dim taxp As Decimal = 0
        Dim freight As Decimal = 0
        If TaxMultiTypeTextBox.Text.Trim <> "" Then
            taxp = TaxMultiTypeTextBox.TextToDecimal
        End If
        If FreightMultiTypeTextBox.Text.Trim <> "" Then
            freight = FreightMultiTypeTextBox.TextToDecimal
        End If
        ' With no rows at all, the subtotal and grand total both show just the freight.
        If VDataGridView1.Rows.Count > 0 Then

            For Each row As DataGridViewRow In VDataGridView1.Rows
                ' The grid's empty new-row placeholder holds no line and is skipped.
                If row.IsNewRow Then Continue For
                Dim subt As Decimal = 0
                Dim tax As Decimal = 0
                If row.Cells(SubTotalColumn.Index).Value IsNot Nothing Then
                    If row.Cells(SubTotalColumn.Index).Value.ToString.Trim <> "" Then
                        subt = row.Cells(SubTotalColumn.Index).Value
                        total = total + subt
                    End If
                End If
                ' Header tax is charged on each line after the header discount applied to that
                ' line. Example at 10% tax: a taxable line of 100, where the discount function
                ' returns 10, gives 9 tax; an untaxed line of 50 adds none.
                Dim amount = subt - BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, subt)
                If row.Cells(IsTaxableColumn.Index).Value Then
                    tax = (amount * taxp) / 100
                Else
                    tax = 0
                End If
                total_tax = total_tax + tax

            Next
            SubTotalMultiTypeTextBox.Text = total.ToString(DecimalFormat)
            If IsTaxableCheckBox.Checked Then
                ' A taxable order with no percentage typed and no tax shows an empty tax value
                ' rather than 0.
                If total_tax = 0 And TaxMultiTypeTextBox.Text.Trim = "" Then
                    TaxValueMultiTypeTextBox.Text = ""
                    total_tax = 0
                Else
                    TaxValueMultiTypeTextBox.Text = total_tax.ToString(DecimalFormat)
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                total_tax = 0
            End If

            ' Continuing the example with freight 5, if the discount function returns 15 on the
            ' total of 150, the grand total is 150 − 15 + 9 + 5 = 149.
            Dim discval As Decimal = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, total)
            ' The discount value box is not overwritten while it has focus, so a value being typed
            ' there is not replaced mid-edit.
            If Not DiscountValueMultiTypeTextBox.Focused Then
                DiscountValueMultiTypeTextBox.Text = discval.ToString(DecimalFormat)
            End If
            GrandTotalMultiTypeTextBox.Text = (total - discval + total_tax + freight).ToString(DecimalFormat)
        Else
            SubTotalMultiTypeTextBox.Text = freight.ToString(DecimalFormat)
            GrandTotalMultiTypeTextBox.Text = freight.ToString(DecimalFormat)
            If IsTaxableCheckBox.Checked Then
                TaxValueMultiTypeTextBox.Text = total_tax.ToString(DecimalFormat)
            Else
                TaxValueMultiTypeTextBox.Text = ""
            End If

        End If

    End Sub



    ''' <summary>
    ''' Fills a grid row from a product (an object, a DataRow or a DataRowView) at the product's
    ''' sales price in the form's currency; Nothing clears the row. With AddDetail a bundle (type 6)
    ''' gets its components as locked child rows, priced 0, and counts as one.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal productlist As List(Of Product),
                          ByVal productunit As List(Of ProductUnit), ByVal productdet As List(Of ProductDetail), ByVal AddDetail As Boolean)
        ' The product can arrive as a database row, a bound row view or an object. Any other type,
        ' including Nothing, leaves p Nothing and clears the row below.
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
        ' Parent and component links are cleared on every call, so a row that is given another
        ' product does not keep a stale bundle link. Bundle expansion sets them again for child
        ' rows.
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
            ' For these types the quantity is locked when the product has any control type,
            ' because the serial, expiry or combination selection decides it.
            row.Cells(QtyColumn.Index).ReadOnly = p.ProductControlTypeNo <> EnumProductControlType.NoControl
            row.Cells(WarehouseColumn.Index).ReadOnly = False
        Else
            row.Cells(QtyColumn.Index).ReadOnly = False
            row.Cells(WarehouseColumn.Index).ReadOnly = True
            row.Cells(QtyColumn.Index).Value = 1
        End If
        ' A bundle row's product is locked once set, because its component rows are tied to it
        ' through the Parent cell.
        If p.ProductTypeNo = EnumProductType.Group Then row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(ProductNoColumn.Index).Value = p.ProductNo
        row.Cells(ProductIDColumn.Index).Value = p.ProductID
        row.Cells(ProductIDColumn.Index).Tag = p
        row.Cells(ProductNameColumn.Index).Value = p.ProductName
        row.Cells(WarehouseColumn.Index).Value = p.WarehouseNo
        ' A dimension or weight is only replaced when the product defines it; otherwise the cell
        ' keeps its current value.
        If p.Weight IsNot Nothing Then row.Cells(WeightColumn.Index).Value = p.Weight
        If p.Length IsNot Nothing Then row.Cells(LengthColumn.Index).Value = p.Length
        If p.Width IsNot Nothing Then row.Cells(WidthColumn.Index).Value = p.Width
        If p.Height IsNot Nothing Then row.Cells(HeightColumn.Index).Value = p.Height

        ' The product's own unit is offered first with conversion 1, ahead of its extra units.
        If p.Unit Is Nothing Then p.Unit = ""
        Dim units As List(Of ProductUnit)
        If productunit Is Nothing Then
            units = SQL.SelectProductUnitByProductNo(p.ProductNo, "")
        Else
            units = (From u In productunit Where u.ProductNo = p.ProductNo Select u).ToList
        End If
        ' The product's own unit is added in memory at the head of the list. An empty unit is
        ' shown as three spaces so the combo box has an entry; the cell itself is then left empty
        ' and locked.
        units.Insert(0, New ProductUnit With {.ProductNo = p.ProductNo, .UnitName = If(p.Unit.Trim = "", Space(3), p.Unit), .ConvertionValue = 1})
        cellunit.DisplayMember = DbColumns.UnitName
        cellunit.ValueMember = DbColumns.UnitName
        cellunit.DataSource = units
        ' Empty units are compared after Trim, so a unit made only of spaces counts as none.
        cellunit.Value = If(p.Unit.Trim = "", Nothing, p.Unit)
        cellunit.ReadOnly = p.Unit.Trim = ""
        ' The price of the product's own unit, as CellValidated sets it when the unit changes.
        If RateMultiTypeTextBox.TextToDecimal <> 0 Then row.Cells(PriceColumn.Index).Value = p.SalesPrice / RateMultiTypeTextBox.TextToDecimal

        ' Only bundles expand, and only when AddDetail is True, which LoadDetail never passes, so
        ' stored orders do not get duplicate components.
        If p.ProductTypeNo = EnumProductType.Group AndAlso AddDetail Then
            Dim parts As List(Of ProductDetail)
            If productdet Is Nothing Then
                parts = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "={0}", New Object() {p.ProductNo})
            Else
                parts = (From d In productdet Where d.ProductNo = p.ProductNo Select d).ToList
            End If
            For Each d In parts
                Dim part As ProductDetail = d
                ' Each component is appended at the end of the grid, so it sits directly under its
                ' bundle only when the bundle row is itself the last row.
                Dim idx As Integer = VDataGridView1.Rows.Add
                Dim child As Product
                If productlist Is Nothing Then
                    child = SQL.SelectObject(Of Product)(DbColumns.ProductNo, part.ItemNo, "")
                Else
                    child = productlist.FirstOrDefault(Function(b) b.ProductNo = part.ItemNo)
                End If
                ' The component is filled by the same routine with AddDetail True, so a component
                ' that is itself a bundle expands its own parts too.
                UpdateRow(idx, child, productlist, productunit, productdet, True)
                Dim drow As DataGridViewRow = VDataGridView1.Rows(idx)
                For Each c In {ProductIDColumn, QtyColumn, PriceColumn, UnitColumn, DiscountColumn, WarehouseColumn, IsTaxableColumn}
                    drow.Cells(c.Index).ReadOnly = True
                Next
                ' Components cost nothing on their own; the bundle line carries the price.
                drow.Cells(PriceColumn.Index).Value = 0
                drow.Cells(QtyColumn.Index).Value = part.Qty
                ' The Parent cell holds the bundle's grid row object itself. ConvertRowToObject
                ' reads that row's detail number to link the saved child line, and Save uses this
                ' cell to tell children from top-level lines.
                drow.Cells(ParentColumn.Index).Value = row
                drow.Cells(ProductDetailColumn.Index).Value = part
                drow.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ' A component takes its warehouse from the bundle line, not from its own product
                ' default.
                drow.Cells(WarehouseColumn.Index).Value = row.Cells(WarehouseColumn.Index).Value
                ' Visibility follows the bundle's product, not the component's.
                SetRowVisibility(p, drow)
            Next
            ' A bundle always counts as one; the component quantities come from the product
            ' detail.
            row.Cells(QtyColumn.Index).Value = 1
        End If
    End Sub

    ''' <summary>
    ''' Shows a saved sales order. Save and Next follow the update right; a validated order is
    ''' saved again only by its validator or a user with the other-module right, as on the quotation.
    ''' </summary>
    Private Sub LoadData(ByVal obj As SalesOrder)
        Dim canSave As Boolean = SQL.CanUpdate(ModuleItemTypes.SalesOrder)
        ' The validator may always re-save their own order (name compared ignoring case, with no
        ' validator counting as an empty name). Anyone else needs the other-module right.
        If canSave AndAlso obj.HasValidate AndAlso If(obj.ValidateBy, "").ToUpper <> SQL.LoginUser.UserName.ToUpper Then
            canSave = SQL.HasOtherModule(ModuleItemTypes.SalesOrder, ObjectTypes.Form)
        End If
        SaveButton.Enabled = canSave
        NextButton.Enabled = SaveButton.Enabled
        SavePrintToolStripMenuItem.Enabled = SaveButton.Enabled
        LoadHeader(obj)

        Dim soNo As String = obj.SalesOrderNo
        ' Loads the order lines, the combination rows and, line by line, the serial numbers.
        ' LoadDetails then matches them to lines by detail number.
        Dim details As List(Of SalesOrderDetail) = SQL.SelectTable(Of SalesOrderDetail)(DbColumns.SalesOrderNo & "={0}", New Object() {soNo})
        ' The order number is passed as an SQL parameter rather than built into the filter text.
        Dim dtcomb As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesOrderCombinationView, " WHERE " & DbTable.SalesOrder & "." & DbColumns.SalesOrderNo & "=@No", New List(Of System.Data.Common.DbParameter) From {New System.Data.SqlClient.SqlParameter("@No", soNo)}, False)
        Dim snlist As New List(Of ProductSerialNumberInherit)
        For Each d In details
            Dim sn As List(Of ProductSerialNumberInherit) = SQL.SelectSerialNumberBySODetailNo(d.SalesOrderDetailNo)
            If sn IsNot Nothing Then snlist.AddRange(sn)
        Next
        LoadDetails(obj, details, dtcomb, snlist)
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot. Nothing is shown if it holds no SalesOrder.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As SalesOrder = Allobj.OfType(Of SalesOrder).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        LoadHeader(obj)
        ' A logged order's customer cannot be changed, because choosing one would reset the
        ' currency, terms and tax of the snapshot.
        CustomerMultiColumnComboBox.Enabled = False
        BrowseSupplierButton.Enabled = False

        ' The table is built with the same column names as the database combination view, so
        ' LoadDetail's filter and ConvertRowToObject can read it unchanged.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.SalesOrderDetailNo)
        dtcomb.Columns.Add(DbColumns.SalesOrderNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of SalesOrderDetailCombination)()
            dtcomb.Rows.Add(c.SalesOrderDetailNo, c.SalesOrderNo, c.CombinationNo, c.Qty)
        Next
        ' The snapshot's serial rows become the inherit objects LoadDetail reads, matched by detail.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of SalesOrderSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.SalesOrderDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = p.SalesOrderNo,
                                                                                                        .Qty = p.Qty}).ToList
        LoadDetails(obj, Allobj.OfType(Of SalesOrderDetail).ToList, dtcomb, snlist)
    End Sub

    ''' <summary>
    ''' Copies the header fields of the order onto the form. Both LoadData and LoadLogData call it
    ''' before the lines are loaded.
    ''' </summary>
    Private Sub LoadHeader(ByVal obj As SalesOrder)
        InfoLabel.Visible = True
        ' The creation and last-edit stamps are shown in two-digit day-month-year format
        ' regardless of the user's date setting.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        ' The customer goes first: choosing it sets the currency, terms and tax, which the stored
        ' order then replaces.
        CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
        PurchaseNoMultiTypeTextBox.Text = obj.SalesOrderID
        POMultiTypeTextBox.Text = obj.PONo
        PurchaseDateTimePicker.Value = obj.OrderDate
        ExpectedDateDateDateTimePicker.Value = obj.ExpectedDate
        TermsMultiColumnComboBox.SelectedValue = obj.TermNo
        ' Optional fields are only set when stored, so a missing one keeps whatever the customer
        ' selection just put there.
        If obj.ShipmentNo IsNot Nothing Then ShipViaMultiColumnComboBox.SelectedValue = obj.ShipmentNo
        If obj.ShippingTypeNo IsNot Nothing Then FOBMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo
        ShipToMultiTypeTextBox.Text = obj.ShipTo
        If obj.SalesmanNo IsNot Nothing Then SalesManNoMultiColumnComboBox.SelectedValue = obj.SalesmanNo
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
        ' The stored rate is shown before the lines load, so UpdateRow's price conversion uses the
        ' order's own rate.
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString(DecimalFormat)
        IsTaxableCheckBox.Checked = obj.IsTaxable
        ClosePOCheckBox.Checked = obj.IsClosed
        ValidateCheckBox.Checked = obj.HasValidate
        DescriptionMultiTypeTextBox.Text = obj.Description
    End Sub

    ''' <summary>
    ''' Top-level lines are loaded each with its components straight beneath it, then the stored
    ''' totals are shown and recalculated.
    ''' </summary>
    Private Sub LoadDetails(ByVal obj As SalesOrder, ByVal details As List(Of SalesOrderDetail), ByVal dtcomb As DataTable, ByVal snlist As List(Of ProductSerialNumberInherit))
        ' Both the grid and the shared serial list are emptied first, so loading twice does not
        ' duplicate rows or serials.
        VDataGridView1.Rows.Clear()
        AllRowSN.Clear()
        ' Lines without a parent detail number are the top-level lines; each is followed
        ' immediately by the lines that name it as their parent.
        For Each sd In details.Where(Function(d) d.ParentSalesOrderDetailNo Is Nothing)
            Dim parentdetail As SalesOrderDetail = sd
            Dim Parent As DataGridViewRow = LoadDetail(sd, dtcomb, snlist, Nothing, Nothing, Nothing, True)
            For Each child In details.Where(Function(d) d.ParentSalesOrderDetailNo = parentdetail.SalesOrderDetailNo)
                Dim crow As DataGridViewRow = LoadDetail(child, dtcomb, snlist, Nothing, Nothing, Nothing, False)
                ' Stored components are locked with the same columns as in UpdateRow, and their
                ' Parent cell gets the bundle row so Save links them again.
                For Each c In {ProductIDColumn, QtyColumn, PriceColumn, UnitColumn, DiscountColumn, WarehouseColumn, IsTaxableColumn}
                    crow.Cells(c.Index).ReadOnly = True
                Next
                crow.Cells(ParentColumn.Index).Value = Parent
                crow.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        Next
        ' The stored totals are shown first. CalculateTotal then recomputes them from the rows, so
        ' the figures seen come from the loaded lines, except a discount value box that has focus.
        SubTotalMultiTypeTextBox.Text = obj.SubTotal.ToString(DecimalFormat)
        DiscountMultiTypeTextBox.Text = obj.Discount
        If obj.DiscountValue IsNot Nothing Then DiscountValueMultiTypeTextBox.Text = obj.DiscountValue.Value.ToString(DecimalFormat)
        FreightMultiTypeTextBox.Text = obj.Freight.ToString(DecimalFormat)
        If obj.IsTaxable Then
            If obj.PercentageTax IsNot Nothing Then TaxMultiTypeTextBox.Text = obj.PercentageTax.Value.ToString(DecimalFormat)
            If obj.TaxValue IsNot Nothing Then TaxValueMultiTypeTextBox.Text = obj.TaxValue.Value.ToString(DecimalFormat)
        End If
        GrandTotalMultiTypeTextBox.Text = obj.GrandTotal.ToString(DecimalFormat)
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' Checks and saves the order. A new one takes a fresh number; an edited one is deleted and
    ''' saved again in one posting. IsNext offers a new entry afterwards, IsPrint prints the saved
    ''' order.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Ending and committing the current cell edit first makes a value still being typed reach
        ' the row before it is read.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' A logged view and a form with no status are never saved.
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        If PurchaseNoMultiTypeTextBox.Text.Trim = "" Then
            ShowPONoWarning()
            PurchaseNoMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowCustomerWarning()
            CustomerMultiColumnComboBox.Focus()
            Exit Sub
        End If
        ' An empty freight is saved as 0 and shown as such.
        If FreightMultiTypeTextBox.Text.Trim = "" Then FreightMultiTypeTextBox.Text = "0"

        Dim NewSO As New SalesOrder
        If _State = StatusForm.Add Then
            ' If another order already holds the typed ID, the user can take a fresh one or go
            ' back and change it.
            If SQL.CheckCode(DbTable.SalesOrder, DbColumns.SalesOrderID, PurchaseNoMultiTypeTextBox.Text) Then
                If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesOrder, DbColumns.SalesOrderID, PrimaryColumns.StrSalesOrderNo)
                Else
                    PurchaseNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' SalesOrderNo is the internal key, generated separately from the SalesOrderID the
            ' user sees and types.
            NewSO.SalesOrderNo = SQL.GenerateNo(DbTable.SalesOrder, DbColumns.SalesOrderNo, PrimaryColumns.StrSalesOrderNo, 10)
            NewSO.CreatedBy = SQL.LoginUser.UserName
            NewSO.CreatedOn = Now
        Else
            ' The order is re-read from the database rather than trusting the copy the form was
            ' opened with.
            Dim curobj As SalesOrder = SQL.SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, _EditedObject.SalesOrderNo, "")
            ' If the order has been removed meanwhile, the user may save it as a new order under
            ' its old number; the status switches to Add so it is inserted without a delete.
            If curobj Is Nothing Then
                If ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewSO.SalesOrderNo = _EditedObject.SalesOrderNo
                NewSO.CreatedBy = SQL.LoginUser.UserName
                NewSO.CreatedOn = Now
            Else
                ' _EditedObject becomes a copy of the current stored order for the delete below,
                ' while NewSO is that stored object itself and receives the form's values.
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), SalesOrder)
                NewSO = curobj
            End If
            ' An edited order may keep its own ID, compared ignoring case, but may not take one
            ' another order already holds.
            If _EditedObject.SalesOrderID.ToUpper <> PurchaseNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.SalesOrder, DbColumns.SalesOrderID, PurchaseNoMultiTypeTextBox.Text) Then
                ShowIDHasBeenUsed()
                PurchaseNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewSO.SalesOrderID = PurchaseNoMultiTypeTextBox.Text
        NewSO.PONo = POMultiTypeTextBox.Text
        NewSO.CustomerNo = CustomerMultiColumnComboBox.SelectedValue.ToString
        NewSO.OrderDate = PurchaseDateTimePicker.Value
        NewSO.ExpectedDate = ExpectedDateDateDateTimePicker.Value
        If TermsMultiColumnComboBox.SelectedValue IsNot Nothing Then NewSO.TermNo = CByte(TermsMultiColumnComboBox.SelectedValue)
        NewSO.ShipmentNo = If(ShipViaMultiColumnComboBox.SelectedValue Is Nothing, Nothing, CType(ShipViaMultiColumnComboBox.SelectedValue, Integer?))
        NewSO.ShippingTypeNo = If(FOBMultiColumnComboBox.SelectedValue Is Nothing, Nothing, CType(FOBMultiColumnComboBox.SelectedValue, Byte?))
        NewSO.ShipTo = ShipToMultiTypeTextBox.Text
        NewSO.SalesmanNo = If(SalesManNoMultiColumnComboBox.SelectedValue Is Nothing, Nothing, SalesManNoMultiColumnComboBox.SelectedValue.ToString)
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewSO.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        ' A rate of 0 would make every price conversion divide by zero, so it is saved as 1.
        NewSO.CurrencyConvertion = If(RateMultiTypeTextBox.TextToDecimal = 0, 1, RateMultiTypeTextBox.TextToDecimal)
        NewSO.Description = DescriptionMultiTypeTextBox.Text
        NewSO.SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
        NewSO.Discount = DiscountMultiTypeTextBox.Text
        ' The discount value is recomputed from the subtotal and discount text, not read from the
        ' discount value box.
        NewSO.DiscountValue = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, SubTotalMultiTypeTextBox.TextToDecimal)
        NewSO.Freight = FreightMultiTypeTextBox.TextToDecimal
        NewSO.IsClosed = ClosePOCheckBox.Checked
        NewSO.IsTaxable = IsTaxableCheckBox.Checked
        ' As on the quotation: the tax is the customer's, and a customer without one makes the
        ' order untaxed.
        NewSO.TaxNo = If(NewSO.IsTaxable, DirectCast(CustomerMultiColumnComboBox.SelectedItem, Customer).TaxNo, Nothing)
        If NewSO.TaxNo.HasValue Then
            NewSO.PercentageTax = TaxMultiTypeTextBox.TextToDecimal
            NewSO.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
        Else
            NewSO.IsTaxable = False
            NewSO.PercentageTax = Nothing
            NewSO.TaxValue = Nothing
        End If
        ' When the box is checked but the customer has no tax, the order is saved untaxed and the
        ' shown tax is taken out of the grand total. Example: grand total 1100 showing tax 100 is
        ' saved as 1000.
        NewSO.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal - If(IsTaxableCheckBox.Checked AndAlso Not NewSO.IsTaxable, TaxValueMultiTypeTextBox.TextToDecimal, 0D)
        NewSO.HasValidate = ValidateCheckBox.Checked
        ' While the box is checked, each save stamps the current user and time as validator.
        NewSO.ValidateBy = If(NewSO.HasValidate, SQL.LoginUser.UserName, Nothing)
        NewSO.ValidateOn = If(NewSO.HasValidate, Now, CType(Nothing, Date?))
        NewSO.UpdateBy = SQL.LoginUser.UserName
        NewSO.UpdateOn = Now

        ' Parents are numbered first so their children can read the parent's detail number.
        Dim details As New List(Of SalesOrderDetail)
        Dim AllSN As New List(Of ProductSerialNumberInherit)
        Dim AllComb As New List(Of SalesOrderDetailCombination)
        ' i is passed by reference to both calls, so the numbering continues: top-level lines get
        ' -0001 to -n, their children the numbers after. Parents are converted first so their
        ' detail number cell is already written when the children read it.
        Dim i As Integer = 0
        Dim rows As List(Of DataGridViewRow) = VDataGridView1.Rows.Cast(Of DataGridViewRow).ToList
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value Is Nothing), NewSO, details, i, AllSN, AllComb) Then Exit Sub
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value IsNot Nothing), NewSO, details, i, AllSN, AllComb) Then Exit Sub
        If details.Count = 0 Then
            ShowPurchaseOrderDetailWarning()
            Exit Sub
        End If

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' Editing deletes the stored order and saves it again. If the delete fails, result stays
        ' False and the save-failed message is shown.
        If _State = StatusForm.Add Then
            result = SQL.SaveSOWithSP(NewSO, details, AllSN, AllComb, oldxml, True)
        ElseIf SQL.DeleteSOWithSP(_EditedObject, oldxml, False) Then
            result = SQL.SaveSOWithSP(NewSO, details, AllSN, AllComb, oldxml, False)
        End If
        If Not result Then
            ShowSaveFailed()
            Exit Sub
        End If
        ' Printing uses the saved internal number, so it only happens after a successful save.
        If IsPrint Then Print(False, NewSO.SalesOrderNo, Nothing)
        ' When the user continues, the form resets to a new, empty order; otherwise it closes with
        ' OK.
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
    ''' Turns grid rows into order lines, numbered on from i. A child line points at its parent's
    ''' number, written back to the parent row when that was converted. Serial rows are kept as a
    ''' list in the row, combinations as a table of CombinationNo and Qty.
    ''' </summary>
    Private Function ConvertRowToObject(ByVal rows As IEnumerable(Of DataGridViewRow), ByVal NewSO As SalesOrder, ByVal details As List(Of SalesOrderDetail), ByRef i As Integer,
                                        ByVal AllSN As List(Of ProductSerialNumberInherit), ByVal AllComb As List(Of SalesOrderDetailCombination)) As Boolean
        For Each row In rows
            ' Rows with no product, such as the grid's new row, are skipped silently. A bad
            ' quantity or price stops the whole save at the first such row.
            If row.IsNewRow OrElse row.Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
            If row.Cells(QtyColumn.Index).Value Is Nothing OrElse row.Cells(QtyColumn.Index).Value.ToString = "" Then
                ShowQtyWarning()
                Return False
            End If
            If CDec(row.Cells(QtyColumn.Index).Value) <= 0 Then
                ShowQtyNegativeWarning()
                Return False
            End If
            If row.Cells(PriceColumn.Index).Value Is Nothing OrElse row.Cells(PriceColumn.Index).Value.ToString = "" Then
                ShowPriceNullWarning()
                Return False
            End If
            Dim p As Product = row.Cells(ProductIDColumn.Index).Tag
            Dim d As New SalesOrderDetail
            i += 1
            ' The detail number is the order number, a dash and the four-digit running count; with
            ' i = 3 it ends in -0003.
            d.SalesOrderDetailNo = NewSO.SalesOrderNo & "-" & i.ToString("0000")
            ' Written back to the grid so that child rows converted later can read it through
            ' their Parent cell.
            row.Cells(DetailNoColumn.Index).Value = d.SalesOrderDetailNo
            d.SalesOrderNo = NewSO.SalesOrderNo
            If row.Cells(ParentColumn.Index).Value IsNot Nothing Then
                d.ParentSalesOrderDetailNo = CType(row.Cells(ParentColumn.Index).Value, DataGridViewRow).Cells(DetailNoColumn.Index).Value
            End If
            d.ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString
            d.ProductName = If(row.Cells(ProductNameColumn.Index).Value, "").ToString
            d.Qty = CDec(row.Cells(QtyColumn.Index).Value)
            d.UnitName = If(row.Cells(UnitColumn.Index).Value, "").ToString
            d.Price = CDec(row.Cells(PriceColumn.Index).Value)
            d.Discount = If(row.Cells(DiscountColumn.Index).Value, "").ToString
            ' An empty discount value or subtotal is saved as 0, while empty dimensions stay
            ' empty.
            d.DiscountValue = CellDecimal(row.Cells(DiscountValueColumn.Index).Value).GetValueOrDefault
            d.Total = CellDecimal(row.Cells(SubTotalColumn.Index).Value).GetValueOrDefault
            ' A line is only taxable when both the order and the line's own box are checked.
            d.IsTaxable = IsTaxableCheckBox.Checked AndAlso CBool(If(row.Cells(IsTaxableColumn.Index).Value, False))
            d.WarehouseNo = If(row.Cells(WarehouseColumn.Index).Value Is Nothing, Nothing, row.Cells(WarehouseColumn.Index).Value.ToString)
            d.IsClosed = CBool(If(row.Cells(IsClosedColumn.Index).Value, False))
            d.SalesQuotationNo = If(row.Cells(SalesQuotationNoColumn.Index).Value Is Nothing OrElse row.Cells(SalesQuotationNoColumn.Index).Value.ToString.Trim = "", Nothing, row.Cells(SalesQuotationNoColumn.Index).Value.ToString)
            ' The quotation detail number is read only when a quotation number is present.
            If d.SalesQuotationNo IsNot Nothing Then d.SalesQuotationDetailNo = row.Cells(SalesQuotationDetailNoColumn.Index).Value.ToString
            If row.Cells(POQtyColumn.Index).Value IsNot Nothing AndAlso row.Cells(POQtyColumn.Index).Value.ToString <> "" Then d.POQty = CDec(row.Cells(POQtyColumn.Index).Value)
            If row.Cells(CancelDateColumn.Index).Value IsNot Nothing AndAlso row.Cells(CancelDateColumn.Index).Value.ToString <> "" Then d.CancelIndentDate = CDate(row.Cells(CancelDateColumn.Index).Value)
            d.Weight = CellDecimal(row.Cells(WeightColumn.Index).Value)
            d.Length = CellDecimal(row.Cells(LengthColumn.Index).Value)
            d.Width = CellDecimal(row.Cells(WidthColumn.Index).Value)
            d.Height = CellDecimal(row.Cells(HeightColumn.Index).Value)
            ' A saved line keeps what has already been shipped against it.
            If TypeOf row.Tag Is SalesOrderDetail Then d.QtyShipped = CType(row.Tag, SalesOrderDetail).QtyShipped
            ' Every line receives the order's description, not a description of its own.
            d.Description = DescriptionMultiTypeTextBox.Text

            Dim tag As Object = row.Cells(SerialNumberColumn.Index).Tag
            ' Serials are copied into new objects carrying the new detail number and the order
            ' number, since both change when the order is saved again.
            If p IsNot Nothing AndAlso (p.ProductControlTypeNo = EnumProductControlType.SNControl Or p.ProductControlTypeNo = EnumProductControlType.ExpControl) AndAlso TypeOf tag Is List(Of ProductSerialNumberInherit) Then
                For Each s In CType(tag, List(Of ProductSerialNumberInherit))
                    AllSN.Add(New ProductSerialNumberInherit With {.DetailNo = d.SalesOrderDetailNo, .ProductNo = s.ProductNo, .ExpiredDate = s.ExpiredDate,
                                                                   .ProductSerialNumberID = s.ProductSerialNumberID, .ProductSerialNumberNo = s.ProductSerialNumberNo,
                                                                   .Qty = s.Qty, .RefNo = NewSO.SalesOrderNo})
                Next
            ElseIf p IsNot Nothing AndAlso p.ProductControlTypeNo = EnumProductControlType.Combination AndAlso TypeOf tag Is DataTable Then
                ' Each combination row becomes one line record, using the CombinationNo and Qty
                ' columns of the row's table, under the line's new detail number.
                AllComb.AddRange(From r In CType(tag, DataTable).AsEnumerable
                                 Select New SalesOrderDetailCombination With {.SalesOrderDetailNo = d.SalesOrderDetailNo, .SalesOrderNo = d.SalesOrderNo,
                                                                              .CombinationNo = r.Item(DbColumns.CombinationNo), .Qty = r.Item(DbColumns.Qty)})
            End If
            details.Add(d)
        Next
        Return True
    End Function
End Class
