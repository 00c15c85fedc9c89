' Handles a service work order's status changes from a menu, and fills the order's detail grid
' when a product is picked. Most status handlers follow one pattern: with a current order in
' AccHis, they ask for a remark in a RemarksForm, pass the new status to SQL.updateSWOStatus, and
' call RefreshTab only when that update returns True. Moving to OnProgress or Finish first asks
' the user to confirm when IsStockAvailable is False. Generating an invoice builds a SalesForm
' from the order's customer, salesman, down payment and the lists listdetail and listitem. It then
' saves the sales link and moves the order to Calling with reminders made by reminderset. Picking
' a product in VDataGridView3 runs UpdateRowDetail, which fills the row's cells, unit list and
' price before the totals are recalculated.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class ServiceWorkOrderTabPage : Inherits DevExpress.XtraEditors.XtraForm : Implements TabPageInterface

    ''' <summary>
    ''' Starts as False, so OnProgress and Finish ask about stock unless something sets this to True
    ''' before the menu is used.
    ''' </summary>
    Dim IsStockAvailable As Boolean = False
    Dim statusGrids As New List(Of DevExpress.XtraGrid.GridControl)
    Dim gridcon As New DevExpress.XtraGrid.GridControl
    Dim fastdatalistview1 As New DevExpress.XtraGrid.Views.Grid.GridView
    Dim colgridview As New List(Of DevExpress.XtraGrid.Views.Grid.GridView)
    ''' <summary>
    ''' Set to True when a product is chosen through the browse button in the grid's product ID
    ''' column.
    ''' </summary>
    Dim DetailIsTextButtonClicked As Boolean = False
    Dim DetailItemIsTextButtonClicked As Boolean = False
    ''' <summary>
    ''' Detail and item lines of the current order; GenerateFaktur copies detail lines into sales
    ''' lines with reference type SWO and item lines with SWOItem.
    ''' </summary>
    Dim listdetail As New List(Of ServiceWorkOrderDetail)
    Dim listitem As New List(Of ServiceWorkOrderItemDetail)
    Dim AllRowSN As New List(Of ProductSerialNumberInherit)
    Dim AllRowVoucher As New List(Of VoucherInherit)
    Dim SplitExpand As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Passes the same click first to the double-click handling and then to the right-click
    ''' handling, each with the event arguments unchanged.
    ''' </summary>
    Private Sub FastDataListView1_MouseClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs)
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub


    ''' <summary>
    ''' Moves the current order to Process. Nothing happens if no order is loaded or the remark
    ''' dialog is not confirmed with OK, and the tab refreshes only when the update reports success.
    ''' </summary>
    Private Sub ProsesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProsesToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim remarksDialog As New RemarksForm
            If remarksDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim remark As String = remarksDialog.RemarksMultiTypeTextBox.Text
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.Process, remark, Nothing, True) Then
                    RefreshTab()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same flow as Process but sets Reject; only the typed remark goes to the update.
    ''' </summary>
    Private Sub RejectToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RejectToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim remarksDialog As New RemarksForm
            If remarksDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim remarkincome As String = remarksDialog.RemarksMultiTypeTextBox.Text
                Dim remarkoutcome As String = ""
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.Reject, remarkincome, Nothing, True) Then
                    RefreshTab()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the WaitingCUstomerInformation status with the same remark, update and refresh
    ''' sequence.
    ''' </summary>
    Private Sub WaitingCustomerConfirmationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles WaitingCustomerConfirmationToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim remarksDialog As New RemarksForm
            If remarksDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim remark As String = remarksDialog.RemarksMultiTypeTextBox.Text
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.WaitingCUstomerInformation, remark, Nothing, True) Then
                    RefreshTab()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns True without asking when stock is marked available. Otherwise it asks a Yes/No
    ''' question about insufficient product and returns True only for Yes, so a No answer makes
    ''' callers stop before any remark dialog opens.
    ''' </summary>
    Function notenoughstockConfirmation() As Boolean
        If IsStockAvailable = False Then
            If MsgBox("Ada Product Yang Tidak Mencukupi, Apakah anda Ingin Melanjutkan?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The stock confirmation runs before the remark dialog, so declining it leaves the status
    ''' unchanged and shows no dialog.
    ''' </summary>
    Private Sub OnProgressToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OnProgressToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            If notenoughstockConfirmation() = False Then
                Exit Sub
            End If
            Dim remarksDialog As New RemarksForm

            If remarksDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim remark As String = remarksDialog.RemarksMultiTypeTextBox.Text
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.OnProgress, remark, Nothing, True) Then
                    RefreshTab()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Finish uses the same stock check as OnProgress before asking for the remark.
    ''' </summary>
    Private Sub FinishToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FinishToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            If notenoughstockConfirmation() = False Then
                Exit Sub
            End If
            Dim remarksDialog As New RemarksForm
            If remarksDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim remarkincome As String = remarksDialog.RemarksMultiTypeTextBox.Text
                Dim remarkoutcome As String = ""
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.Finish, remarkincome, Nothing, True) Then
                    RefreshTab()
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves the order to Calling only after a sales invoice is created for it. The SalesForm opens
    ''' in Add mode with the next button disabled and the order attached. Cancelling the sales
    ''' dialog disposes the form and leaves the order status untouched.
    ''' </summary>
    Private Sub GenerateFakturToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GenerateFakturToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim sf As New SalesForm
            sf.Status = SalesForm.StatusForm.Add
            sf.NextButton.Enabled = False
            sf.swo = AccHis
            ' The customer is looked up by the order's customer number; when found, it is preset
            ' and its combo box locked so the invoice stays on the order's customer.
            Dim customer As Customer = SQL.SelectObject(Of Customer)(DbColumns.CustomerNo, AccHis.CustomerNo, "")
            If customer IsNot Nothing Then
                sf.Customer = customer
                sf.CustomerMultiColumnComboBox.Enabled = False
            End If
            ' When a salesman number exists and the matching salesman is found, it is preset and
            ' locked the same way; if the lookup finds nothing, the combo box stays editable.
            If Not selectedwo.SalesmanNo Is Nothing Then
                Dim salesman As Salesman = SQL.SelectObject(Of Salesman)(DbColumns.SalesmanNo, AccHis.SalesmanNo, "")
                If Not salesman Is Nothing Then
                    sf.salesman = salesman
                    sf.SalesmanMultiColumnComboBox.Enabled = False


                End If
            End If

            ' Each detail line becomes one sales line, keyed and referenced by its own detail
            ' number with reference type SWO. Qty, price, unit, warehouse, total and both discount
            ' fields are carried over as they are.
            Dim salesdetailitems As New List(Of SalesDetail)
            If Not listdetail Is Nothing AndAlso listdetail.Count > 0 Then
                salesdetailitems.AddRange((From x In listdetail
                                           Select New SalesDetail With {.Total = x.Total,
                                                                        .Discount = x.Discount,
                                                                        .DiscountValue = x.DiscountValue,
                                                                        .WarehouseNo = x.WarehouseNo,
                                                                        .ProductNo = x.ProductNo,
                                                                        .Price = x.Price,
                                                                        .UnitName = x.UnitName,
                                                                        .Qty = x.Qty,
                                                                        .SalesDetailNo = x.ServiceWorkOrderDetailNo,
                                                                        .ReferenceDetailNo = x.ServiceWorkOrderDetailNo,
                                                                        .ReferenceNoType = ReferenceType.SWO
                                           }))

            End If
            ' Item lines are added only when the order status is not Cancel, so a cancelled order
            ' invoices just its detail lines.
            If Not AccHis.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Cancel Then
                If Not listitem Is Nothing AndAlso listitem.Count > 0 Then
                    salesdetailitems.AddRange((From x In listitem
                                               Select New SalesDetail With {.Total = x.Total,
                                                                            .Discount = x.Discount,
                                                                            .DiscountValue = x.DiscountValue,
                                                                            .WarehouseNo = x.WarehouseNo,
                                                                            .ProductNo = x.ProductNo,
                                                                            .Price = x.Price,
                                                                            .UnitName = x.UnitName,
                                                                            .Qty = x.Qty,
                                                                            .SalesDetailNo = x.ServiceWorkOrderItemDetailNo,
                                                                            .ReferenceNoType = ReferenceType.SWOItem,
                                                                            .ReferenceDetailNo = x.ServiceWorkOrderItemDetailNo
                                               }))

                End If
            End If
            ' A linked down payment is handed to the sales form only when its record is found.
            If AccHis.CustomerDownPaymentNo IsNot Nothing Then
                Dim dp As CustomerDownPayment = SQL.SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, AccHis.CustomerDownPaymentNo, "")
                If dp IsNot Nothing Then
                    sf.dpdata = dp
                End If
            End If
            sf.salesdetaildata = salesdetailitems
            ' On OK, the created sales object from EditedObject is stored against the order before
            ' any status change, so the invoice link stays saved even if the later remark dialog
            ' is cancelled.
            If BISGlobalFunction.CreateNewSalesDialog(sf) = Windows.Forms.DialogResult.OK Then
                SQL.updateSWOSalesinfo(AccHis, sf.EditedObject)
            Else
                sf.Dispose()
                Exit Sub
            End If
            sf.Dispose()
            Dim remarksDialog As New RemarksForm
            If remarksDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Reminders are built only after the remark is confirmed, and they travel with the
                ' Calling status update.
                Dim ra As List(Of ServiceWorkOrderReminder) = reminderset(AccHis)
                Dim remark As String = remarksDialog.RemarksMultiTypeTextBox.Text
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.Calling, remark, ra, True) Then
                    RefreshTab()
                End If
            End If
            remarksDialog.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Clears the order's sales link by passing Nothing, then sets Calling without reminders. The
    ''' clearing happens before the remark dialog, so it stays even if that dialog is cancelled.
    ''' </summary>
    Private Sub CallingWithoutGenerateFakturToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        If AccHis IsNot Nothing Then
            SQL.updateSWOSalesinfo(AccHis, Nothing)
            Dim remarksDialog As New RemarksForm
            If remarksDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim remark As String = remarksDialog.RemarksMultiTypeTextBox.Text
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.Calling, remark, Nothing, True) Then
                    RefreshTab()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets Called with the usual remark, update and refresh sequence.
    ''' </summary>
    Private Sub CalledToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CalledToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim remarksDialog As New RemarksForm
            If remarksDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim remark As String = remarksDialog.RemarksMultiTypeTextBox.Text
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.Called, remark, Nothing, True) Then
                    RefreshTab()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds one reminder per reminder setting, in ascending order of ReminderDays. Each date
    ''' counts from today, so settings of 3 and 7 days for an order handled on day D give reminders
    ''' on D+3 and D+7. Templates are copied only when the setting has one, and an empty settings
    ''' table gives an empty list.
    ''' </summary>
    Private Function reminderset(acchis As ServiceWorkOrder) As List(Of ServiceWorkOrderReminder)
        Dim reminderlist As New List(Of ServiceWorkOrderReminder)
        Dim remsetting As List(Of ServiceWorkOrderReminderSetting) = SQL.SelectTable(Of ServiceWorkOrderReminderSetting)(Nothing).OrderBy(Function(x) x.ReminderDays).ToList
        If remsetting IsNot Nothing AndAlso remsetting.Count > 0 Then
            For Each rd In remsetting
                Dim reminder As New ServiceWorkOrderReminder
                reminder.No = rd.ReminderNo
                reminder.ServiceWorkOrderNo = acchis.ServiceWorkOrderNo
                ' The time of day is dropped, so each reminder falls a whole number of days from
                ' today.
                Dim DateCreated As Date = Now().Date
                Dim reminderdt = DateCreated.AddDays(rd.ReminderDays)
                reminder.RemiderDate = reminderdt
                If rd.EmailTemplate IsNot Nothing Then
                    reminder.EmailTemplate = rd.EmailTemplate
                End If
                If rd.SMSTemplate IsNot Nothing Then
                    reminder.SMSTemplate = rd.SMSTemplate
                End If
                reminderlist.Add(reminder)
            Next
        End If

        Return reminderlist
    End Function

    ''' <summary>
    ''' Sets Cancel; GenerateFaktur later invoices a cancelled order without its item lines.
    ''' </summary>
    Private Sub CancelToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CancelToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim remarksDialog As New RemarksForm
            If remarksDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim remark As String = remarksDialog.RemarksMultiTypeTextBox.Text
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.Cancel, remark, Nothing, True) Then
                    RefreshTab()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets Wasted with the usual remark, update and refresh sequence.
    ''' </summary>
    Private Sub WastedToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles WastedToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim remarksDialog As New RemarksForm
            If remarksDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim remark As String = remarksDialog.RemarksMultiTypeTextBox.Text
                If SQL.updateSWOStatus(AccHis, EnumServiceWorkOrderStatus.Wasted, remark, Nothing, True) Then
                    RefreshTab()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Handles the browse buttons inside the detail grid, and only shows a warning while no order
    ''' is selected.
    ''' </summary>
    Private Sub VDataGridView3_TextBoxButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView3.TextBoxButtonClicked
        If selectedwo Is Nothing Then
            ShowSelectSWOWarning()
        Else

            If e.ColumnIndex = SOWdetailProductIDColumn.Index Then

                Dim bd As New BrowseForm
                bd.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup


                ' EndEdit commits the pending edit, and the cell is marked dirty while the row is
                ' rewritten and then clean again. After that, the row price and order total are
                ' recalculated.
                If bd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DetailIsTextButtonClicked = True
                    Me.VDataGridView3.EndEdit()
                    Me.VDataGridView3.NotifyCurrentCellDirty(True)
                    UpdateRowDetail(e.RowIndex, CType(bd.SelectedObject, Product))
                    Me.VDataGridView3.NotifyCurrentCellDirty(False)
                    CalculateDetailPrice(e.RowIndex)
                    CalculateTotal()
                End If
                bd.Dispose()

            ElseIf e.ColumnIndex = SWODetailSNColumn.Index Then
                ' The serial number column needs a product already on the row. The Product object
                ' is read from the Tag of the ProductIDColumn cell, and a row without one shows a
                ' warning and stops.
                Dim product As Product
                If TypeOf VDataGridView3.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag Is Product Then
                    product = VDataGridView3.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag

                Else
                    ShowSelectItemsWarning()
                    Exit Sub

                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Fills one detail row from a chosen product given as a DataRow, DataRowView or Product. Any
    ''' other object, or a conversion that yields Nothing, instead clears the row's product, price,
    ''' estimate, quantity, discount, warehouse, subtotal and unit cells.
    ''' </summary>
    Private Sub UpdateRowDetail(ByVal RowIdx As Integer, ByVal obj As Object)
        Dim product As Product = Nothing
        If TypeOf obj Is DataRow Then
            product = SQL.ConvertToObject(Of Product)(obj)
        ElseIf TypeOf obj Is DataRowView Then
            product = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            product = obj
        End If

        If product IsNot Nothing Then
            Dim defaultconvvalue As Decimal = 1
            Dim ConvertionValue As Decimal = defaultconvvalue
            With VDataGridView3.Rows(RowIdx)
                ' The total print value resets to 0 whenever the row was empty or gets a different
                ' product number; choosing the same product again keeps it.
                If .Cells(SOWProductNoColumn.Index).Value IsNot Nothing Then
                    If .Cells(SOWProductNoColumn.Index).Value.ToString = product.ProductNo Then

                    Else
                        .Cells(SWODetailTotalPrintColumn.Index).Value = 0
                    End If

                Else
                    .Cells(SWODetailTotalPrintColumn.Index).Value = 0
                End If

                ' Inventory, Group and Service products keep the warehouse editable, and lock
                ' quantity when the control type is anything other than NoControl. Group products
                ' also lock the product ID. All other types lock the warehouse and get quantity 1.
                If product.ProductTypeNo = EnumProductType.Inventory Or product.ProductTypeNo = EnumProductType.Group Or product.ProductTypeNo = EnumProductType.Service Then
                    If Not product.ProductControlTypeNo = EnumProductControlType.NoControl Then
                        .Cells(QtyColumn.Index).ReadOnly = True
                    Else
                        .Cells(QtyColumn.Index).ReadOnly = False

                    End If

                    .Cells(WareHouseColumn.Index).ReadOnly = False
                    If product.ProductTypeNo = EnumProductType.Group Then
                        .Cells(ProductIDColumn.Index).ReadOnly = True
                    End If
                Else
                    .Cells(QtyColumn.Index).ReadOnly = False
                    .Cells(WareHouseColumn.Index).ReadOnly = True
                    .Cells(QtyColumn.Index).Value = 1
                End If

                .Cells(SOWProductNoColumn.Index).Value = product.ProductNo
                .Cells(SOWdetailProductIDColumn.Index).Value = product.ProductID
                .Cells(SOWDetailProductName.Index).Value = product.ProductName
                ' The Product object itself is kept in the Tag so later handlers can read it back
                ' from the row.
                .Cells(SOWdetailProductIDColumn.Index).Tag = product


                ' A missing estimated day count shows as 0.
                If product.EstimatedDay IsNot Nothing Then
                    .Cells(SOWDetailEstimateDays.Index).Value = product.EstimatedDay
                Else
                    .Cells(SOWDetailEstimateDays.Index).Value = 0
                End If

                ' Every newly filled row starts at quantity 1 with the product's own warehouse.
                .Cells(SWODetailQtyColumn.Index).Value = 1
                .Cells(SWODetailWarehouseColumn.Index).Value = product.WarehouseNo

                ' The default discount is filled only for percent discounts; otherwise the
                ' discount cell keeps its earlier value.
                If product.DiscountTypeNo = EnumDiscountType.Percent Then
                    .Cells(SWODetailDiscountColumn.Index).Value = product.DefaultSalesDiscount
                End If

                Dim PriceAfterConverion As Decimal = 0
                ' When the product has a unit name, the unit combo lists the product's own unit
                ' first at conversion 1, followed by its units from the database.
                If Not product.Unit.Trim = "" Then
                    Dim PU As List(Of ProductUnit) = SQL.SelectProductUnitByProductNo(product.ProductNo, "")
                    Dim DefaultProductUnit As New ProductUnit
                    DefaultProductUnit.ConvertionValue = 1
                    DefaultProductUnit.ProductNo = product.ProductNo
                    DefaultProductUnit.UnitName = product.Unit
                    PU.Insert(0, DefaultProductUnit)

                    ' A default unit missing from the list falls back to the product's own unit.
                    Dim UnitValue As String = ShownUnit(product, PU)
                    ' DataSource is cleared before the members are set and the list is rebound,
                    ' then the shown unit is selected.
                    With CType(.Cells(SWODetailUnitColumn.Index), DataGridViewComboBoxCell)
                        .DataSource = Nothing
                        .DisplayMember = DbColumns.UnitName
                        .ValueMember = DbColumns.UnitName
                        .DataSource = PU
                        .Value = UnitValue
                        .ReadOnly = False
                    End With

                    ' The price is based on the default unit: sales price times that unit's
                    ' conversion value. For example, a sales price of 10000 with a default unit
                    ' conversion of 12 gives 120000, while a default unit absent from the list
                    ' keeps conversion 1 and the price stays 10000. Dividing by defaultconvvalue,
                    ' which is 1, leaves the value unchanged.
                    If Not product.Unit = product.DefaultUnit Then
                        Dim defaultconv = (From x In PU Where x.UnitName = product.DefaultUnit Select x).FirstOrDefault
                        Dim convDefaultValue As Decimal = 1
                        If defaultconv IsNot Nothing Then
                            convDefaultValue = defaultconv.ConvertionValue
                        End If

                        PriceAfterConverion = (product.SalesPrice * convDefaultValue) / defaultconvvalue
                    Else
                        PriceAfterConverion = (product.SalesPrice) / defaultconvvalue

                    End If


                Else
                    ' Without a unit name, the combo is locked and bound to a single three-space
                    ' unit with conversion 1, and the price is the plain sales price.
                    With CType(.Cells(SWODetailUnitColumn.Index), DataGridViewComboBoxCell)
                        .DataSource = Nothing
                        .Value = Nothing
                        .ReadOnly = True
                        Dim placeholderUnits As New List(Of ProductUnit)
                        Dim placeholderUnit As New ProductUnit
                        placeholderUnit.ProductNo = product.ProductNo
                        placeholderUnit.UnitName = Space(3)
                        placeholderUnit.ConvertionValue = ConvertionValue
                        placeholderUnits.Add(placeholderUnit)
                        .ValueMember = DbColumns.UnitName
                        .DisplayMember = DbColumns.UnitName
                        .DataSource = placeholderUnits
                        PriceAfterConverion = (product.SalesPrice) / defaultconvvalue
                    End With

                End If
                ' The price is written before the row and order totals are recalculated from it.
                .Cells(SOWProductDetailPrice.Index).Value = PriceAfterConverion

                CalculateDetailPrice(RowIdx)
                CalculateTotal()
            End With
        Else
            With VDataGridView3.Rows(RowIdx)
                .Cells(SOWProductNoColumn.Index).Value = Nothing
                .Cells(SOWdetailProductIDColumn.Index).Value = Nothing
                .Cells(SOWdetailProductIDColumn.Index).Tag = Nothing
                .Cells(SOWDetailProductName.Index).Value = Nothing
                .Cells(SOWProductDetailPrice.Index).Value = Nothing
                .Cells(SOWDetailEstimateDays.Index).Value = Nothing
                .Cells(SWODetailQtyColumn.Index).Value = Nothing
                .Cells(SWODetailDiscountColumn.Index).Value = Nothing
                .Cells(SWODetailDiscountValueColumn.Index).Value = Nothing
                .Cells(SWODetailWarehouseColumn.Index).Value = Nothing
                .Cells(SWODetailSubTotalColumn.Index).Value = Nothing
                .Cells(SWODetailUnitColumn.Index).Value = Nothing
            End With
        End If

    End Sub


End Class
