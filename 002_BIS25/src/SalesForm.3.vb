Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.File
Imports IxroRel.Control
Imports IxroRel.AdoNetOOP

Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm


    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The sales list is refreshed only when the form closes with OK, so a cancelled form does
        ' not reload it.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshSales()
        End If

    End Sub

    ''' <summary>
    ''' Resets the form for a new invoice. Several fields are reset twice, and the later assignment
    ''' is the one that takes effect. For example, the ship date ends at Now() rather than at the
    ''' purchase date.
    ''' </summary>
    Public Sub ClearField()
        SaveButton.Enabled = True
        NextButton.Enabled = True

        InfoLabel.Visible = False
        InfoLabel.Text = ""
        CustomerMultiColumnComboBox.SelectedIndex = -1
        CustomerMultiColumnComboBox.Enabled = True
        BrowseSupplierButton.Enabled = True
        AddCustomerButton.Enabled = True
        SalesNoMultiTypeTextBox.Text = ""
        PurchaseDateTimePicker.Value = Now()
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


        ' A new sales number is generated on every reset, after the grids are cleared.
        SalesNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Sales, DbColumns.SalesID, PrimaryColumns.StrSalesNo)
        InvoiceNoMultiTypeTextBox.Text = ""
        DPMultiTypeTextBox.Text = "0"
        SubTotalMultiTypeTextBox.Text = "0"
        DiscountMultiTypeTextBox.Text = ""
        DiscountValueMultiTypeTextBox.Text = ""
        TaxMultiTypeTextBox.Text = ""
        TaxValueMultiTypeTextBox.Text = ""
        RateMultiTypeTextBox.Text = "1"

        ' The -1 clears the customer selection the same way SelectedIndex did above.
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
        ' Leaves one empty line in the grid, ready for entry.
        VDataGridView1.Rows.Add()
        DPVDataGridView.Rows.Clear()
        SalesNoMultiTypeTextBox.Focus()
        QtyReturnColumn.Visible = False
        DPVDataGridView.Rows.Clear()
    End Sub
    ''' <summary>
    ''' Builds one grid row from a saved line. Each lookup list may be Nothing, in which case the
    ''' product, sales order or delivery order is read from the database for this one line. Passing
    ''' preloaded lists avoids one query per line.
    ''' </summary>
    Private Function LoadDetail(sd As SalesDetail, IsParent As Boolean, dtcomb As DataTable, snlist As List(Of ProductSerialNumberInherit), VoucList As List(Of VoucherInherit), IsFromRecurring As Boolean, productlist As List(Of Product), productdet As List(Of ProductDetail), productunit As List(Of ProductUnit), DataSalesOrder As List(Of SalesOrder), DataDeliveryOrder As List(Of DeliveryOrder)) As DataGridViewRow
        Dim p As Product = Nothing
        If productlist Is Nothing Then
            p = SQL.SelectObject(Of Product)(DbColumns.ProductNo, sd.ProductNo, "")
        Else
            p = (From n In productlist Where n.ProductNO = sd.ProductNo).FirstOrDefault
        End If

        ' A recurring load skips non-recurring products before any grid row is added, so the
        ' caller gets Nothing and the grid is left untouched.
        If IsFromRecurring = True Then
            If p.IsRecurring = False Then Return Nothing
        End If
        ' The row must exist before UpdateRow and the cell writes below, because they work through
        ' its index.
        Dim Index As Integer = VDataGridView1.Rows.Add()

        Dim Row As DataGridViewRow = VDataGridView1.Rows(Index)
        ' Only non-parent lines go through SetRowVisibility.
        If IsParent = False Then
            SetRowVisibility(p, Row)
        End If
        UpdateRow(Index, p, productlist, productdet, productunit, False)


        ' The order number is recorded once per distinct value, so _SelectedPO stays a set even
        ' when many lines come from the same order.
        If Not sd.SalesOrderNo Is Nothing Then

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
                Row.Cells(IDColumn.Index).Value = po.SalesOrderID
            End If

        End If

        Row.Cells(DetailNoColumn.Index).Value = sd.SalesDetailNo
        Row.Cells(PurchaseOrderNoColumn.Index).Value = sd.SalesOrderNo
        Row.Cells(PurchaseOrderDetailNoColumn.Index).Value = sd.SalesOrderDetailNo
        Row.Cells(TherapystNoColumn.Index).Value = sd.TherapystNo

        ' When a line has both a sales order and a delivery order, the delivery order ID written
        ' below replaces the sales order ID in IDColumn.
        If Not sd.DeliveryOrderNo Is Nothing Then
            'Cegah Set Warehouse yang berbeda beda
            Row.Cells(WarehouseColumn.Index).ReadOnly = True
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


        ' The saved detail is kept on the row before CalculateRow runs, so later saves can match
        ' the row to its stored line.
        Row.Tag = sd
        CalculateRow(Index, Nothing)

        ' A non-empty salesdetaildata means the lines come from another document. Service items
        ' (type 6) are then matched on ServiceWorkOrderItemDetailNo instead of SalesDetailNo, and
        ' voucher lists (type 5) are not loaded.
        If (Not salesdetaildata Is Nothing) AndAlso (salesdetaildata.Count > 0) Then
            If p.ProductControlTypeNo = 3 Or p.ProductControlTypeNo = 2 Then 'seiko, batch
                Dim SNList2 As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = (From n In snlist Where n.SalesDetailNo = sd.SalesDetailNo Select n).ToList
                Row.Cells(SerialNumberColumn.Index).Tag = SNList2
                If Not SNList2 Is Nothing Then 'Jika tidak ada barang tersebut, artinya barang tersebut batch namun item batch masing hanya 1
                    ' AllRowSN gathers the serial or batch entries of every loaded row, so it
                    ' grows with each call until it is cleared elsewhere.
                    AllRowSN.AddRange(SNList2)
                End If

            ElseIf p.ProductControlTypeNo = 6 Then
                ' Any failure in the filter or the copy is swallowed, which leaves the cell Tag
                ' empty. A line with no matching service rows also keeps an empty Tag.
                Try
                    Dim dts = dtcomb.Select(ZENTAVIO.AlriVio.DbColumns.ServiceWorkOrderItemDetailNo + "='" + sd.SalesDetailNo + "'")
                    If dts.Length > 0 Then
                        Row.Cells(SerialNumberColumn.Index).Tag = dts.CopyToDataTable
                    End If
                    dts = Nothing
                Catch ex As Exception
                End Try
            End If

        Else
            If p.ProductControlTypeNo = 3 Or p.ProductControlTypeNo = 2 Then 'seiko, batch
                Dim SNList2 As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = (From n In snlist Where n.SalesDetailNo = sd.SalesDetailNo Select n).ToList
                Row.Cells(SerialNumberColumn.Index).Tag = SNList2
                If Not SNList2 Is Nothing Then 'Jika tidak ada barang tersebut, artinya barang tersebut batch namun item batch masing hanya 1
                    AllRowSN.AddRange(SNList2)
                End If
            ElseIf p.ProductControlTypeNo = 5 Then 'voucher
                Dim VoucList2 As List(Of VoucherInherit) = (From n In VoucList Where n.SalesDetailNo = sd.SalesDetailNo Select n).ToList
                Row.Cells(SerialNumberColumn.Index).Tag = VoucList2
                If Not VoucList2 Is Nothing Then 'Jika tidak ada barang tersebut, artinya barang tersebut batch namun item batch masing hanya 1
                    ' Vouchers of every row are gathered in AllRowVoucher, in the same way as
                    ' serial numbers.
                    AllRowVoucher.AddRange(VoucList2)
                End If
            ElseIf p.ProductControlTypeNo = 6 Then
                Try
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
    ''' A linked down payment always locks the customer. Otherwise the customer is locked once
    ''' returns, customer payments or down-payment rows exist, because those records are tied to
    ''' this customer.
    ''' </summary>
    Private Sub SetCustomerVisibility()
        If dpdata Is Nothing Then


            Dim RR As Double = 0
            Dim PP As Double = 0
            ' The database is counted only in Edit mode. For a new invoice RR and PP stay 0, so
            ' only the down-payment grid can lock the customer.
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
    ''' Marks a row as a child of MasterRow: the parent row is stored in ParentColumn, and product,
    ''' qty, price, unit, discount, warehouse and tax can no longer be edited.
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

        ' The master row's ProductID cell Tag must hold an object with ProductNo, since it is read
        ' late-bound here. Only the first matching ProductDetail is stored.
        Dim p2 = (From n In detailGrp Where n.ProductDetailMasterNo = MasterRow.Cells(ProductIDColumn.Index).Tag.ProductNo Select n)
        If p2.Count > 0 Then
            row.Cells(ProductDetailColumn.Index).Value = p2.ToList(0)
        End If

    End Sub

    Private Sub SalesForm_Leave(sender As Object, e As EventArgs) Handles Me.Leave


    End Sub

End Class
