' Fills the form's item grid (ItemVDataGridView) and detail grid (VDataGridView3) from logged
' service work order lists, and shows the detail tab. Product numbers and serial numbers from the
' logged rows are turned into quoted SQL lists. One batched query then fetches products, units,
' serial numbers and every warehouse, and the results are split back by type. Serial numbers and
' combination names are joined onto the logged rows. Each grid row is first seeded by
' UpdateitemRow or UpdateRowDetail, then overwritten with logged values, then priced by
' CalculateitemPrice or CalculateDetailPrice, and CalculateTotal runs last.
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Imports IxroRel.UI
Imports IxroRel.Control
Imports BIS.RegionFramework
Imports MPS.GarvaRia

Partial Public Class ServiceWorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Loads everything only when both Detail and Item hold at least one row; ItemSN and ItemComb
    ''' may be Nothing or empty.
    ''' </summary>
    Private Sub LoadSWOLogDetail(Detail As List(Of ZENTAVIO.ServiceWorkOrderDetail), Item As List(Of ZENTAVIO.ServiceWorkOrderItemDetail), ItemSN As List(Of ZENTAVIO.ServiceWorkOrderItemSN), ItemComb As List(Of ZENTAVIO.ServiceWorkOrderItemCombination))
        ' If either required list is missing or empty, the empty Then branch leaves the tab
        ' visibility, column formats and both grids untouched.
        If Detail Is Nothing OrElse Detail.Count = 0 OrElse Item Is Nothing OrElse Item.Count = 0 Then
        Else



            DetailXtraTabPage.PageVisible = True

            ' Making these columns Decimal lets DecimalFormat apply to the cell values, because
            ' the format string only affects numeric values, not strings.
            QtyColumn.ValueType = GetType(Decimal)
            QtyColumn.DefaultCellStyle.Format = DecimalFormat
            SWODetailQtyColumn.ValueType = GetType(Decimal)
            SWODetailQtyColumn.DefaultCellStyle.Format = DecimalFormat
            SOWProductDetailPrice.ValueType = GetType(Decimal)
            SOWProductDetailPrice.DefaultCellStyle.Format = DecimalFormat
            SWODetailSubTotalColumn.ValueType = GetType(Decimal)
            SWODetailSubTotalColumn.DefaultCellStyle.Format = DecimalFormat


            PriceColumn.ValueType = GetType(Decimal)
            PriceColumn.DefaultCellStyle.Format = DecimalFormat
            SubtotalColumn.ValueType = GetType(Decimal)
            SubtotalColumn.DefaultCellStyle.Format = DecimalFormat


            ' The product numbers are joined with "','" so that, inside the ('{2}') of the query
            ' below, they become separate literals: "A" and "B" give 'A','B'. Doubling quotes
            ' keeps a value like O'Ray (sent as O''Ray) from ending the literal early. Detail rows
            ' with a Nothing ProductNo are left out here.
            Dim prdNolist As String = ""
            If Detail IsNot Nothing AndAlso Detail.Count > 0 Then
                Dim query = From arow In Detail Where arow.ProductNo IsNot Nothing Select arow.ProductNo.Replace("'", "''")
                Dim prdArray As String() = query.ToArray
                prdNolist = String.Join("','", prdArray)
            End If

            Dim prdDetailNolist As String = ""
            If Item IsNot Nothing AndAlso Item.Count > 0 Then
                ' Unlike the Detail list, an Item row with a Nothing ProductNo adds an empty
                ' literal '' instead of being skipped.
                Dim query = From arow In Item Select If(arow.ProductNo, "").Replace("'", "''")
                Dim prdArray As String() = query.ToArray
                prdDetailNolist = String.Join("','", prdArray)
            End If

            Dim SNDetailNolist As String = ""
            If ItemSN IsNot Nothing AndAlso ItemSN.Count > 0 Then
                ' When ItemSN is Nothing or empty, this stays "" and the serial query becomes IN
                ' (''), which matches only serial numbers stored as empty strings.
                Dim query = From arow In ItemSN Select If(arow.ProductSerialNumberNo, "").Replace("'", "''")
                Dim prdArray As String() = query.ToArray
                SNDetailNolist = String.Join("','", prdArray)
            End If
#Region "ItemList"

            ' Products and units are filtered by either list with OR. An empty list still forms
            ' valid SQL as IN (''), so the other list alone decides which rows come back.
            Dim stQueryItem As String = String.Format("Select * from {0} Where {1} IN ('{2}') OR {1} IN ('{3}'); ", DbTable.Product, DbColumns.ProductNo, prdNolist, prdDetailNolist)
            Dim stQueryUnit As String = String.Format("Select * from {0} Where {1} IN ('{2}') OR {1} IN ('{3}'); ", DbTable.ProductUnit, DbColumns.ProductNo, prdNolist, prdDetailNolist)
            Dim stQuerySerialNumber As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, SNDetailNolist)
            ' Warehouses are loaded unfiltered because every warehouse combo needs the full list.
            Dim stQueryWarehouse As String = String.Format("Select * from {0} ; ", DbTable.Warehouse)

            ' The four "; "-terminated statements go to the database in one call. The returned
            ' objects are separated again by type with OfType.
            Dim ObjectList = SQL.SelectTable(Of ZENTAVIO.Product, ZENTAVIO.ProductUnit, ZENTAVIO.ProductSerialNumber, ZENTAVIO.Warehouse)(
                                     stQueryItem &
                                     stQueryUnit &
                                   stQuerySerialNumber &
                                   stQueryWarehouse)
            Dim WarehouseRow = ObjectList.OfType(Of ZENTAVIO.Warehouse).ToList

            ' Both warehouse combo columns share one list. Because ValueMember is WarehouseNo, the
            ' cell values assigned later must be warehouse numbers, not names.
            WareHouseColumn.DisplayMember = DbColumns.WarehouseName
            WareHouseColumn.ValueMember = DbColumns.WarehouseNo
            WareHouseColumn.DataSource = WarehouseRow
            SWODetailWarehouseColumn.DisplayMember = DbColumns.WarehouseName
            SWODetailWarehouseColumn.ValueMember = DbColumns.WarehouseNo
            SWODetailWarehouseColumn.DataSource = WarehouseRow

            Dim ProductList = ObjectList.OfType(Of ZENTAVIO.Product).ToList
            Dim UnitList = ObjectList.OfType(Of ZENTAVIO.ProductUnit).ToList
            Dim SerialNumberList = ObjectList.OfType(Of ZENTAVIO.ProductSerialNumber).ToList

            ' Starts empty so that the per-row filter further down still runs, and finds nothing,
            ' when no serial numbers came back.
            Dim SerialNumberInheritList As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
            If SerialNumberList IsNot Nothing AndAlso SerialNumberList.Count > 0 Then
                ' Group Join followed by From over the group acts as an inner join. A logged
                ' serial entry with no master record is dropped, and one with several matches
                ' yields several rows. Qty and DetailNo come from the logged entry, and the
                ' remaining fields come from the master serial record.
                SerialNumberInheritList = (From SN In ItemSN
                                           Group Join SerialNumber In SerialNumberList
                                           On SN.ProductSerialNumberNo Equals SerialNumber.ProductSerialNumberNo
                                           Into ListSerialNumber = Group
                                           From SerialNumber In ListSerialNumber
                                           Select New ZENTAVIO.AlriVio.ProductSerialNumberInherit With {
                .ProductSerialNumberNo = SerialNumber.ProductSerialNumberNo,
                .ProductSerialNumberID = SerialNumber.ProductSerialNumberID,
                .ProductNo = SerialNumber.ProductNo,
                .ExpiredDate = SerialNumber.ExpiredDate,
                .Qty = SN.Qty,
                .DetailNo = SN.ServiceWorkOrderItemDetailNo}).ToList
            End If

#End Region
#Region "CombinationList"


            ' Columns added without a type default to String. That is why the detail number filter
            ' further down quotes its value, while CombinationNo (Long) is compared unquoted.
            Dim dtSWOLogCombination = New DataTable
            dtSWOLogCombination.Columns.Add(DbColumns.ServiceWorkOrderItemDetailNo)
            dtSWOLogCombination.Columns.Add(DbColumns.ServiceWorkOrderNo)
            dtSWOLogCombination.Columns.Add(DbColumns.CombinationNo, GetType(Long))
            dtSWOLogCombination.Columns.Add(DbColumns.Qty, GetType(Decimal))
            dtSWOLogCombination.Columns.Add(DbColumns.CombinationName)

            If ItemComb IsNot Nothing AndAlso ItemComb.Count > 0 Then
                Dim CombNolist As String = ""
                If ItemComb IsNot Nothing AndAlso ItemComb.Count > 0 Then
                    ' CombinationNo is numeric, so the values are joined with plain commas: 5 and
                    ' 9 give IN (5,9).
                    Dim query = From arow In ItemComb Select arow.CombinationNo
                    Dim CombNoarray As Long() = query.ToArray
                    CombNolist = String.Join(",", CombNoarray)
                Else
                    CombNolist = "''"
                End If

                ' Fetches combination names once for all logged combinations, instead of running
                ' one query per row.
                Dim dtCombinationName As DataTable = SQL.SelectInherit(EnumSelectInheritType.DistinctCombinationNameView, " Where " & DbColumns.CombinationNo & " IN (" & CombNolist & ")", False)
                For Each row In ItemComb
                    Dim newrow = dtSWOLogCombination.NewRow
                    newrow(DbColumns.ServiceWorkOrderItemDetailNo) = row.ServiceWorkOrderItemDetailNo
                    newrow(DbColumns.ServiceWorkOrderNo) = row.ServiceWorkOrderNo
                    newrow(DbColumns.CombinationNo) = row.CombinationNo
                    newrow(DbColumns.Qty) = row.Qty

                    ' Looks up the name by DataTable filter expression, for example "CombinationNo
                    ' = 5". The first match wins; with no match the name cell stays DBNull.
                    Dim row1 = dtCombinationName.Select(DbColumns.CombinationNo & " = " & row.CombinationNo)
                    If row1.Length > 0 Then
                        newrow(DbColumns.CombinationName) = CStr(row1(0)(DbColumns.CombinationName))
                    End If
                    dtSWOLogCombination.Rows.Add(newrow)
                    row1 = Nothing
                Next
            End If
#End Region

#Region "ItemDetail"

            ' Item rows whose ProductNo did not come back in ProductList get no grid row at all.
            For Each Row In Item
                Dim Product As ZENTAVIO.Product
                Product = (From arow In ProductList
                           Where arow.ProductNo = Row.ProductNo
                           Select arow).FirstOrDefault
                If Not Product Is Nothing Then
                    Dim DTrowIdx As Integer

                    ' Rows.Add returns the new row's index, which the helper calls and
                    ' CalculateitemPrice use. UpdateitemRow runs before the logged values are
                    ' written, so anything it sets in the cells named below is overwritten.
                    DTrowIdx = ItemVDataGridView.Rows.Add
                    Dim newRow As DataGridViewRow = ItemVDataGridView.Rows(DTrowIdx)
                    UpdateitemRow(DTrowIdx, Product, UnitList)

                    newRow.Cells(ProductNoColumn.Index).Value = Product.ProductNo
                    newRow.Cells(ProductIDColumn.Index).Value = Product.ProductID
                    newRow.Cells(ProductNameColumn.Index).Value = Row.ProductName
                    newRow.Cells(PriceColumn.Index).Value = Row.Price
                    newRow.Cells(HariColumn.Index).Value = Row.EstimatedDay
                    newRow.Cells(QtyColumn.Index).Value = Row.Qty
                    newRow.Cells(SubtotalColumn.Index).Value = Row.Total

                    newRow.Cells(DiscountColumn.Index).Value = Row.Discount
                    newRow.Cells(DiscountValueColumn.Index).Value = Row.DiscountValue


                    newRow.Cells(ServiceWorkOrderItemNoColumn.Index).Value = Row.ServiceWorkOrderItemDetailNo
                    ' The unit cell is filled only if a DataSource is in place after
                    ' UpdateitemRow. Otherwise the logged unit name is not shown.
                    Dim colUnit = CType(newRow.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                    If colUnit.DataSource IsNot Nothing Then

                        Dim DataList = CType(colUnit.DataSource, List(Of ZENTAVIO.ProductUnit))
                        Dim UnitName = Row.UnitName
                        Dim result = (From aUnit In DataList
                                      Where aUnit.UnitName = UnitName).Select(Function(unit) unit).ToList
                        ' A unit whose name matches the logged one is selected as it is.
                        If result.Count <> 0 Then
                            colUnit.Value = result(0).UnitName
                            colUnit.DataSource = DataList
                        Else
                            ' The logged unit is no longer among the product's units, so a
                            ' placeholder with ConvertionValue 1 is put first in the list. A combo
                            ' cell can then display the unit name that was saved on the log.
                            Dim NewUnit As New ZENTAVIO.ProductUnit
                            NewUnit.ProductNo = Product.ProductNo
                            NewUnit.UnitName = Row.UnitName
                            NewUnit.ConvertionValue = 1

                            DataList.Insert(0, NewUnit)
                            colUnit.Value = NewUnit.UnitName
                            colUnit.DataSource = DataList

                        End If

                    End If
                    If Row.WarehouseNo IsNot Nothing Then
                        newRow.Cells(SWODetailWarehouseColumn.Index).Value = Row.WarehouseNo
                    End If

                    ' Expiry-controlled and serial-controlled products carry their serial entries
                    ' in the cell Tag. Only entries matching both this row's detail number and its
                    ' product number are kept, and each is copied into a new object.
                    If Product.ProductControlTypeNo = EnumProductControlType.ExpControl Or Product.ProductControlTypeNo = EnumProductControlType.SNControl Then
                        Dim ResultList = (From SNItem In SerialNumberInheritList
                                          Where SNItem.DetailNo = Row.ServiceWorkOrderItemDetailNo And SNItem.ProductNo = Row.ProductNo
                                          Select New ZENTAVIO.AlriVio.ProductSerialNumberInherit With {
                                                       .ProductSerialNumberNo = SNItem.ProductSerialNumberNo,
                                                       .ProductSerialNumberID = SNItem.ProductSerialNumberID,
                                                       .ProductNo = SNItem.ProductNo,
                                                       .ExpiredDate = SNItem.ExpiredDate,
                                                       .Qty = SNItem.Qty,
                                                       .DetailNo = SNItem.DetailNo}).ToList
                        ' The "SN" marker is set only when entries exist, so a controlled product
                        ' with no logged serials shows an empty cell.
                        If ResultList IsNot Nothing AndAlso ResultList.Count > 0 Then
                            newRow.Cells(SerialNumberColumn.Index).Value = "SN"
                            newRow.Cells(SerialNumberColumn.Index).Tag = ResultList
                            SerialNumberList.AddRange(ResultList)
                        End If

                    ElseIf Product.ProductControlTypeNo = EnumProductControlType.Combination Then

                        ' The detail number is quoted because that DataTable column is a String.
                        ' The matching combination rows are copied into a new DataTable stored in
                        ' the Tag.
                        Dim Result() = dtSWOLogCombination.Select(DbColumns.ServiceWorkOrderItemDetailNo & "='" & Row.ServiceWorkOrderItemDetailNo & "'")
                        ' CopyToDataTable throws on an empty row set, so the copy runs only when
                        ' at least one row matched.
                        If Result.Length > 0 Then
                            newRow.Cells(SerialNumberColumn.Index).Value = "SN"
                            newRow.Cells(SerialNumberColumn.Index).Tag = Result.CopyToDataTable
                        End If
                        Result = Nothing


                    End If

                    newRow.Cells(TotalPrintColumn.Index).Value = Row.TotalPrint
                    ' A row with any print count (TotalPrint > 0) is made read-only, so printed
                    ' lines cannot be edited from the grid.
                    If Row.TotalPrint > 0 Then
                        newRow.ReadOnly = True
                    End If
                    If Row.WarehouseTransferDetailNo IsNot Nothing Then
                        newRow.Cells(WarehouseDetailNoColumn.Index).Value = Row.WarehouseTransferDetailNo
                    End If
                    If Row.Remarks IsNot Nothing Then
                        newRow.Cells(RemarksColumn.Index).Value = Row.Remarks
                    End If

                    ' Price is recalculated after every cell, including unit, quantity and
                    ' discounts, has been filled, because the stored Total is set before these
                    ' inputs are final.
                    CalculateitemPrice(DTrowIdx)
                End If
            Next
#End Region

#Region "DetailItem"

            If Detail.Count > 0 Then
                ' Follows the same steps as the item section, but against VDataGridView3 and its
                ' SOW/SWODetail columns. It has no serial-number or combination handling.
                For Each DetailRow In Detail

                    Dim Product As ZENTAVIO.Product
                    Product = (From arow In ProductList
                               Where arow.ProductNo = DetailRow.ProductNo
                               Select arow).FirstOrDefault
                    If Not Product Is Nothing Then
                        Dim DTrowIdx As Integer
                        DTrowIdx = VDataGridView3.Rows.Add
                        Dim newRow As DataGridViewRow = VDataGridView3.Rows(DTrowIdx)
                        ' Seeds the detail row from the product and unit list, including the unit
                        ' combo DataSource that is checked a few lines down.
                        UpdateRowDetail(DTrowIdx, Product, UnitList)
                        newRow.Cells(SOWProductNoColumn.Index).Value = Product.ProductNo
                        newRow.Cells(SOWdetailProductIDColumn.Index).Value = Product.ProductID
                        newRow.Cells(SOWDetailProductName.Index).Value = DetailRow.ProductName
                        newRow.Cells(SOWProductDetailPrice.Index).Value = DetailRow.Price
                        newRow.Cells(SOWDetailEstimateDays.Index).Value = DetailRow.EstimatedDay
                        newRow.Cells(SWODetailQtyColumn.Index).Value = DetailRow.Qty
                        newRow.Cells(SWODetailSubTotalColumn.Index).Value = DetailRow.Total


                        newRow.Cells(SWODetailDiscountColumn.Index).Value = DetailRow.Discount
                        newRow.Cells(SWODetailDiscountValueColumn.Index).Value = DetailRow.DiscountValue


                        newRow.Cells(ServiceWorkOrderDetailNoColumn.Index).Value = DetailRow.ServiceWorkOrderDetailNo
                        Dim colUnit = CType(newRow.Cells(SWODetailUnitColumn.Index), DataGridViewComboBoxCell)
                        If colUnit.DataSource IsNot Nothing Then

                            Dim DataList = CType(colUnit.DataSource, List(Of ZENTAVIO.ProductUnit))
                            Dim UnitName = DetailRow.UnitName
                            Dim result = (From aUnit In DataList
                                          Where aUnit.UnitName = UnitName
                                          ).Select(Function(unit) unit).ToList
                            If result.Count <> 0 Then
                                colUnit.Value = result(0).UnitName
                                colUnit.DataSource = DataList
                            Else
                                ' Adds the same placeholder unit as in the item grid, so a logged
                                ' unit that is missing from the product's units still displays.
                                Dim NewUnit As New ZENTAVIO.ProductUnit
                                NewUnit.ProductNo = Product.ProductNo
                                NewUnit.UnitName = DetailRow.UnitName
                                NewUnit.ConvertionValue = 1

                                DataList.Insert(0, NewUnit)
                                colUnit.Value = NewUnit.UnitName
                                colUnit.DataSource = DataList

                            End If
                        End If

                        If DetailRow.WarehouseNo IsNot Nothing Then
                            newRow.Cells(SWODetailWarehouseColumn.Index).Value = DetailRow.WarehouseNo
                        End If

                        If DetailRow.Remarks IsNot Nothing Then
                            newRow.Cells(SOWDetailRemarksColumn.Index).Value = DetailRow.Remarks
                        End If

                        newRow.Cells(SWODetailTotalPrintColumn.Index).Value = DetailRow.TotalPrint
                        ' Printed detail lines are locked the same way as printed item lines.
                        If DetailRow.TotalPrint > 0 Then
                            newRow.ReadOnly = True
                        End If

                        If DetailRow.WarehouseTransferDetailNo IsNot Nothing Then
                            newRow.Cells(SWODetailWarehouseDetailNoColumn.Index).Value = DetailRow.WarehouseTransferDetailNo
                        End If

                        ' Recomputes the row price from the filled cells before the grand total is
                        ' taken.
                        CalculateDetailPrice(DTrowIdx)


                    End If
                Next

            End If
#End Region

            ' Runs once, after both grids are fully loaded, so the total reflects every row priced
            ' above.
            CalculateTotal()

        End If

    End Sub


End Class
