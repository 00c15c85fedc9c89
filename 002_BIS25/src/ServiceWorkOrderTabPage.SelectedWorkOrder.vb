' Handles a change of the selected service work order by resetting the form's state and rebuilding
' its grids from the database. The focused row of fastdatalistview1 becomes selectedwo. Its detail
' lines go to VDataGridView3 and its item lines to ItemVDataGridView, while its status
' confirmations, calls and technicians fill the remaining grids. While the detail and item rows
' load, any shortage is appended to AvailabilityinfoTextBox, and IsStockAvailable ends True only
' when no shortage text was written. Per-row pricing comes from CalculateDetailPrice and
' CalculateitemPrice, and the grand total from CalculateTotal once every row is present.
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.Data.PivotGrid
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Xml.Serialization
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports System.Windows.Forms

Partial Public Class ServiceWorkOrderTabPage
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub indexchange(sender As Object, e As EventArgs)
        ' All the loading below runs only on the UI thread; when InvokeRequired is True the
        ' handler returns without touching any control.
        If (VDataGridView1.InvokeRequired) Then
        Else


            ' Everything left over from the previous selection is cleared first, so rows,
            ' serial-number lists and the shortage text never mix two work orders.
            ' IsStockAvailable starts False and only the final check below can make it True.
            VDataGridView1.Rows.Clear()
            AvailabilityinfoTextBox.Text = ""
            IsStockAvailable = False
            AllRowSN = New List(Of BISFramework.ProductSerialNumberInherit)
            AllRowVoucher = New List(Of BISFramework.VoucherInherit)
            listdetail = New List(Of ServiceWorkOrderDetail)
            listitem = New List(Of ServiceWorkOrderItemDetail)
            ' With no selection the technician combo stays empty, and it is set again below only
            ' when the order has a TechnicianNo.
            TechnicianMultiColumnComboBox.SelectedIndex = -1
            ' The name of the active tab page decides whether the stock checks further down run;
            ' only the names "3" and "4" enable them.
            Dim tipe = XtraTabControl2.SelectedTabPage.Name


            selectedwo = New ServiceWorkOrder
            ' Takes the first status grid whose Name equals fastdatalistview1.Name; if none
            ' matches, indexing the empty list throws.
            gridcon = statusGrids.Where(Function(c) c.Name = fastdatalistview1.Name).Select(Function(q) q).ToList()(0)
            ' The focused row may be a raw DataRow, a DataRowView over a DataTable, or an object
            ' bound directly. The first two are mapped to ServiceWorkOrder through
            ' SQL.ConvertToObject. Anything else is assigned as is, and a Nothing row sends
            ' control to ClearField.
            Dim selobj = fastdatalistview1.GetFocusedRow
            If TypeOf (selobj) Is DataRow Then
                Dim row As DataRow = selobj
                selectedwo = SQL.ConvertToObject(Of ServiceWorkOrder)(row)
            ElseIf TypeOf (selobj) Is DataRowView Then
                Dim row1 As DataRowView = selobj
                selectedwo = SQL.ConvertToObject(Of ServiceWorkOrder)(row1.Row)
            Else
                selectedwo = selobj
            End If



            ' The remaining grids are cleared only after selectedwo is set; VDataGridView1 was
            ' already cleared at the top.
            VDataGridView3.Rows.Clear()
            ItemVDataGridView.Rows.Clear()
            VDataGridView2.Rows.Clear()
            RemarksVDataGridView.Rows.Clear()

            If selectedwo IsNot Nothing Then

                If selectedwo.TechnicianNo IsNot Nothing Then
                    TechnicianMultiColumnComboBox.SelectedValue = selectedwo.TechnicianNo
                End If


                ' Every stored detail line of the order is loaded by its ServiceWorkOrderNo, and
                ' listdetail is rebuilt from them. A grid row is added only when the line's
                ' product still resolves, so a line whose product is missing stays in listdetail
                ' but gets no row.
                Dim entitydetails = SQL.SelectTable(Of ServiceWorkOrderDetail)(ZENTAVIO.AlriVio.DbColumns.ServiceWorkOrderNo, selectedwo.ServiceWorkOrderNo, "")

                If entitydetails.Count > 0 Then
                    listdetail = New List(Of ServiceWorkOrderDetail)
                    listdetail.AddRange(entitydetails)
                    For Each det As ServiceWorkOrderDetail In entitydetails
                        Dim pro As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, det.ProductNo, "")

                        If pro IsNot Nothing Then
                            Dim rowidx As Integer = VDataGridView3.Rows.Add()

                            Dim row As DataGridViewRow = VDataGridView3.Rows(rowidx)
                            ' UpdateRowDetail runs before the cells are filled. The unit cell's
                            ' DataSource is read only after it, and when no list is bound there
                            ' the saved unit name is not applied to the cell.
                            UpdateRowDetail(rowidx, pro)

                            row.Cells(SOWProductNoColumn.Index).Value = pro.ProductNo
                            row.Cells(SOWdetailProductIDColumn.Index).Value = pro.ProductID
                            row.Cells(SOWDetailProductName.Index).Value = det.ProductName
                            row.Cells(SOWProductDetailPrice.Index).Value = det.Price
                            row.Cells(SOWDetailEstimateDays.Index).Value = det.EstimatedDay
                            row.Cells(SWODetailQtyColumn.Index).Value = det.Qty
                            row.Cells(SWODetailSubTotalColumn.Index).Value = det.Total
                            row.Cells(SWODetailDiscountColumn.Index).Value = det.Discount
                            row.Cells(SWODetailDiscountValueColumn.Index).Value = det.DiscountValue
                            row.Cells(ServiceWorkOrderDetailNoColumn.Index).Value = det.ServiceWorkOrderDetailNo
                            Dim celuom As DataGridViewComboBoxCell = CType(row.Cells(SWODetailUnitColumn.Index), DataGridViewComboBoxCell)

                            If celuom.DataSource IsNot Nothing Then

                                Dim lic As List(Of ProductUnit) = CType(celuom.DataSource, List(Of ProductUnit))
                                Dim uomname As String = det.UnitName


                                ' If the saved unit name is not among the product's units, a unit
                                ' with ConvertionValue 1 is inserted at the front so the combo
                                ' cell can show the stored value. For example, units "A","B" with
                                ' a saved "C" become "C","A","B" and the cell shows "C".
                                Dim chqty = lic.Where(Function(c) c.UnitName = uomname).Select(Function(c) c)
                                If chqty.Count = 0 Then
                                    Dim addnew As New ProductUnit()
                                    addnew.ProductNo = pro.ProductNo
                                    addnew.UnitName = det.UnitName
                                    addnew.ConvertionValue = 1
                                    lic.Insert(0, addnew)
                                    celuom.Value = addnew.UnitName
                                    ' The list is assigned back to DataSource after the cell value
                                    ' is set, in both branches.
                                    celuom.DataSource = lic
                                Else
                                    celuom.Value = chqty(0).UnitName
                                    celuom.DataSource = lic
                                End If

                            End If


                            If det.WarehouseNo IsNot Nothing Then
                                row.Cells(SWODetailWarehouseColumn.Index).Value = det.WarehouseNo

                            End If
                            If det.Remarks IsNot Nothing Then
                                row.Cells(SOWDetailRemarksColumn.Index).Value = det.Remarks
                            End If
                            row.Cells(SWODetailTotalPrintColumn.Index).Value = det.TotalPrint
                            ' A line with a positive TotalPrint is loaded as read-only, so its
                            ' values cannot be edited in the grid.
                            If det.TotalPrint > 0 Then
                                row.ReadOnly = True
                            End If

                            If det.WarehouseTransferDetailNo IsNot Nothing Then
                                row.Cells(SWODetailWarehouseDetailNoColumn.Index).Value = det.WarehouseTransferDetailNo
                            End If

                            ' Pricing runs only after qty, price and discount cells are filled,
                            ' because it works from those cells of the same row.
                            CalculateDetailPrice(rowidx)
                            ' Service-type products are skipped here. For instance, stock Qty 5
                            ' against TotalQty 8 appends "<name> Not Enough Stock" and forces
                            ' IsStockAvailable to False.
                            If tipe = "4" Or tipe = "3" Then
                                If pro.ProductTypeNo <> EnumProductType.Service Then
                                    If pro.Qty < det.TotalQty Then

                                        AvailabilityinfoTextBox.Text = AvailabilityinfoTextBox.Text & pro.ProductName & " Not Enough Stock" & vbNewLine
                                        IsStockAvailable = False
                                    End If
                                End If

                            End If

                        End If
                    Next
                End If


                'item

                Dim items = SQL.SelectTable(Of ServiceWorkOrderItemDetail)(DbColumns.ServiceWorkOrderNo, selectedwo.ServiceWorkOrderNo, "")

                ' Combination components are loaded once for the whole order, with single quotes
                ' doubled in the number. Each Combination item row below then takes its own part
                ' of this table.
                Dim detJT As DataTable = SQL.SelectInherit(EnumSelectInheritType.ServiceWorkOrderItemCombinationView, " WHERE " & DbTable.ServiceWorkOrderItemCombination & "." & DbColumns.ServiceWorkOrderNo & " = '" & Replace(selectedwo.ServiceWorkOrderNo, "'", "''") & "'", False)

                ' Serial-number rows are likewise fetched once for the order and filtered in
                ' memory for each item, instead of one query per item.
                Dim alljoblist As List(Of ServiceWorkOrderItemSN) = SQL.SelectTable(Of ServiceWorkOrderItemSN)(DbColumns.ServiceWorkOrderNo, selectedwo.ServiceWorkOrderNo, "")
                ' Item lines follow the same pattern as the detail lines: listitem is rebuilt and
                ' rows are added only for products that resolve.
                If items.Count > 0 Then
                    listitem = New List(Of ServiceWorkOrderItemDetail)
                    listitem.AddRange(items)
                    For Each it As ServiceWorkOrderItemDetail In items
                        Dim pro As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, it.ProductNo, "")

                        If pro IsNot Nothing Then
                            Dim rowidx As Integer = ItemVDataGridView.Rows.Add()

                            Dim row As DataGridViewRow = ItemVDataGridView.Rows(rowidx)
                            UpdateitemRow(rowidx, pro)

                            row.Cells(ProductNoColumn.Index).Value = pro.ProductNo
                            row.Cells(ProductIDColumn.Index).Value = pro.ProductID
                            row.Cells(ProductNameColumn.Index).Value = it.ProductName
                            row.Cells(PriceColumn.Index).Value = it.Price
                            row.Cells(HariColumn.Index).Value = it.EstimatedDay
                            row.Cells(QtyColumn.Index).Value = it.Qty
                            row.Cells(SubtotalColumn.Index).Value = it.Total
                            row.Cells(DiscountColumn.Index).Value = it.Discount
                            row.Cells(DiscountValueColumn.Index).Value = it.DiscountValue
                            row.Cells(ServiceWorkOrderItemNoColumn.Index).Value = it.ServiceWorkOrderItemDetailNo
                            Dim celuom As DataGridViewComboBoxCell = CType(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)

                            If celuom.DataSource IsNot Nothing Then

                                Dim lic As List(Of ProductUnit) = CType(celuom.DataSource, List(Of ProductUnit))
                                Dim uomname As String = it.UnitName


                                Dim chqty = lic.Where(Function(c) c.UnitName = uomname).Select(Function(c) c)
                                If chqty.Count = 0 Then
                                    Dim addnew As New ProductUnit()
                                    addnew.ProductNo = pro.ProductNo
                                    addnew.UnitName = it.UnitName
                                    addnew.ConvertionValue = 1
                                    lic.Insert(0, addnew)
                                    celuom.Value = addnew.UnitName
                                    celuom.DataSource = lic
                                Else
                                    celuom.Value = chqty(0).UnitName
                                    celuom.DataSource = lic
                                End If

                            End If


                            If it.WarehouseNo IsNot Nothing Then
                                row.Cells(WareHouseColumn.Index).Value = it.WarehouseNo

                            End If


                            ' Serial- and expiry-controlled items carry their
                            ' ProductSerialNumberInherit list in the serial-number cell's Tag. The
                            ' list is assigned even when empty, and its entries are also collected
                            ' into AllRowSN across all rows.
                            If pro.ProductControlTypeNo = EnumProductControlType.ExpControl Or pro.ProductControlTypeNo = EnumProductControlType.SNControl Then
                                Dim itemsns As List(Of ServiceWorkOrderItemSN) = (From lj In alljoblist
                                                                                  Where lj.ServiceWorkOrderItemDetailNo = it.ServiceWorkOrderItemDetailNo
                                                                                  Select lj).ToList
                                Dim snlist As New List(Of ProductSerialNumberInherit)

                                If itemsns IsNot Nothing AndAlso itemsns.Count > 0 Then
                                    For Each sd In itemsns
                                        ' Each SN row is resolved to its ProductSerialNumber to
                                        ' get the ID; rows whose serial number no longer exists
                                        ' are dropped from the list.
                                        Dim pos As ProductSerialNumber = SQL.SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo, sd.ProductSerialNumberNo, "")
                                        If pos IsNot Nothing Then
                                            snlist.Add(New ProductSerialNumberInherit() With {.DetailNo = sd.ServiceWorkOrderItemDetailNo, .Qty = sd.Qty, .ProductSerialNumberNo = sd.ProductSerialNumberNo, .ProductSerialNumberID = pos.ProductSerialNumberID, .WarehouseNo = sd.WarehouseNo})
                                        End If
                                    Next
                                End If
                                row.Cells(SerialNumberColumn.Index).Tag = snlist
                                If snlist IsNot Nothing AndAlso snlist.Count > 0 Then
                                    AllRowSN.AddRange(snlist)
                                End If

                            ElseIf pro.ProductControlTypeNo = EnumProductControlType.Combination Then
                                ' For Combination products the Tag holds a DataTable of this
                                ' item's component rows. The Length check matters because
                                ' CopyToDataTable throws on an empty sequence, so an item with no
                                ' components keeps a Nothing Tag.
                                Dim diitemsvc As DataRow() = detJT.Select(DbColumns.ServiceWorkOrderItemDetailNo & "='" & Replace(it.ServiceWorkOrderItemDetailNo, "'", "''") & "'")
                                If diitemsvc.Length > 0 Then
                                    row.Cells(SerialNumberColumn.Index).Tag = diitemsvc.CopyToDataTable
                                End If
                                diitemsvc = Nothing

                            End If

                            row.Cells(TotalPrintColumn.Index).Value = it.TotalPrint
                            If it.TotalPrint > 0 Then
                                row.ReadOnly = True
                            End If

                            If it.WarehouseTransferDetailNo IsNot Nothing Then
                                row.Cells(WarehouseDetailNoColumn.Index).Value = it.WarehouseTransferDetailNo
                            End If

                            If it.Remarks IsNot Nothing Then
                                row.Cells(RemarksColumn.Index).Value = it.Remarks
                            End If


                            CalculateitemPrice(rowidx)
                            ' The item stock check skips only expiry-controlled products, so
                            ' service products are checked here. A shortage only appends text, and
                            ' IsStockAvailable stays False either way because the text is no
                            ' longer empty.
                            If tipe = "4" Or tipe = "3" Then
                                If pro.ProductControlTypeNo <> EnumProductControlType.ExpControl Then
                                    If pro.Qty < it.TotalQty Then
                                        AvailabilityinfoTextBox.Text = AvailabilityinfoTextBox.Text & pro.ProductName & " Not Enough Stock" & vbNewLine
                                    End If
                                End If
                            End If

                        End If
                    Next

                End If

                ' The grand total is computed once, after both grids are fully populated.
                CalculateTotal()
                ' "READY" and IsStockAvailable = True are set only when no shortage line was
                ' written. When the stock checks did not run because of the tab name, this is
                ' always the outcome.
                If AvailabilityinfoTextBox.Text.Trim = "" Then
                    AvailabilityinfoTextBox.Text = "READY"
                    IsStockAvailable = True
                End If




                ' Confirmations are listed newest first. Status numbers are turned into names
                ' through the full status table, which is loaded once rather than per
                ' confirmation.
                Dim cflist As List(Of ServiceWorkOrderConfirmation) = (From cf In SQL.SelectTable(Of ServiceWorkOrderConfirmation)(DbColumns.ServiceWorkOrderNo, selectedwo.ServiceWorkOrderNo, "")
                                                                       Order By cf.CreatedOn Descending).ToList

                If cflist.Count > 0 Then
                    Dim allstatus As List(Of ServiceWorkOrderStatus) = SQL.SelectTable(Of ServiceWorkOrderStatus)()
                    For Each cft As ServiceWorkOrderConfirmation In cflist
                        Dim trueendstatus As String = cft.ToServiceWorkOrderStatusNo
                        Dim truebeforestatus As String = cft.FromServiceWorkOrderStatusNo

                        Dim endarray = (From sts In allstatus
                                        Where sts.ServiceWorkOrderStatusNo = trueendstatus
                                        Select sts.ServiceWorkOrderStatusName).ToList


                        Dim beforarray = (From sts In allstatus
                                          Where sts.ServiceWorkOrderStatusNo = truebeforestatus
                                          Select sts.ServiceWorkOrderStatusName).ToList


                        ' A confirmation whose from or to status has no matching name gets no row
                        ' in the remarks grid.
                        If beforarray.Count > 0 And endarray.Count > 0 Then
                            Dim rowindex As Integer = RemarksVDataGridView.Rows.Add()
                            Dim remarkRow As DataGridViewRow = RemarksVDataGridView.Rows(rowindex)
                            remarkRow.Cells(FromStatusColumn.Index).Value = beforarray(0)
                            remarkRow.Cells(ToStatusColumn.Index).Value = endarray(0)
                            remarkRow.Cells(ConfirmationRemarksColumn.Index).Value = cft.Remarks
                            remarkRow.Cells(RemakeCreateon.Index).Value = cft.CreatedOn
                        End If
                    Next
                End If

                callKomentar()

                ' Call records are shown newest first, one grid row each, with no lookups needed.
                Dim calllist As List(Of ServiceWorkOrderCalling) = (From cf In SQL.SelectTable(Of ServiceWorkOrderCalling)(DbColumns.ServiceWorkOrderNo, selectedwo.ServiceWorkOrderNo, "")
                                                                    Order By cf.CreatedOn Descending).ToList

                If calllist.Count > 0 Then
                    For Each cft As ServiceWorkOrderCalling In calllist
                        Dim callrowid As Integer = VDataGridView2.Rows.Add()
                        Dim callRow As DataGridViewRow = VDataGridView2.Rows(callrowid)
                        callRow.Cells(CallDateColumn.Index).Value = cft.CreatedOn
                        callRow.Cells(TitleColumn.Index).Value = cft.Title
                        callRow.Cells(ResponseColumn.Index).Value = cft.Responses
                        callRow.Cells(CallingbyColumn.Index).Value = cft.CallingBy
                    Next
                End If

                ' Assigned technicians are resolved one by one, and any technician number that no
                ' longer matches a Technician record is left out of VDataGridView1.
                Dim technicianlist = SQL.SelectTable(Of ServiceWorkOrderTechnician)(DbColumns.ServiceWorkOrderNo, selectedwo.ServiceWorkOrderNo, "")
                If technicianlist IsNot Nothing AndAlso technicianlist.Count > 0 Then
                    For Each sof As ServiceWorkOrderTechnician In technicianlist
                        Dim spr As Technician = SQL.SelectObject(Of Technician)(DbColumns.TechnicianNo, sof.TechnicianNo, "")
                        If spr IsNot Nothing Then
                            Dim vdt As Integer = VDataGridView1.Rows.Add()
                            Dim technicianRow As DataGridViewRow = VDataGridView1.Rows(vdt)
                            technicianRow.Cells(TechnicianNoColumn.Index).Value = spr.TechnicianNo
                            technicianRow.Cells(TechnicianIDColumn.Index).Value = spr.TechnicianID
                            technicianRow.Cells(TechnicianNameColumn.Index).Value = spr.TechnicianName

                        End If
                    Next

                End If

            Else
                ' When there is no selected order, ClearField resets the form; the grids and lists
                ' cleared above remain empty.
                ClearField()
            End If
        End If
    End Sub
End Class
