' Fills and resets a sales invoice screen: header fields, the product-line grid, the down-payment
' grid and the installment grid. LoadData reads an invoice's details, down payments, installments,
' combination rows, serial numbers and vouchers from the database. LoadLogData builds the same
' inputs from a logged list of objects, and both pass them to LoadSales. LoadSales sets the
' header, clears the shared collections AllRowSN, AllRowVoucher, _SelectedPO, _SelectedRI and
' _SelectedDP, then adds each top-level line through LoadDetail, with its component lines under it
' locked by SetReadonly. It then recalculates totals and, through SetCustomerVisibility, decides
' whether the customer may still be changed, while ClearField returns the screen to an empty new
' invoice with a generated number.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.File
Imports IxroRel.Control
Imports IxroRel.AdoNetOOP

Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' RefreshSales runs only when the form closes with DialogResult OK; any other result closes
    ''' without refreshing.
    ''' </summary>
    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshSales()
        End If

    End Sub

    Public Sub ClearField()
        ' Save and Next are switched back on here because LoadData may have disabled them when the
        ' user lacks update rights.
        SaveButton.Enabled = True
        NextButton.Enabled = True

        ' The label holds the created and edited stamps written by LoadSales, so it is hidden and
        ' emptied for a new invoice.
        InfoLabel.Visible = False
        InfoLabel.Text = ""
        CustomerMultiColumnComboBox.SelectedIndex = -1
        CustomerMultiColumnComboBox.Enabled = True
        BrowseSupplierButton.Enabled = True
        AddCustomerButton.Enabled = True
        SalesNoMultiTypeTextBox.Text = ""
        PurchaseDateTimePicker.Value = Now()
        ' Shipped and returned quantities only mean something for a saved invoice, so LoadSales
        ' shows these columns and ClearField hides them.
        QtyShippedColumn.Visible = False

        ARAccountMultiColumnComboBox.SelectedIndex = -1
        SalesDiscountMultiColumnComboBox.SelectedIndex = -1
        RealizeAccountMultiColumnComboBox.SelectedIndex = -1
        SalesmanMultiColumnComboBox.SelectedIndex = -1
        TermsMultiColumnComboBox.SelectedIndex = -1
        FOBMultiColumnComboBox.SelectedIndex = -1
        ShipViaMultiColumnComboBox.SelectedIndex = -1
        ShipDateDateTimePicker.Value = PurchaseDateTimePicker.Value.Date
        IsTaxableCheckBox.Checked = False

        CustomerNameMultiTypeTextBox.Clear()
        GrandTotalMultiTypeTextBox.Text = "0"
        DescriptionMultiTypeTextBox.Text = ""
        VDataGridView1.Rows.Clear()
        DPVDataGridView.Rows.Clear()


        ' A new invoice number comes from SQL.GenerateID over the Sales table and its sales ID
        ' column.
        SalesNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Sales, DbColumns.SalesID, PrimaryColumns.StrSalesNo)
        InvoiceNoMultiTypeTextBox.Text = ""
        DPMultiTypeTextBox.Text = "0"
        SubTotalMultiTypeTextBox.Text = "0"
        DiscountMultiTypeTextBox.Text = ""
        DiscountValueMultiTypeTextBox.Text = ""
        TaxMultiTypeTextBox.Text = ""
        TaxValueMultiTypeTextBox.Text = ""
        RateMultiTypeTextBox.Text = "1"

        CustomerMultiColumnComboBox.SelectedValue = -1
        CurrencyMultiColumnComboBox.Text = ""
        RateMultiTypeTextBox.Text = "1"
        ARAccountMultiColumnComboBox.SelectedValue = -1
        IsTaxableCheckBox.Checked = False
        PurchaseDateTimePicker.Value = Now()
        TermsMultiColumnComboBox.Text = ""
        FOBMultiColumnComboBox.Text = ""
        ShipViaMultiColumnComboBox.Text = ""
        ShipDateDateTimePicker.Value = Now()
        DPMultiTypeTextBox.Text = "0"
        RealizeAccountMultiColumnComboBox.SelectedValue = -1
        SubTotalMultiTypeTextBox.Text = "0"
        DiscountMultiTypeTextBox.Text = "0"
        DiscountValueMultiTypeTextBox.Text = "0"
        TaxMultiTypeTextBox.Text = "0"
        TaxValueMultiTypeTextBox.Text = "0"
        GrandTotalMultiTypeTextBox.Text = "0"
        DescriptionMultiTypeTextBox.Text = ""
        VDataGridView1.Rows.Clear()
        ' After the clear, one blank row is added so the grid starts with a line ready for input.
        VDataGridView1.Rows.Add()
        DPVDataGridView.Rows.Clear()
        SalesNoMultiTypeTextBox.Focus()
        QtyReturnColumn.Visible = False
        DPVDataGridView.Rows.Clear()
    End Sub
    ''' <summary>
    ''' Adds one grid row for a stored sales detail and returns it. It returns Nothing, without
    ''' adding a row, when loading from a recurring invoice and the product is not recurring. Each
    ''' lookup list that is Nothing (LoadSales passes Nothing for all five) makes it query the
    ''' database for that row instead. The stored values are written after UpdateRow, so they take
    ''' precedence over anything UpdateRow put in the same cells.
    ''' </summary>
    Private Function LoadDetail(sd As SalesDetail, IsParent As Boolean, dtcomb As DataTable, snlist As List(Of ProductSerialNumberInherit), VoucList As List(Of VoucherInherit), IsFromRecurring As Boolean, productlist As List(Of Product), productdet As List(Of ProductDetail), productunit As List(Of ProductUnit), DataSalesOrder As List(Of SalesOrder), DataDeliveryOrder As List(Of DeliveryOrder)) As DataGridViewRow
        Dim p As Product = Nothing
        If productlist Is Nothing Then
            p = SQL.SelectObject(Of Product)(DbColumns.ProductNo, sd.ProductNo, "")
        Else
            ' FirstOrDefault yields Nothing when the product number is not in the supplied list.
            p = (From n In productlist Where n.ProductNO = sd.ProductNo).FirstOrDefault
        End If

        If IsFromRecurring = True Then
            ' This test comes before the row is added, so a skipped line leaves no empty row in
            ' the grid.
            If p.IsRecurring = False Then Return Nothing
        End If
        Dim Index As Integer = VDataGridView1.Rows.Add()

        Dim Row As DataGridViewRow = VDataGridView1.Rows(Index)
        ' SetRowVisibility is applied only to component rows; top-level rows keep their default
        ' look.
        If IsParent = False Then
            SetRowVisibility(p, Row)
        End If
        UpdateRow(Index, p, productlist, productdet, productunit, False)


        If Not sd.SalesOrderNo Is Nothing Then

            ' _SelectedPO holds each sales order number once, however many lines come from the
            ' same order.
            Dim ListPOCheck = (From n In _SelectedPO Where n = sd.SalesOrderNo Select n)
            If ListPOCheck.Count = 0 Then
                _SelectedPO.Add(sd.SalesOrderNo)
            End If

            Dim po As SalesOrder = Nothing
            If DataSalesOrder Is Nothing Then
                po = SQL.SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, sd.SalesOrderNo, "")
            Else
                po = (From n In DataSalesOrder Where n.SalesOrderNo = sd.SalesOrderNo).FirstOrDefault
            End If
            If Not po Is Nothing Then
                ' IDColumn takes the sales order's ID. If the line also has a delivery order, that
                ' ID is overwritten further down by the delivery order's ID.
                Row.Cells(IDColumn.Index).Value = po.SalesOrderID
            End If

        End If

        Row.Cells(DetailNoColumn.Index).Value = sd.SalesDetailNo
        Row.Cells(PurchaseOrderNoColumn.Index).Value = sd.SalesOrderNo
        Row.Cells(PurchaseOrderDetailNoColumn.Index).Value = sd.SalesOrderDetailNo
        Row.Cells(TherapystNoColumn.Index).Value = sd.TherapystNo

        If Not sd.DeliveryOrderNo Is Nothing Then
            'Cegah Set Warehouse yang berbeda beda
            Row.Cells(WarehouseColumn.Index).ReadOnly = True
            ' _SelectedRI collects each delivery order number once, in the same way as
            ' _SelectedPO.
            Dim ListPOCheck = (From n In _SelectedRI Where n = sd.DeliveryOrderNo Select n)
            If ListPOCheck.Count = 0 Then
                _SelectedRI.Add(sd.DeliveryOrderNo)
            End If

            Dim ri As DeliveryOrder = Nothing
            If DataDeliveryOrder Is Nothing Then
                ri = SQL.SelectObject(Of DeliveryOrder)(DbColumns.DeliveryOrderNo, sd.DeliveryOrderNo, "")
            Else
                ri = (From n In DataDeliveryOrder Where n.DeliveryOrderNo = sd.DeliveryOrderNo Select n).FirstOrDefault
            End If
            If Not ri Is Nothing Then
                Row.Cells(IDColumn.Index).Value = ri.DeliveryOrderID
            End If


        End If
        Row.Cells(RINoColumn.Index).Value = sd.DeliveryOrderNo
        Row.Cells(RIDetailNoColumn.Index).Value = sd.DeliveryOrderDetailNo

        Row.Cells(IsTaxableColumn.Index).Value = sd.IsTaxable
        Row.Cells(UnitColumn.Index).Value = sd.UnitName
        Row.Cells(ProductNameColumn.Index).Value = sd.ProductName
        Row.Cells(PriceColumn.Index).Value = sd.Price
        Row.Cells(DiscountColumn.Index).Value = sd.Discount
        Row.Cells(SubTotalColumn.Index).Value = sd.Total
        Row.Cells(DiscountValueColumn.Index).Value = sd.DiscountValue
        Row.Cells(QtyColumn.Index).Value = sd.Qty
        Row.Cells(WarehouseColumn.Index).Value = sd.WarehouseNo
        Row.Cells(QtyReturnColumn.Index).Value = sd.QtyReturn
        Row.Cells(QtyShippedColumn.Index).Value = sd.QtyShipped


        Row.Cells(WeightColumn.Index).Value = sd.Weight
        Row.Cells(LengthColumn.Index).Value = sd.Length
        Row.Cells(WidthColumn.Index).Value = sd.Width
        Row.Cells(HeightColumn.Index).Value = sd.Height

        If sd.MaxTicket.HasValue Then Row.Cells(MaxTicketColumn.Index).Value = sd.MaxTicket.Value
        If sd.RecurringValue.HasValue Then Row.Cells(RecurringValueColumn.Index).Value = sd.RecurringValue.Value


        ' In Visual Basic a string compared with Nothing is also equal to "", so both Nothing and
        ' empty text land here. Whitespace-only text goes to the inner blank branch. Any other
        ' text shows as "Note", with the full text kept in the cell Tag.
        If sd.Description = Nothing Then
            Row.Cells(DescriptionColumn.Index).Value = ""
        Else
            If sd.Description.Trim <> "" Then
                Row.Cells(DescriptionColumn.Index).Value = "Note"
                Row.Cells(DescriptionColumn.Index).Tag = sd.Description
            Else
                Row.Cells(DescriptionColumn.Index).Value = ""

            End If

        End If


        ' The row keeps the SalesDetail itself in its Tag.
        Row.Tag = sd
        ' CalculateRow runs only after quantity, price and discounts are in place, so it works
        ' from the stored figures.
        CalculateRow(Index, Nothing)

        ' When the form field salesdetaildata has entries, combination rows are matched by
        ' ServiceWorkOrderItemDetailNo and voucher products get no tag. Otherwise combinations are
        ' matched by SalesDetailNo and vouchers are handled too.
        If (Not salesdetaildata Is Nothing) AndAlso (salesdetaildata.Count > 0) Then
            If p.ProductControlTypeNo = EnumProductControlType.ExpControl Or p.ProductControlTypeNo = EnumProductControlType.SNControl Then 'seiko, batch
                ' The serial numbers belonging to this detail are filtered out of the full list.
                ' With no match, the Tag holds an empty list and AllRowSN gains nothing.
                Dim SNList2 As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = (From n In snlist Where n.DetailNo = sd.SalesDetailNo Select n).ToList
                Row.Cells(SerialNumberColumn.Index).Tag = SNList2
                If Not SNList2 Is Nothing Then 'Jika tidak ada barang tersebut, artinya barang tersebut batch namun item batch masing hanya 1
                    AllRowSN.AddRange(SNList2)
                End If

            ElseIf p.ProductControlTypeNo = EnumProductControlType.Combination Then
                Try
                    ' DataTable.Select takes a filter string, so the detail number is put inside
                    ' quotes. Any exception, such as a filter column missing from the table, is
                    ' caught and the cell Tag stays unset.
                    Dim dts = dtcomb.Select(ZENTAVIO.AlriVio.DbColumns.ServiceWorkOrderItemDetailNo + "='" + sd.SalesDetailNo + "'")
                    ' CopyToDataTable throws on an empty row array, so the copy is made only when
                    ' rows match.
                    If dts.Length > 0 Then
                        ' The Tag gets a separate table holding only this line's combination rows.
                        Row.Cells(SerialNumberColumn.Index).Tag = dts.CopyToDataTable
                    End If
                    dts = Nothing
                Catch ex As Exception
                End Try
            End If

        Else
            If p.ProductControlTypeNo = EnumProductControlType.ExpControl Or p.ProductControlTypeNo = EnumProductControlType.SNControl Then 'seiko, batch
                Dim SNList2 As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = (From n In snlist Where n.DetailNo = sd.SalesDetailNo Select n).ToList
                Row.Cells(SerialNumberColumn.Index).Tag = SNList2
                If Not SNList2 Is Nothing Then 'Jika tidak ada barang tersebut, artinya barang tersebut batch namun item batch masing hanya 1
                    AllRowSN.AddRange(SNList2)
                End If
            ElseIf p.ProductControlTypeNo = EnumProductControlType.Voucher Then 'voucher
                ' Vouchers for this detail go to the cell Tag and are also added to AllRowVoucher,
                ' the form-wide collection.
                Dim VoucList2 As List(Of VoucherInherit) = (From n In VoucList Where n.DetailNo = sd.SalesDetailNo Select n).ToList
                Row.Cells(SerialNumberColumn.Index).Tag = VoucList2
                If Not VoucList2 Is Nothing Then 'Jika tidak ada barang tersebut, artinya barang tersebut batch namun item batch masing hanya 1
                    AllRowVoucher.AddRange(VoucList2)
                End If
            ElseIf p.ProductControlTypeNo = EnumProductControlType.Combination Then
                Try
                    ' On this branch combination rows are matched by SalesDetailNo, the column
                    ' present in both the view from LoadData and the table from LoadLogData.
                    Dim dts = dtcomb.Select(ZENTAVIO.AlriVio.DbColumns.SalesDetailNo + "='" + sd.SalesDetailNo + "'")
                    If dts.Length > 0 Then
                        Row.Cells(SerialNumberColumn.Index).Tag = dts.CopyToDataTable
                    End If
                    dts = Nothing
                Catch ex As Exception
                End Try
            End If
        End If

        Return Row

    End Function
    ''' <summary>
    ''' The customer can be changed only when dpdata is Nothing and nothing depends on the invoice
    ''' yet. Example: a new invoice with one down-payment row gives RR = 0 and PP = 0, but the grid
    ''' count is 1, so the customer controls are locked.
    ''' </summary>
    Private Sub SetCustomerVisibility()
        If dpdata Is Nothing Then


            Dim RR As Double = 0
            Dim PP As Double = 0
            ' Only an edited invoice can already have stored returns or payments, so the two COUNT
            ' queries run only in Edit state.
            If _State = StatusForm.Edit Then
                RR = SQL.SelectRecord("COUNT", DbTable.SalesReturnDetail, "*", DbColumns.SalesNo, EditedObject.SalesNo)
                PP = SQL.SelectRecord("COUNT", DbTable.CustomerPaymentDetail, "*", DbColumns.SalesNo, EditedObject.SalesNo)
            End If
            If RR > 0 Or PP > 0 Or DPVDataGridView.Rows.Count > 0 Then
                CustomerMultiColumnComboBox.Enabled = False
                AddCustomerButton.Enabled = False
                BrowseSupplierButton.Enabled = False
            Else
                CustomerMultiColumnComboBox.Enabled = True
                AddCustomerButton.Enabled = True
                BrowseSupplierButton.Enabled = True
            End If


        Else
            CustomerMultiColumnComboBox.Enabled = False
            AddCustomerButton.Enabled = False
            BrowseSupplierButton.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Locks the cells of a component row so it follows its parent. The parent row object itself is
    ''' stored in ParentColumn, and the matching ProductDetail is stored in ProductDetailColumn.
    ''' </summary>
    Private Sub SetReadonly(row As DataGridViewRow, MasterRow As DataGridViewRow, detailGrp As List(Of ProductDetail))

        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(ParentColumn.Index).Value = MasterRow
        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(PriceColumn.Index).ReadOnly = True

        row.Cells(UnitColumn.Index).ReadOnly = True
        row.Cells(DiscountColumn.Index).ReadOnly = True
        row.Cells(WarehouseColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(IsTaxableColumn.Index).ReadOnly = True
        row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The parent's product number is read from the Tag of its product cell. The first
        ' ProductDetail with that number becomes the row's detail value; with no match the cell is
        ' left unchanged.
        Dim p2 = (From n In detailGrp Where n.ProductNo = MasterRow.Cells(ProductIDColumn.Index).Tag.ProductNo Select n)
        If p2.Count > 0 Then
            row.Cells(ProductDetailColumn.Index).Value = p2.ToList(0)
        End If

    End Sub

    Private Sub SalesForm_Leave(sender As Object, e As EventArgs) Handles Me.Leave


    End Sub


    ''' <summary>
    ''' Shows a saved invoice. IsFromRecurring loads a recurring invoice as the start of a new one:
    ''' only its recurring lines, without its down payments, installments or record details.
    ''' </summary>
    Private Sub LoadData(ByVal obj As Sales, ByVal IsFromRecurring As Boolean)
        ' A single parameter array serves the three SelectTable calls, which share the same "{0}"
        ' where clause on SalesNo.
        Dim sNo As Object() = {obj.SalesNo}
        Dim where As String = DbColumns.SalesNo & "={0}"
        ' The three results go into one List(Of Object) and are split again by type with OfType
        ' when LoadSales is called.
        Dim all As New List(Of Object)(SQL.SelectTable(Of SalesDetail)(where, sNo))
        all.AddRange(SQL.SelectTable(Of SalesDownPayment)(where, sNo))
        all.AddRange(SQL.SelectTable(Of SalesInstallment)(where, sNo))
        ' Combination rows come from the combination view filtered on the sales number through the
        ' @No SqlParameter.
        Dim dtcomb As DataTable = SQL.SelectInherit(Query.EnumSelectInheritType.SalesDetailCombinationView, " WHERE " & DbTable.Sales & "." & DbColumns.SalesNo & "=@No", New List(Of System.Data.Common.DbParameter) From {New System.Data.SqlClient.SqlParameter("@No", obj.SalesNo)}, False)
        If Not IsFromRecurring Then
            ' Save and Next follow the user's update right on Sales. A recurring source leaves
            ' them as they are, since a new invoice is being built from it.
            SaveButton.Enabled = SQL.CanUpdate(Query.ModuleItemTypes.Sales, Query.ObjectTypes.Primary)
            NextButton.Enabled = SaveButton.Enabled
        End If
        LoadSales(obj, IsFromRecurring, all.OfType(Of SalesDetail).ToList, dtcomb, SQL.SelectSerialNumberBySINo(obj.SalesNo), SQL.SelectVoucherBySINo(obj.SalesNo),
                  all.OfType(Of SalesDownPayment).ToList, all.OfType(Of SalesInstallment).ToList)
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot. Nothing is shown if it holds no Sales.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As Sales = Allobj.OfType(Of Sales).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        ' The table gets the same four columns that LoadDetail filters and copies. CombinationNo
        ' is typed Int64 and Qty is typed Decimal.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.SalesDetailNo)
        dtcomb.Columns.Add(DbColumns.SalesNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of SalesDetailCombination)()
            dtcomb.Rows.Add(c.SalesDetailNo, c.SalesNo, c.CombinationNo, c.Qty)
        Next
        ' The snapshot's serial and voucher rows become the inherit objects LoadDetail reads.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of SalesSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.SalesDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = p.SalesNo,
                                                                                                        .Qty = p.Qty}).ToList
        Dim vouclist As List(Of VoucherInherit) = (From p In Allobj.OfType(Of SalesDetailVoucher)()
                                                   Select New VoucherInherit With {.DetailNo = p.SalesDetailNo, .VoucherNo = p.VoucherNo}).ToList
        ' IsFromRecurring is False, so the logged header, down payments and installments are all
        ' shown as for a saved invoice.
        LoadSales(obj, False, Allobj.OfType(Of SalesDetail).ToList, dtcomb, snlist, vouclist,
                  Allobj.OfType(Of SalesDownPayment).ToList, Allobj.OfType(Of SalesInstallment).ToList)
    End Sub

    Private Sub LoadSales(ByVal obj As Sales, ByVal IsFromRecurring As Boolean, ByVal details As List(Of SalesDetail), ByVal dtcomb As DataTable,
                          ByVal snlist As List(Of ProductSerialNumberInherit), ByVal vouclist As List(Of VoucherInherit),
                          ByVal dps As List(Of SalesDownPayment), ByVal installments As List(Of SalesInstallment))
        If Not IsFromRecurring Then
            InfoLabel.Visible = True
            ' Both stamps use the dd-MM-yy HH:mm:ss pattern, and vbCr puts the edit stamp on a
            ' second line.
            InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
            ' The number box shows SalesID, while SalesNo stays the key used for the queries.
            SalesNoMultiTypeTextBox.Text = obj.SalesID
            PurchaseDateTimePicker.Value = obj.SalesDate
            ValidateCheckBox.Checked = obj.HasValidate
            ' Shipped and returned quantities are shown only for an existing invoice; a recurring
            ' start keeps them hidden.
            QtyShippedColumn.Visible = True
            QtyReturnColumn.Visible = True
        End If
        ' The customer goes first: choosing it sets the accounts, terms and tax, which the stored
        ' invoice then replaces.
        IsTaxableCheckBox.Checked = obj.IsTaxable
        CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
        CustomerNameMultiTypeTextBox.Text = obj.CustomerName
        ARAccountMultiColumnComboBox.SelectedValue = obj.ARAccountNo
        ' Optional accounts and shipping values are set only when stored, so otherwise the value
        ' set by the customer selection remains.
        If obj.SalesDiscountAccountNo IsNot Nothing Then SalesDiscountMultiColumnComboBox.SelectedValue = obj.SalesDiscountAccountNo
        If obj.RealizeAccountNo IsNot Nothing Then RealizeAccountMultiColumnComboBox.SelectedValue = obj.RealizeAccountNo
        If obj.FreightAccountNo IsNot Nothing Then FreightMultiColumnComboBox.SelectedValue = obj.FreightAccountNo
        If obj.SalesmanNo IsNot Nothing Then SalesmanMultiColumnComboBox.SelectedValue = obj.SalesmanNo
        TermsMultiColumnComboBox.SelectedValue = obj.TermNo
        If obj.ShippingTypeNo IsNot Nothing Then FOBMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo
        If obj.ShipmentNo IsNot Nothing Then ShipViaMultiColumnComboBox.SelectedValue = obj.ShipmentNo
        ShipDateDateTimePicker.Value = obj.ShipDate
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
        ' The exchange rate is written with DecimalFormat, the same format used for freight and
        ' tax below.
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString(DecimalFormat)
        IsUpdateQtyShippedCheckBox.Checked = obj.IsUpdateQtyShipped
        RefMultiTypeTextBox.Text = obj.Ref
        Ref1MultiTypeTextBox.Text = obj.Ref1
        Ref2MultiTypeTextBox.Text = obj.Ref2
        KodeFakturPajakMultiTypeTextBox.Text = obj.KodeFakturPajak
        NoFakturPajakMultiTypeTextBox.Text = obj.FakturPajakNo
        If obj.FakturPajakDate IsNot Nothing Then FakturPajakDateTimePicker.Value = obj.FakturPajakDate.Value
        DescriptionMultiTypeTextBox.Text = obj.Description

        ' LoadDetail only appends to the grid and to these collections, so they are emptied first;
        ' otherwise rows from an earlier load would stay.
        VDataGridView1.Rows.Clear()
        AllRowSN.Clear()
        AllRowVoucher.Clear()
        _SelectedPO.Clear()
        _SelectedRI.Clear()
        ' Nothing lists are replaced by empty ones so the queries in LoadDetail run against an
        ' empty list.
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        If vouclist Is Nothing Then vouclist = New List(Of VoucherInherit)
        ' Top-level lines are loaded each with its components straight beneath it.
        For Each sd In details.Where(Function(d) d.ParentSalesDetailNo Is Nothing)
            Dim parentdetail As SalesDetail = sd
            Dim Parent As DataGridViewRow = LoadDetail(sd, True, dtcomb, snlist, vouclist, IsFromRecurring, Nothing, Nothing, Nothing, Nothing, Nothing)
            ' If a parent line is skipped by the recurring check, its components are skipped with
            ' it.
            If Parent Is Nothing Then Continue For
            ' ProductDetail rows for the parent's product are read once per parent and reused by
            ' SetReadonly for each component.
            Dim pd As List(Of ProductDetail) = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "={0}", New Object() {sd.ProductNo})
            ' A top-level line has a ParentSalesDetailNo of Nothing, so the comparison never
            ' yields True for it and it is not matched as a child here.
            For Each child In details.Where(Function(d) d.ParentSalesDetailNo = parentdetail.SalesDetailNo)
                Dim crow As DataGridViewRow = LoadDetail(child, False, dtcomb, snlist, vouclist, IsFromRecurring, Nothing, Nothing, Nothing, Nothing, Nothing)
                If crow IsNot Nothing Then SetReadonly(crow, Parent, pd)
            Next
        Next

        ' The down-payment and installment grids are emptied even for a recurring start, so the
        ' new invoice begins without them.
        DPVDataGridView.Rows.Clear()
        CicilanVDataGridView.Rows.Clear()
        _SelectedDP.Clear()
        If Not IsFromRecurring Then
            For Each d In dps
                ' Each down payment is read again from the database; if it no longer exists, its
                ' row is left out.
                Dim cdp As CustomerDownPayment = SQL.SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, d.CustomerDownPaymentNo, "")
                If cdp Is Nothing Then Continue For
                Dim idx As Integer = DPVDataGridView.Rows.Add()
                UpdateDPRow(idx, cdp)
                ' What this invoice used is still free to it when it is saved again.
                DPVDataGridView.Rows(idx).Cells(DPLeftColumn.Index).Value = cdp.DPLeft + d.DPUsed
                DPVDataGridView.Rows(idx).Cells(DPUsedColumn.Index).Value = d.DPUsed
                _SelectedDP.Add(d.CustomerDownPaymentNo)
            Next
            JumlahCicilanMultiTypeTextBox.Text = obj.TotalInstallment.ToString
            ' Installments are added in order of their No, whatever order they were stored in.
            For Each c In installments.OrderBy(Function(x) x.No)
                Dim idx As Integer = CicilanVDataGridView.Rows.Add()
                With CicilanVDataGridView.Rows(idx)
                    .Cells(NoColumn.Index).Value = c.No
                    .Cells(DueDateColumn.Index).Value = c.DueDate
                    .Cells(AmountColumn.Index).Value = c.Amount
                    .Cells(MustPayColumn.Index).Value = c.MustPay
                    ' The row Tag keeps the SalesInstallment object itself.
                    .Tag = c
                End With
            Next
        End If

        FreightMultiTypeTextBox.Text = obj.Freight.ToString(DecimalFormat)
        DiscountMultiTypeTextBox.Text = obj.Discount
        ' The tax percentage is filled only when the invoice is taxable and a percentage is
        ' stored.
        If obj.IsTaxable AndAlso obj.PercentageTax IsNot Nothing Then TaxMultiTypeTextBox.Text = obj.PercentageTax.Value.ToString(DecimalFormat)
        ' The calculations run after every grid and field is filled, so they work from the loaded
        ' values.
        CalculateDP()
        CalculateTotal()
        CalculateRecurring()
        ' This comes last because it counts the down-payment rows filled just above.
        SetCustomerVisibility()
    End Sub
End Class
