' Manages the item lines of a service work order tab: it fills a grid row from a chosen product,
' reacts to browse-button clicks and cell edits, and saves technicians and detail lines.
' UpdateitemRow writes a row's cells and keeps the whole Product in the ProductID cell's Tag, and
' SaveDetail later reads that Tag, so a row has to be filled through UpdateitemRow before it can
' be saved. Both the browse button and a typed product ID pass the product to UpdateitemRow and
' then recalculate prices. The DetailItemIsTextButtonClicked flag stops CellEndEdit from looking
' the product up a second time after a browse. saveTechnician and SaveDetail build lists from the
' grids and send each set in one SQL call, and any validation warning exits before that call.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Columns
Imports IxroRel.Control
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports System.Windows.Forms.ButtonRenderer
Imports IxroRel.AdoNetOOP
Imports GarvaRia
Imports BIS.SpecialReports

Partial Public Class ServiceWorkOrderTabPage
    Inherits XtraForm
    Implements TabPageInterface


    ''' <summary>
    ''' Accepts a DataRow, a DataRowView or a Product. Any other type, or Nothing, leaves iprod as
    ''' Nothing, and the last branch then clears the row. This covers a product lookup that found
    ''' nothing.
    ''' </summary>
    Private Sub UpdateitemRow(RowIdx As Integer, obj As Object)
        Dim iprod As Product
        If TypeOf obj Is DataRow Then
            ' Data rows are mapped to a Product through SQL.ConvertToObject. A DataRowView is
            ' first unwrapped to its underlying Row.
            iprod = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            iprod = SQL.ConvertToObject(Of Product)(DirectCast(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            iprod = CType(obj, Product)
        End If

        If Not iprod Is Nothing Then
            Dim baseUnitConvertionValue As Decimal = 1
            Dim price As Decimal = 0
            ' RowTemp refers to the grid's own row object, so every assignment below changes the
            ' visible grid directly.
            Dim RowTemp As DataGridViewRow = ItemVDataGridView.Rows(RowIdx)
            ' TotalPrint is reset to 0 when the row is empty or holds a different product. If the
            ' same product number is chosen again, the existing print count is kept.
            If Not RowTemp.Cells(ProductNoColumn.Index).Value Is Nothing Then
                If RowTemp.Cells(ProductNoColumn.Index).Value.ToString = iprod.ProductNo Then
                Else
                    RowTemp.Cells(TotalPrintColumn.Index).Value = 0
                End If
            Else
                RowTemp.Cells(TotalPrintColumn.Index).Value = 0
            End If
            RowTemp.Cells(ProductNoColumn.Index).Value = iprod.ProductNo
            RowTemp.Cells(ProductIDColumn.Index).Value = iprod.ProductID
            ' The Tag holds the full Product. The serial-number button and SaveDetail read it back
            ' to check product and control types.
            RowTemp.Cells(ProductIDColumn.Index).Tag = iprod
            RowTemp.Cells(ProductNameColumn.Index).Value = iprod.ProductName
            RowTemp.Cells(WareHouseColumn.Index).Value = iprod.WarehouseNo

            ' Inventory, group and service products get an editable warehouse, and their quantity
            ' is editable only when the product has no control type. A group product also locks
            ' the ProductID cell. All other types lock the warehouse and start with quantity 1.
            If iprod.ProductTypeNo = EnumProductType.Inventory Or iprod.ProductTypeNo = EnumProductType.Group Or iprod.ProductTypeNo = EnumProductType.Service Then
                If iprod.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                    RowTemp.Cells(QtyColumn.Index).ReadOnly = True
                Else
                    RowTemp.Cells(QtyColumn.Index).ReadOnly = False
                End If
                RowTemp.Cells(WareHouseColumn.Index).ReadOnly = False
                If iprod.ProductTypeNo = EnumProductType.Group Then
                    RowTemp.Cells(ProductIDColumn.Index).ReadOnly = True
                End If
            Else
                RowTemp.Cells(QtyColumn.Index).ReadOnly = False
                RowTemp.Cells(WareHouseColumn.Index).ReadOnly = True
                RowTemp.Cells(QtyColumn.Index).Value = 1
            End If

            ' Quantity is forced to 1 unless the product is expiry-, serial- or
            ' combination-controlled. For those three control types the cell keeps whatever value
            ' it already had.
            If iprod.ProductControlTypeNo = EnumProductControlType.ExpControl Or iprod.ProductControlTypeNo = EnumProductControlType.SNControl Or iprod.ProductControlTypeNo = EnumProductControlType.Combination Then

            Else
                RowTemp.Cells(QtyColumn.Index).Value = 1
            End If

            ' The default sales discount is copied only for percent discounts. Otherwise the
            ' discount cell keeps its previous value.
            If iprod.DiscountTypeNo = EnumDiscountType.Percent Then
                RowTemp.Cells(DiscountColumn.Index).Value = iprod.DefaultSalesDiscount
            End If
            ' EstimatedDay can be Nothing, and the day cell then shows 0 rather than staying
            ' empty.
            If iprod.EstimatedDay IsNot Nothing Then
                RowTemp.Cells(HariColumn.Index).Value = iprod.EstimatedDay
            Else
                RowTemp.Cells(HariColumn.Index).Value = 0
            End If

            ' The product's stored units are loaded, and the base unit is inserted at index 0 with
            ' conversion 1. This way the combobox always offers the base unit, even when the
            ' product has no extra units.
            If iprod.Unit.Trim <> "" Then
                Dim listProdUnit As List(Of ProductUnit) = SQL.SelectProductUnitByProductNo(iprod.ProductNo, "")
                Dim unitnull As New ProductUnit()
                unitnull.ConvertionValue = 1
                unitnull.ProductNo = iprod.ProductNo
                unitnull.UnitName = iprod.Unit
                listProdUnit.Insert(0, unitnull)

                With RowTemp
                    Dim cd As DataGridViewComboBoxCell = CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                    ' The data source is cleared before the display and value members are changed
                    ' and the new list is bound. The cell value is set only after binding, so it
                    ' can match an item in the list.
                    cd.DataSource = Nothing
                    cd.DisplayMember = DbColumns.UnitName
                    cd.ValueMember = DbColumns.UnitName
                    cd.DataSource = listProdUnit
                    ' A default unit missing from the list falls back to the product's own unit.
                    Dim UnitValue As String = ShownUnit(iprod, listProdUnit)
                    cd.Value = UnitValue
                    cd.ReadOnly = False
                    ' When the base unit and the default unit differ, the default unit's
                    ' conversion value is looked up by name in the loaded list. The first match is
                    ' used.
                    If iprod.Unit <> iprod.DefaultUnit Then
                        Dim lstUnit = From t In listProdUnit Where t.UnitName = iprod.DefaultUnit.Trim Select t

                        Dim convertionValueDefaultUnit As Decimal = 1
                        If lstUnit.Count > 0 Then
                            convertionValueDefaultUnit = lstUnit(0).ConvertionValue
                        End If
                        ' Price is scaled by the conversion value of the product's default unit name,
                        ' and the divisor is always 1. For example, a sales price of 2,500 with
                        ' conversion 12 gives 30,000. With no matching unit the conversion stays 1
                        ' and the price is unchanged.
                        price = (iprod.SalesPrice * convertionValueDefaultUnit) / baseUnitConvertionValue
                    Else
                        ' When base and default unit are the same, the price is the sales price
                        ' unchanged. For example, 2,500 stays 2,500.
                        price = (iprod.SalesPrice) / baseUnitConvertionValue
                    End If
                End With
            Else
                ' A product with a blank unit gets a read-only unit cell with a cleared value. Its
                ' list holds one placeholder entry of three spaces with conversion 1, and the
                ' price is the plain sales price.
                With RowTemp
                    Dim cd As DataGridViewComboBoxCell = CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                    cd.DataSource = Nothing
                    cd.Value = Nothing
                    cd.ReadOnly = True
                    Dim ListUnit As New List(Of ProductUnit)
                    Dim emptyBaseUnit As New ProductUnit
                    emptyBaseUnit.ProductNo = iprod.ProductNo
                    emptyBaseUnit.UnitName = Space(3)
                    emptyBaseUnit.ConvertionValue = 1
                    ListUnit.Add(emptyBaseUnit)
                    cd.ValueMember = DbColumns.UnitName
                    cd.DisplayMember = DbColumns.UnitName
                    cd.DataSource = ListUnit
                    price = iprod.SalesPrice / baseUnitConvertionValue
                End With
            End If

            ' Only the unit price is written here. Callers run CalculateitemPrice afterward to
            ' derive discount and subtotal.
            RowTemp.Cells(PriceColumn.Index).Value = price


        Else
            ' Clears the row when no product could be resolved. Read-only flags, the unit combobox
            ' data source, TotalPrint and the warehouse detail number are not part of the cleared
            ' set.
            With ItemVDataGridView.Rows(RowIdx)
                .Cells(ProductNoColumn.Index).Value = Nothing
                .Cells(ProductIDColumn.Index).Value = Nothing
                .Cells(ProductIDColumn.Index).Tag = Nothing
                .Cells(ProductNameColumn.Index).Value = Nothing
                .Cells(PriceColumn.Index).Value = Nothing
                .Cells(HariColumn.Index).Value = Nothing
                .Cells(QtyColumn.Index).Value = Nothing
                .Cells(DiscountColumn.Index).Value = Nothing
                .Cells(DiscountValueColumn.Index).Value = Nothing
                .Cells(WareHouseColumn.Index).Value = Nothing
                .Cells(SubtotalColumn.Index).Value = Nothing
                .Cells(UnitColumn.Index).Value = Nothing
                .Cells(RemarksColumn.Index).Value = Nothing
            End With
        End If
    End Sub

    ''' <summary>
    ''' A work order must be selected before any browse button works. Without one, only a warning is
    ''' shown.
    ''' </summary>
    Private Sub ItemVDataGridView_TextBoxButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles ItemVDataGridView.TextBoxButtonClicked
        If selectedwo Is Nothing Then
            ShowSelectSWOWarning()
            Exit Sub
        End If
        If e.ColumnIndex = ProductIDColumn.Index Then '- production item no
            ' The product browse dialog is created for this click and disposed after it closes,
            ' whether or not a product was picked.
            Dim browse As New BrowseForm()
            browse.BrowseType = BrowseForm.BrowseTypes.Products
            If browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' EndEdit raises CellEndEdit. While the flag is True, that handler skips its own
                ' product lookup, so the row is filled only once, from the browsed object.
                DetailItemIsTextButtonClicked = True
                ItemVDataGridView.EndEdit()
                DetailItemIsTextButtonClicked = False
                ' The dirty notification brackets the row update. After it, the row price and then
                ' the order total are recalculated.
                ItemVDataGridView.NotifyCurrentCellDirty(True)
                UpdateitemRow(e.RowIndex, browse.SelectedObject)
                ItemVDataGridView.NotifyCurrentCellDirty(False)
                CalculateitemPrice(e.RowIndex)
                CalculateTotal()
            End If
            browse.Dispose()
        ElseIf e.ColumnIndex = SerialNumberColumn.Index Then
            ' The serial-number button needs a product already in the row. When the ProductID Tag
            ' is not a Product, a warning is shown and the handler exits.
            Dim iprod As Product 'iprod is product in row
            If TypeOf (ItemVDataGridView.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag) Is Product Then
                iprod = DirectCast(ItemVDataGridView.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)
            Else
                ShowSelectItemsWarning()
                Exit Sub
            End If


        End If
    End Sub


    ''' <summary>
    ''' Setting Cancel on DataError keeps the grid from showing its default error dialog for a bad
    ''' cell value, such as a unit value not found in the combobox list.
    ''' </summary>
    Private Sub ItemVDataGridView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles ItemVDataGridView.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' A typed product ID is uppercased and looked up by ProductID. A failed lookup returns
    ''' Nothing, and UpdateitemRow then clears the row. In this branch only the row price is
    ''' recalculated, not the order total.
    ''' </summary>
    Private Sub ItemVDataGridView_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles ItemVDataGridView.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If ItemVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                If ItemVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim <> "" Then
                    If Not DetailItemIsTextButtonClicked Then
                        Dim prod As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, ItemVDataGridView.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                        ItemVDataGridView.NotifyCurrentCellDirty(True)
                        UpdateitemRow(e.RowIndex, prod)
                        ItemVDataGridView.NotifyCurrentCellDirty(False)
                        CalculateitemPrice(e.RowIndex)
                    End If
                    ' The flag is reset after any non-empty ProductID edit, so a browse affects
                    ' only the one CellEndEdit it triggered.
                    DetailItemIsTextButtonClicked = False
                End If
            End If
        End If
        'DEFAULT SOLUTION
        If e.ColumnIndex = QtyColumn.Index Or e.ColumnIndex = PriceColumn.Index Or e.ColumnIndex = DiscountColumn.Index Then
            ' Changing quantity, price or discount recalculates that row first, then the order
            ' total, since the total depends on the row subtotals.
            CalculateitemPrice(e.RowIndex)
            CalculateTotal()
        End If
    End Sub


    ''' <summary>
    ''' Sets the head technician on the selected work order from the combobox, or Nothing when none
    ''' is chosen. It then collects the other technicians from VDataGridView1 and saves them
    ''' together with the work order in one call.
    ''' </summary>
    Public Sub saveTechnician()
        If Not selectedwo Is Nothing Then
            If Not TechnicianMultiColumnComboBox.SelectedValue Is Nothing Then
                selectedwo.TechnicianNo = TechnicianMultiColumnComboBox.SelectedValue.ToString
            Else
                selectedwo.TechnicianNo = Nothing
            End If

            Dim lstSPK As New List(Of ServiceWorkOrderTechnician)
            For Each row As DataGridViewRow In VDataGridView1.Rows
                Dim spk As New ServiceWorkOrderTechnician

                ' Rows with no technician number are skipped, and that includes the grid's empty
                ' new row.
                If row.Cells(TechnicianNoColumn.Index).Value Is Nothing Then
                    Continue For
                Else
                    ' A row that repeats the head technician aborts the whole save with a warning,
                    ' so nothing is stored.
                    If Not TechnicianMultiColumnComboBox.SelectedValue Is Nothing Then
                        If row.Cells(TechnicianNoColumn.Index).Value.ToString = TechnicianMultiColumnComboBox.SelectedValue.ToString Then
                            ShowTechnicianAlreadyUsedAsHeadTechnicianWarning(row.Cells(TechnicianNameColumn.Index).Value.ToString)
                            Exit Sub
                        End If
                    End If


                    Dim s = row.Cells(TechnicianNoColumn.Index).Value.ToString
                    ' Duplicates are checked only against rows already accepted. With rows A, B,
                    ' A, the third row triggers the warning and nothing is saved.
                    Dim cekifalreadychoosen = From t In lstSPK Where t.TechnicianNo = s Select t
                    If cekifalreadychoosen.Count > 0 Then
                        ShowTechnicianAlreadychoosenWarning(row.Cells(TechnicianNameColumn.Index).Value.ToString)
                        Exit Sub
                    End If

                    spk.ServiceWorkOrderNo = selectedwo.ServiceWorkOrderNo
                    spk.TechnicianNo = row.Cells(TechnicianNoColumn.Index).Value.ToString
                    lstSPK.Add(spk)

                End If

            Next

            ' The list is sent only after every row has passed both checks. The result decides
            ' whether the success or the failure message is shown.
            Dim succeed As Boolean = SQL.SaveServiceWorkOrderTechnician(lstSPK, selectedwo, True)
            If succeed Then
                SaveSuccess()
            Else
                ShowSaveFailed()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Pending edits in both grids are ended and committed first, so a value still being typed in
    ''' the current cell is included. Every validation failure below exits before the single save
    ''' call at the end, so nothing is saved partially.
    ''' </summary>
    Public Sub SaveDetail()
        VDataGridView3.EndEdit()
        VDataGridView3.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ItemVDataGridView.EndEdit()
        ItemVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Dim lstswoDetail As New List(Of ServiceWorkOrderDetail)
        Dim lstswoitemdetail As New List(Of ServiceWorkOrderItemDetail)
        Dim lstswoitemsn As New List(Of ServiceWorkOrderItemSN)
        Dim lstswoitemcomb As New List(Of ServiceWorkOrderItemCombination)

        ' Service detail rows come from VDataGridView3. The new row is skipped, and each other row
        ' must have its estimated days filled.
        For Each row As DataGridViewRow In VDataGridView3.Rows
            If row.IsNewRow Then
                Continue For
            Else
                If row.Cells(SOWDetailEstimateDays.Index).Value Is Nothing OrElse row.Cells(SOWDetailEstimateDays.Index).Value.ToString.Trim = "" Then
                    ShowEstimatedDaysWarning()
                    Exit Sub
                Else
                    Dim swoDetail As New ServiceWorkOrderDetail
                    ' The product kept in the row Tag decides whether a warehouse is needed. Only
                    ' Inventory products require one.
                    Dim iprod As Product = row.Cells(SOWdetailProductIDColumn.Index).Tag
                    If iprod.ProductTypeNo = EnumProductType.Inventory Then
                        If row.Cells(SWODetailWarehouseColumn.Index).Value Is Nothing Then
                            ShowSelectWarehouseWarning()
                            Exit Sub
                        End If
                    End If
                    ' The detail number is the work order number, a dash and the 1-based row
                    ' position, with no padding. Row 0 of order SWO1 gives SWO1-1, while item
                    ' details below use four digits, giving SWO1-0001.
                    swoDetail.ServiceWorkOrderDetailNo = selectedwo.ServiceWorkOrderNo & "-" & (row.Index + 1).ToString
                    swoDetail.ServiceWorkOrderNo = selectedwo.ServiceWorkOrderNo
                    swoDetail.ProductNo = row.Cells(SOWProductNoColumn.Index).Value.ToString
                    swoDetail.ProductName = row.Cells(SOWDetailProductName.Index).Value.ToString
                    swoDetail.Price = CDec(row.Cells(SOWProductDetailPrice.Index).Value)
                    swoDetail.EstimatedDay = CInt(row.Cells(SOWDetailEstimateDays.Index).Value)
                    Dim qty As Decimal = CDec(row.Cells(SWODetailQtyColumn.Index).Value)
                    ' The conversion value is fixed at 1 and is not taken from the unit list, so
                    ' the quantity is stored exactly as entered.
                    Dim convValue As Decimal = 1
                    swoDetail.Qty = qty
                    If row.Cells(SWODetailUnitColumn.Index).Value IsNot Nothing AndAlso Not row.Cells(SWODetailUnitColumn.Index).Value.ToString.Trim = "" Then
                        swoDetail.UnitName = row.Cells(SWODetailUnitColumn.Index).Value.ToString
                    Else
                        swoDetail.UnitName = ""
                    End If
                    swoDetail.ConvertionValue = convValue
                    If row.Cells(SWODetailWarehouseColumn.Index).Value IsNot Nothing Then
                        swoDetail.WarehouseNo = row.Cells(SWODetailWarehouseColumn.Index).Value.ToString
                    End If
                    ' Discount is stored as text, with "0" when the cell is empty. CDec of an
                    ' empty cell gives 0 for the discount value and the total.
                    swoDetail.Discount = If(row.Cells(SWODetailDiscountColumn.Index).Value IsNot Nothing, row.Cells(SWODetailDiscountColumn.Index).Value.ToString, "0")
                    swoDetail.DiscountValue = CDec(row.Cells(SWODetailDiscountValueColumn.Index).Value)
                    swoDetail.Total = CDec(row.Cells(SWODetailSubTotalColumn.Index).Value)
                    If row.Cells(SOWDetailRemarksColumn.Index).Value IsNot Nothing Then
                        swoDetail.Remarks = CStr(row.Cells(SOWDetailRemarksColumn.Index).Value)
                    Else
                        swoDetail.Remarks = ""
                    End If

                    ' Creation and update stamps both get the current time and the logged-in user
                    ' name.
                    swoDetail.CreatedOn = Now()
                    swoDetail.CreatedBy = SQL.LoginUser.UserName
                    If row.Cells(SWODetailTotalPrintColumn.Index).Value IsNot Nothing Then
                        swoDetail.TotalPrint = CInt(row.Cells(SWODetailTotalPrintColumn.Index).Value)
                    End If
                    If row.Cells(SWODetailWarehouseDetailNoColumn.Index).Value IsNot Nothing Then
                        swoDetail.WarehouseTransferDetailNo = row.Cells(SWODetailWarehouseDetailNoColumn.Index).Value.ToString
                    End If
                    swoDetail.UpdateOn = Now()
                    swoDetail.UpdateBy = SQL.LoginUser.UserName

                    lstswoDetail.Add(swoDetail)
                End If


            End If
        Next

        ' Item rows follow the same pattern as service rows. A row with no Product in its Tag
        ' stops the save with a warning.
        For Each row As DataGridViewRow In ItemVDataGridView.Rows
            If row.IsNewRow Then
                Continue For
            Else
                Dim iDetail As New ServiceWorkOrderItemDetail
                Dim iprod As Product = row.Cells(ProductIDColumn.Index).Tag
                If iprod Is Nothing Then
                    ShowSelectItemsWarning()
                    Exit Sub
                End If
                If iprod.ProductTypeNo = EnumProductType.Inventory Then
                    If row.Cells(WareHouseColumn.Index).Value Is Nothing Then
                        ShowSelectWarehouseWarning()
                        Exit Sub
                    End If
                End If
                iDetail.ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString
                iDetail.EstimatedDay = CInt(row.Cells(HariColumn.Index).Value)
                iDetail.Price = CDec(row.Cells(PriceColumn.Index).Value)
                iDetail.ProductName = row.Cells(ProductNameColumn.Index).Value.ToString
                ' Item detail numbers pad the 1-based row position to four digits. The third row
                ' of order SWO1 gives SWO1-0003, and the child serial and combination records link
                ' back through this number.
                iDetail.ServiceWorkOrderItemDetailNo = selectedwo.ServiceWorkOrderNo & "-" & (row.Index + 1).ToString("0000")
                iDetail.ServiceWorkOrderNo = selectedwo.ServiceWorkOrderNo
                iDetail.CreatedBy = SQL.LoginUser.UserName
                iDetail.CreatedOn = Now()
                iDetail.UpdateBy = SQL.LoginUser.UserName
                iDetail.UpdateOn = Now()
                Dim qty As Decimal = CDec(row.Cells(QtyColumn.Index).Value)
                Dim convValue As Decimal = 1
                iDetail.Qty = qty
                If row.Cells(UnitColumn.Index).Value IsNot Nothing AndAlso Not row.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    iDetail.UnitName = row.Cells(UnitColumn.Index).Value.ToString
                Else
                    iDetail.UnitName = ""
                End If
                iDetail.ConvertionValue = convValue
                If row.Cells(WareHouseColumn.Index).Value IsNot Nothing Then
                    iDetail.WarehouseNo = row.Cells(WareHouseColumn.Index).Value.ToString
                End If
                If row.Cells(DiscountColumn.Index).Value IsNot Nothing Then
                    iDetail.Discount = row.Cells(DiscountColumn.Index).Value.ToString
                Else
                    iDetail.Discount = "0"
                End If
                ' Empty discount, discount value, total print and warehouse detail cells fall back
                ' to "0", 0 or the object's own default.
                If row.Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                    iDetail.DiscountValue = CDec(row.Cells(DiscountValueColumn.Index).Value)
                Else
                    iDetail.DiscountValue = 0
                End If
                If row.Cells(RemarksColumn.Index).Value IsNot Nothing Then
                    iDetail.Remarks = row.Cells(RemarksColumn.Index).Value.ToString
                End If
                iDetail.Total = CDec(row.Cells(SubtotalColumn.Index).Value)
                If row.Cells(TotalPrintColumn.Index).Value IsNot Nothing Then
                    iDetail.TotalPrint = CInt(row.Cells(TotalPrintColumn.Index).Value)
                End If
                If row.Cells(WarehouseDetailNoColumn.Index).Value IsNot Nothing Then
                    iDetail.WarehouseTransferDetailNo = row.Cells(WarehouseDetailNoColumn.Index).Value.ToString
                End If
                Dim iproduct As Product = row.Cells(ProductIDColumn.Index).Tag


                If row.Cells(RemarksColumn.Index).Value IsNot Nothing Then
                    iDetail.Remarks = row.Cells(RemarksColumn.Index).Value.ToString
                End If
                'SN itu kudu nentuin kan. jangan di ngawur sesuai sisa dari yang lu save di detail transfer
                If row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                    If iproduct.ProductControlTypeNo = EnumProductControlType.ExpControl Or iproduct.ProductControlTypeNo = EnumProductControlType.SNControl Then 'alatberat

                        Dim lstPSN As List(Of ProductSerialNumberInherit) = DirectCast(row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                        If row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                            ShowSNCantNullWarning()
                            Exit Sub
                        End If
                        ' An empty serial list stops the save, so a serial-controlled row always
                        ' has at least one serial record.
                        If lstPSN.Count = 0 Then
                            ShowSNCantNullWarning()
                            Exit Sub
                        End If
                        ' Each selected serial becomes one record that copies the row's price,
                        ' product, quantity and detail number, plus that serial's own warehouse.
                        ' Three serials give three records, each carrying the full row quantity.
                        Dim ilpoitemsn = (From t In lstPSN Select u = New ServiceWorkOrderItemSN With {
                                                               .Price = iDetail.Price,
                                                               .ProductNo = iDetail.ProductNo,
                                                               .Qty = iDetail.Qty,
                                                               .ServiceWorkOrderItemDetailNo = iDetail.ServiceWorkOrderItemDetailNo,
                                                               .ServiceWorkOrderNo = selectedwo.ServiceWorkOrderNo,
                                                               .SerialNumber = t.ProductSerialNumberID,
                                                               .WarehouseNo = t.WarehouseNo,
                                                               .CreatedBy = SQL.LoginUser.UserName,
                                                               .CreatedOn = Now(),
                                                               .UpdateBy = SQL.LoginUser.UserName,
                                                               .UpdateOn = Now(),
                                                               .ProductSerialNumberNo = t.ProductSerialNumberNo
                                                               }).ToList
                        lstswoitemsn.AddRange(ilpoitemsn)
                    ElseIf iproduct.ProductControlTypeNo = EnumProductControlType.Combination Then 'obat
                        If row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                            ShowSNCantNullWarning()
                            Exit Sub
                        End If
                        Dim dt As DataTable = row.Cells(SerialNumberColumn.Index).Tag
                        ' Each DataTable row becomes one combination record with its combination
                        ' number and quantity, linked to this item detail.
                        Dim ilpocomb = From rs In dt Select u = New ServiceWorkOrderItemCombination With {
                                        .ServiceWorkOrderItemDetailNo = iDetail.ServiceWorkOrderItemDetailNo,
                                        .ServiceWorkOrderNo = selectedwo.ServiceWorkOrderNo,
                                        .CombinationNo = rs.Item(DbColumns.CombinationNo),
                                        .Qty = rs.Item(DbColumns.Qty)
                                                               }
                        lstswoitemcomb.AddRange(ilpocomb)
                    End If
                Else
                    ' Without selection data, serial- and expiry-controlled rows stop with the
                    ' serial warning and voucher rows with the voucher warning. Other control
                    ' types, combination included, are saved with no child records.
                    If iproduct.ProductControlTypeNo = EnumProductControlType.SNControl Or iproduct.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                        ShowSNCantNullWarning()
                        Exit Sub
                    ElseIf iproduct.ProductControlTypeNo = EnumProductControlType.Voucher Then
                        ShowVoucherCantNullWarning()
                        Exit Sub
                    End If
                End If
                ' The item detail is added only after its serial or combination data has passed
                ' the checks above.
                lstswoitemdetail.Add(iDetail)
            End If
        Next
        ' All four lists go to the database in one call together with the work order. The returned
        ' flag decides between the success and the failure message.
        Dim succeed As Boolean = False
        Dim msgXML As XElement = Nothing
        succeed = SQL.SaveServiceWorkOrderDetail(selectedwo, lstswoDetail, lstswoitemdetail, lstswoitemsn, lstswoitemcomb, msgXML, True)

        If succeed Then
            SaveSuccess()
        Else
            ShowSaveFailed()
        End If

    End Sub

End Class
