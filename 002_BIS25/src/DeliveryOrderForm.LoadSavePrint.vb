' Loads, saves and prints a delivery order held in the form's header controls and the
' VDataGridView1 grid. LoadData reads a stored order and LoadlogData rebuilds one from a logged
' snapshot; both hand LoadHeader and LoadDetails the same three inputs: the detail list, a
' combination DataTable and a serial list. LoadDetails calls LoadDODetail for each line, and
' LoadDODetail tags each row with its serials or combination rows. Save checks the header, turns
' grid rows into details with ConvertRowToObject (top-level rows first, then child rows, sharing
' one counter) and posts them, then can call Print. Print rebuilds report records from the grid
' rather than from the database, so it reflects whatever the grid currently shows.
Imports ZENTAVIO.AlriVio.Layer
Imports System.Collections.Generic
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Class


Partial Public Class DeliveryOrderForm
    Inherits DevExpress.XtraEditors.XtraForm



    ''' <summary>
    ''' Builds one PrintDOInvoice record per grid row, loads the .repx layout from the report folder
    ''' and either previews it in a ReportForm or prints it directly. When isPreview is False and
    ''' sales order tracking is on, an order already printed at least once is refused.
    ''' InvoiceFileName, when given, takes priority over DefaultDOInvoice.
    ''' </summary>
    Public Sub Print(ByVal isPreview As Boolean, Optional DeliveryOrder As String = Nothing, Optional InvoiceFileName As String = Nothing)
        Dim TheOldInvoiceNo As String = ""
        If DeliveryOrder IsNot Nothing Then
            TheOldInvoiceNo = DeliveryOrder
        End If

        ' A loaded order's own number replaces the DeliveryOrder argument, so the argument only
        ' counts while the form has no _EditedObject.
        If _EditedObject IsNot Nothing Then
            TheOldInvoiceNo = _EditedObject.DeliveryOrderNo
        End If

        If isPreview = False Then
            ' The reprint check looks up the stored order by DeliveryOrderNo. A TotalPrint of 1 or
            ' more stops the print, and no report is built. Previews are never blocked.
            If SQL.HasOtherModule(ZENTAVIO.AlriVio.Query.OtherModuleItemTypes.SalesOrderTracking, ZENTAVIO.AlriVio.Query.ObjectTypes.DeliveryOrder) Then

                Dim ThisInvoice As ZENTAVIO.DeliveryOrder = SQL.SelectObject(Of ZENTAVIO.DeliveryOrder)(ZENTAVIO.AlriVio.DbColumns.DeliveryOrderNo, TheOldInvoiceNo, "")
                If ThisInvoice IsNot Nothing Then
                    If ThisInvoice.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(ThisInvoice.DeliveryOrderID)
                        Exit Sub
                    End If
                End If
            End If

        End If

        Dim ListOfData As New List(Of PrintDOInvoice)
        Dim ListOfSO As New List(Of String)
        ' Header values such as customer, company, dates and numbers are copied onto every record,
        ' so a report bound to the list can show them beside any detail line.
        For Each Row As DataGridViewRow In VDataGridView1.Rows
            If Row.IsNewRow Then Continue For
            Dim PrintDo As New PrintDOInvoice
            PrintDo.Description = DescriptionMultiTypeTextBox.Text
            If Row.Cells(ProductNameColumn.Index).Value Is Nothing Then
                PrintDo.ProductName = ""
            Else
                If Row.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    PrintDo.ProductName = ""
                Else
                    PrintDo.ProductName = Row.Cells(ProductNameColumn.Index).Value.ToString
                End If

            End If

            PrintDo.CustomerName = SupplierMultiColumnComboBox.Text
            Dim Customer As ZENTAVIO.Customer = Nothing
            ' CustomerAddress and CustomerID stay unset when no customer item is selected, even
            ' though CustomerName still takes the combo's text.
            If SupplierMultiColumnComboBox.SelectedItem IsNot Nothing Then
                Customer = SupplierMultiColumnComboBox.SelectedItem
            End If
            If Customer IsNot Nothing Then
                PrintDo.CustomerAddress = Customer.Address.Trim
                PrintDo.CustomerID = Customer.CustomerID
            End If
            If Row.Cells(POIDColumn.Index).Value IsNot Nothing Then
                ' ListOfSO collects sales orders already fetched in this loop. Only the first row
                ' of each sales order gets TanggalSO; later rows with the same order skip the
                ' lookup and leave TanggalSO unset.
                Dim ListOfSoNo = ListOfSO.Where(Function(p) p = Row.Cells(POIDColumn.Index).Value.ToString).Select(Function(p) p)
                If ListOfSoNo.Count = 0 Then
                    ' POIDColumn holds the sales order's SalesOrderID, the value LoadDODetail
                    ' writes there, so the lookup uses that column.
                    Dim ThisSo As ZENTAVIO.SalesOrder = SQL.SelectObject(Of ZENTAVIO.SalesOrder)(DbColumns.SalesOrderID, Row.Cells(POIDColumn.Index).Value, "")
                    If ThisSo IsNot Nothing Then
                        ListOfSO.Add(ThisSo.SalesOrderID)
                        PrintDo.TanggalSO = ThisSo.OrderDate
                    End If

                End If


            End If

            If Row.Cells(ProductIDColumn.Index).Value Is Nothing Then
                PrintDo.ProductNo = ""
            Else
                If Row.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                    PrintDo.ProductNo = ""
                Else
                    PrintDo.ProductNo = Row.Cells(ProductIDColumn.Index).Value.ToString
                End If

            End If

            Dim _productdescription As String = ""
            ' The product's own Description is appended later to the printed description. It is
            ' looked up by ProductNoColumn, while ProductNo on the record comes from
            ' ProductIDColumn.
            If Not (Row.Cells(ProductNoColumn.Index).Value Is Nothing OrElse Row.Cells(ProductNoColumn.Index).Value.ToString.Trim = "") Then
                Dim Product As ZENTAVIO.Product = SQL.SelectObject(Of ZENTAVIO.Product)(DbColumns.ProductNo, Row.Cells(ProductNoColumn.Index).Value, "")
                If Product IsNot Nothing Then
                    _productdescription = Product.Description.Trim
                End If
            End If

            ' A missing or blank quantity prints as 0. Any other value is assigned as it stands
            ' and converted implicitly to the Qty property's type.
            If Row.Cells(QtyColumn.Index).Value Is Nothing Then
                PrintDo.Qty = 0
            Else
                If Row.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                    PrintDo.Qty = 0
                Else
                    PrintDo.Qty = Row.Cells(QtyColumn.Index).Value
                End If

            End If
            If Row.Cells(UnitColumn.Index).Value Is Nothing Then
                PrintDo.UnitName = ""
            Else
                If Row.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    PrintDo.UnitName = ""
                Else
                    PrintDo.UnitName = Row.Cells(UnitColumn.Index).Value.ToString
                End If

            End If

            If SQL.TheCompanyProfile IsNot Nothing Then
                PrintDo.CompanyName = SQL.TheCompanyProfile.CompanyName
                PrintDo.CompanyPhone1 = SQL.TheCompanyProfile.FirstPhoneNumber
                PrintDo.CompanyAddress = SQL.TheCompanyProfile.Address
                PrintDo.Fax = SQL.TheCompanyProfile.FirstFaxNumber
            End If
            ' QtyTerbilang is produced from the quantity already settled above, so a blank cell
            ' gives the result for 0.
            PrintDo.QtyTerbilang = IxroRel.Arithmetic.Math.ReadIndonesianNumber(PrintDo.Qty)
            PrintDo.DeliveryDate = PurchaseDateTimePicker.Value
            PrintDo.DeliveryOrderID = PurchaseNoMultiTypeTextBox.Text
            PrintDo.ShippingTypeNo = FOBMultiColumnComboBox.Text
            PrintDo.ShipmentNo = ShipViaMultiColumnComboBox.Text
            PrintDo.ShipDate = ShipDateDateTimePicker.Value
            ' The printed description is the product name, then optionally the serial number and
            ' the product description, each on its own line after a CR/LF.
            PrintDo.COmpleteProductDescription = PrintDo.ProductName
            If Not PrintDo.SerialNumber Is Nothing AndAlso Not PrintDo.SerialNumber = "" Then
                PrintDo.COmpleteProductDescription &= vbCrLf & PrintDo.SerialNumber
            End If
            If Not _productdescription.Trim = "" Then
                PrintDo.COmpleteProductDescription &= vbCrLf & _productdescription
            End If
            ' SONo joins the orders seen so far, not all orders on the document. With rows from
            ' orders A, B, A the records get "A", "A,B" and "A,B".
            If ListOfSO.Count > 0 Then
                PrintDo.SONo = String.Join(",", ListOfSO.ToArray)
            End If
            If Not _EditedObject Is Nothing Then
                PrintDo.TotalPrint = _EditedObject.TotalPrint
            End If


            ListOfData.Add(PrintDo)

        Next

        Dim PrintFormName As String = ""
        If Not DefaultDOInvoice Is Nothing Then
            PrintFormName = DefaultDOInvoice.FileName
        End If

        If Not InvoiceFileName Is Nothing Then
            PrintFormName = InvoiceFileName
        End If


        ' The test is case-insensitive and matches ".repx" anywhere in the name. "DOForm" becomes
        ' "DOForm.repx", while "DOForm.REPX" is left as it is.
        If InStr(PrintFormName, ".repx", CompareMethod.Text) <= 0 Then
            PrintFormName = PrintFormName & ".repx"
        End If


        ' The layout is always resolved inside MySettings.ReportFolder. If it is not there, the
        ' method warns and stops before any ReportForm is created.
        PrintFormName = MySettings.ReportFolder & "\" & PrintFormName

        If My.Computer.FileSystem.FileExists(PrintFormName) = False Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If


        ' Open report windows are matched on the loaded order's DeliveryOrderNo, or on the text in
        ' the number box when nothing is loaded.
        Dim TheOldInvoiceNo2 As String = PurchaseNoMultiTypeTextBox.Text
        If Not _EditedObject Is Nothing Then
            TheOldInvoiceNo2 = _EditedObject.DeliveryOrderNo
        End If

        Dim ReportList = My.Application.OpenForms.OfType(Of ReportForm).Where(Function(p) p.InvoiceType = ReportForm.InvoiceTypes.DeliveryOrder AndAlso p.InvoiceNo = TheOldInvoiceNo2)

        ' A preview reuses an already open report window for this order and only brings it
        ' forward, so that window keeps its earlier data. A direct print always builds a fresh
        ' report.
        If ReportList.Count > 0 Then
            If isPreview Then
                Dim _ReportForm As ReportForm = ReportList.ToList(0)
                MainForm.TabControl1.SelectForm(_ReportForm)
            Else
                ' isPreview is False inside this branch, so the report is printed and the form
                ' disposed right after.
                Dim _ReportForm As New ReportForm

                _ReportForm.InvoiceType = ReportForm.InvoiceTypes.DeliveryOrder
                _ReportForm.IsInvoice = True


                _ReportForm.InvoiceNo = TheOldInvoiceNo
                _ReportForm.ReportPath = PrintFormName
                Dim Report As New DevExpress.XtraReports.UI.XtraReport
                Report.LoadLayout(PrintFormName)
                Report.DataSource = ListOfData
                _ReportForm.DocumentViewer1.DocumentSource = Report

                If isPreview = True Then
                    BISGlobalFunction.ShowForm(_ReportForm, Nothing)
                    BISGlobalFunction.SelectForm(_ReportForm)
                Else
                    _ReportForm.PrintReport()
                    _ReportForm.Dispose()
                End If
            End If

        Else
            ' No matching window is open, so a new ReportForm is bound to the records just built.
            ' A preview leaves it open for the user, and a print disposes it once PrintReport
            ' returns.
            Dim _ReportForm As New ReportForm

            _ReportForm.InvoiceType = ReportForm.InvoiceTypes.DeliveryOrder
            _ReportForm.IsInvoice = True


            _ReportForm.InvoiceNo = TheOldInvoiceNo
            _ReportForm.ReportPath = PrintFormName
            Dim Report As New DevExpress.XtraReports.UI.XtraReport
            Report.LoadLayout(PrintFormName)
            Report.DataSource = ListOfData
            _ReportForm.DocumentViewer1.DocumentSource = Report

            If isPreview = True Then
                BISGlobalFunction.ShowForm(_ReportForm, Nothing)
                BISGlobalFunction.SelectForm(_ReportForm)
            Else
                _ReportForm.PrintReport()
                _ReportForm.Dispose()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Checks the given rows and turns each into a DeliveryOrderDetail added to OrderListObjek.
    ''' Serials go into AllSN and combination records into allCombs. It returns False at the first
    ''' invalid row after showing a warning; rows handled before that stay in the lists and i stays
    ''' advanced, which is why Save builds new lists on every call. Rows with no ProductNo are
    ''' skipped without error.
    ''' </summary>
    Private Function ConvertRowToObject(ByVal parentrows As DataGridViewRow(), ByVal NewDO As ZENTAVIO.DeliveryOrder, ByRef OrderListObjek As List(Of ZENTAVIO.DeliveryOrderDetail), ByRef i As Integer, ByRef AllSN As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit), ByRef allCombs As List(Of ZENTAVIO.DeliveryOrderDetailCombination)) As Boolean
        For Each thisrow As DataGridViewRow In parentrows
            Dim ThisSalesItem As New ZENTAVIO.DeliveryOrderDetail
            If thisrow.IsNewRow Then Continue For
            If thisrow.Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
            If thisrow.Cells(QtyColumn.Index).Value Is Nothing Then
                MessageBox.ShowQtyWarning()
                Return False
            End If
            If thisrow.Cells(QtyColumn.Index).Value.ToString = "" Then
                MessageBox.ShowQtyWarning()
                Return False
            End If
            ' The quantity must convert with CDec, and zero or a negative value is rejected.
            If CDec(thisrow.Cells(QtyColumn.Index).Value) <= 0 Then
                MessageBox.ShowQtyNegativeWarning()
                Return False
            End If

            Dim Warehouse As DataGridViewComboBoxCell = thisrow.Cells(WarehouseColumn.Index)
            If Warehouse.Value Is Nothing Then
                ' The ProductIDColumn cell's Tag carries the Product. A missing warehouse is only
                ' an error for inventory products; other types save with a Nothing WarehouseNo.
                Dim ThisProduct As ZENTAVIO.Product = thisrow.Cells(ProductIDColumn.Index).Tag
                If ThisProduct.ProductTypeNo = EnumProductType.Inventory Then

                    If Warehouse.Value Is Nothing Then
                        MessageBox.ShowSelectWarehouseWarning()
                        Return False
                    End If
                End If
            End If

            ' i is ByRef and shared across Save's two calls, so numbering runs on from top-level
            ' rows into child rows. With order number N and i reaching 12, the detail number is
            ' N-0012.
            i += 1

            ThisSalesItem.DeliveryOrderDetailNo = NewDO.DeliveryOrderNo & "-" & i.ToString("0000")
            ' The number is written back into the grid so a later child row can pick it up as its
            ' parent number.
            thisrow.Cells(DetailNoColumn.Index).Value = ThisSalesItem.DeliveryOrderDetailNo
            ThisSalesItem.DeliveryOrderNo = NewDO.DeliveryOrderNo
            ThisSalesItem.ProductNo = thisrow.Cells(ProductNoColumn.Index).Value.ToString
            ThisSalesItem.Qty = CDec(thisrow.Cells(QtyColumn.Index).Value)
            ThisSalesItem.WarehouseNo = CType(Warehouse.Value, String)
            If Not thisrow.Cells(ParentColumn.Index).Value Is Nothing Then
                ' The parent is taken to be the first grid row with the same ParentColumn value
                ' whose ProductIDColumn is non-null but blank. That row's DetailNoColumn must
                ' already hold a value for the parent number to be read.
                Dim ListOfRow = VDataGridView1.Rows.Cast(Of Object).Where(Function(p) Not CType(p, DataGridViewRow).Cells(ParentColumn.Index).Value Is Nothing AndAlso CType(p, DataGridViewRow).Cells(ParentColumn.Index).Value.ToString = thisrow.Cells(ParentColumn.Index).Value.ToString AndAlso Not CType(p, DataGridViewRow).Cells(ProductIDColumn.Index).Value Is Nothing AndAlso CType(p, DataGridViewRow).Cells(ProductIDColumn.Index).Value.ToString.Trim = "").Select(Function(p) CType(p, DataGridViewRow))

                If ListOfRow.Count > 0 Then
                    ThisSalesItem.ParentDeliveryOrderDetailNo = ListOfRow(0).Cells(DetailNoColumn.Index).Value.ToString
                End If

            End If
            If thisrow.Cells(ProductNameColumn.Index).Value Is Nothing Then
                ThisSalesItem.ProductName = ""
            Else

                If thisrow.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    ThisSalesItem.ProductName = ""
                Else
                    ThisSalesItem.ProductName = thisrow.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If

            If thisrow.Cells(PurchaseOrderNoColumn.Index).Value Is Nothing Then
                ThisSalesItem.SalesOrderNo = Nothing
            Else

                If thisrow.Cells(PurchaseOrderNoColumn.Index).Value.ToString.Trim = "" Then
                    ThisSalesItem.SalesOrderNo = Nothing
                Else
                    ThisSalesItem.SalesOrderNo = thisrow.Cells(PurchaseOrderNoColumn.Index).Value.ToString

                    ' SalesOrderDetailNo is only set when a sales order number is present. In that
                    ' case the detail-number cell is expected to be filled as well.
                    ThisSalesItem.SalesOrderDetailNo = thisrow.Cells(PurchaseOrderDetailNoColumn.Index).Value.ToString
                End If
            End If


            Dim Unit As DataGridViewComboBoxCell = thisrow.Cells(UnitColumn.Index)
            If Unit.Value Is Nothing Then
                ThisSalesItem.UnitName = ""
            Else
                ThisSalesItem.UnitName = Unit.Value.ToString
            End If
            Dim TheProduct As ZENTAVIO.Product = thisrow.Cells(ProductIDColumn.Index).Tag
            ' The SerialNumberColumn Tag holds a list of ProductSerialNumberInherit for serial or
            ' batch products and a DataTable for combination products. Which one is read depends
            ' on the product's control type.
            If thisrow.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                If TheProduct.ProductControlTypeNo = ItemControlTypes.SerialNumber Or TheProduct.ProductControlTypeNo = ItemControlTypes.Batch Then
                    ' ToList copies the list, so the rows added to AllSN do not change the list
                    ' held in the cell.
                    Dim SerialNumbers As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = CType(thisrow.Cells(SerialNumberColumn.Index).Tag, List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)).ToList

                    If TheProduct.ProductControlTypeNo = ItemControlTypes.Batch Or TheProduct.ProductControlTypeNo = ItemControlTypes.SerialNumber Then
                        If thisrow.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                            MessageBox.ShowSNCantNullWarning()
                            Return False
                        End If
                        If SerialNumbers.Count = 0 Then
                            MessageBox.ShowSNCantNullWarning()
                            Return False
                        End If
                    End If


                    Dim NunewSN = (From p As ZENTAVIO.AlriVio.ProductSerialNumberInherit In SerialNumbers Select p)
                    AllSN.AddRange(NunewSN.ToList)
                ElseIf TheProduct.ProductControlTypeNo = ItemControlTypes.Voucher Then
                    MessageBox.ProductVoucherNotSupported()
                    Return False
                ElseIf TheProduct.ProductControlTypeNo = ItemControlTypes.Combination Then
                    If thisrow.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        MessageBox.ShowCombinationCantNullWarning()

                        Return False
                    End If
                    ' Each DataTable row becomes a combination record carrying this detail's
                    ' numbers, and a DBNull Qty counts as 0.
                    Dim WarrantyTable As DataTable = thisrow.Cells(SerialNumberColumn.Index).Tag
                    ' Each record is tied to this row's detail number.
                    Dim NunewSN = (From p As DataRow In WarrantyTable.AsEnumerable Select New ZENTAVIO.DeliveryOrderDetailCombination With {
                                                                  .DeliveryOrderDetailNo = ThisSalesItem.DeliveryOrderDetailNo,
                                                                  .DeliveryOrderNo = ThisSalesItem.DeliveryOrderNo,
                                                                  .CombinationNo = p(DbColumns.CombinationNo),
                                                                  .Qty = IIf(IsDBNull(p(DbColumns.Qty)), 0, p(DbColumns.Qty))})
                    allCombs.AddRange(NunewSN)
                End If
            Else
                ' Without a Tag, serial, batch and voucher products are refused. Every other type,
                ' combination included, passes without any serial or combination records.
                If TheProduct.ProductControlTypeNo = ItemControlTypes.SerialNumber Or TheProduct.ProductControlTypeNo = ItemControlTypes.Batch Then
                    MessageBox.ShowSNCantNullWarning()
                    Return False
                ElseIf TheProduct.ProductControlTypeNo = ItemControlTypes.Voucher Then
                    MessageBox.ProductVoucherNotSupported()
                    Return False

                End If

            End If


            ' The detail is added only after all checks for its row have passed.
            OrderListObjek.Add(ThisSalesItem)

        Next
        Return True
    End Function


    ''' <summary>
    ''' Shows a saved delivery order with its invoiced and returned quantities. Save and Next
    ''' follow the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As DeliveryOrder)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.DeliveryOrder)
        NextButton.Enabled = SaveButton.Enabled
        LoadHeader(obj)
        Dim doNo As String = obj.DeliveryOrderNo
        ' The detail query uses a {0} placeholder filled from the object array, while the
        ' combination query below uses a named @No SqlParameter.
        Dim details As List(Of DeliveryOrderDetail) = SQL.SelectTable(Of DeliveryOrderDetail)(DbColumns.DeliveryOrderNo & "={0}", New Object() {doNo})
        Dim dtcomb As DataTable = SQL.SelectInherit(EnumSelectInheritType.DeliveryOrderDetailCombinationView, " WHERE " & DbColumns.DeliveryOrderNo & "=@No", New List(Of System.Data.Common.DbParameter) From {New System.Data.SqlClient.SqlParameter("@No", doNo)}, False)
        ' Serials are fetched by delivery order number. LoadDODetail later splits them per line by
        ' DetailNo.
        LoadDetails(details, dtcomb, SQL.SelectSerialNumberByDONo(obj.DeliveryOrderNo))
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from a logged snapshot. Nothing is shown if it holds no DeliveryOrder.
    ''' </summary>
    Private Sub LoadlogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As DeliveryOrder = Allobj.OfType(Of DeliveryOrder).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        LoadHeader(obj)
        ' The table uses the same column names the combination view supplies in LoadData, so
        ' LoadDODetail can filter either source in the same way. CombinationNo is typed Int64 and
        ' Qty Decimal.
        Dim dtcomb As New DataTable
        dtcomb.Columns.Add(DbColumns.DeliveryOrderDetailNo)
        dtcomb.Columns.Add(DbColumns.DeliveryOrderNo)
        dtcomb.Columns.Add(DbColumns.CombinationNo, GetType(Int64))
        dtcomb.Columns.Add(DbColumns.Qty, GetType(Decimal))
        For Each c In Allobj.OfType(Of DeliveryOrderDetailCombination)()
            dtcomb.Rows.Add(c.DeliveryOrderDetailNo, c.DeliveryOrderNo, c.CombinationNo, c.Qty)
        Next
        ' The snapshot's serial rows become the inherit objects the rows carry, matched by detail.
        Dim snlist As List(Of ProductSerialNumberInherit) = (From p In Allobj.OfType(Of DeliveryOrderSN)()
                                                             Select New ProductSerialNumberInherit With {.DetailNo = p.DeliveryOrderDetailNo,
                                                                                                        .ProductSerialNumberNo = p.ProductSerialNumberNo,
                                                                                                        .RefNo = obj.DeliveryOrderNo,
                                                                                                        .Qty = p.Qty}).ToList
        ' Details come straight from the snapshot, with no database read of the order's lines.
        LoadDetails(Allobj.OfType(Of DeliveryOrderDetail).ToList, dtcomb, snlist)
    End Sub

    Private Sub LoadHeader(ByVal obj As DeliveryOrder)
        InfoLabel.Visible = True
        ' Both timestamps use dd-MM-yy HH:mm:ss, so 5 March 2024 14:07:09 appears as 05-03-24
        ' 14:07:09.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        PurchaseNoMultiTypeTextBox.Text = obj.DeliveryOrderID
        PurchaseDateTimePicker.Value = obj.DeliveryDate
        SupplierMultiColumnComboBox.SelectedValue = obj.CustomerNo
        ' Shipping type, shipment and branch are set only when the order has a value, so a null
        ' leaves the combo's current selection in place.
        If obj.ShippingTypeNo IsNot Nothing Then FOBMultiColumnComboBox.SelectedValue = obj.ShippingTypeNo
        If obj.ShipmentNo IsNot Nothing Then ShipViaMultiColumnComboBox.SelectedValue = obj.ShipmentNo
        ShipDateDateTimePicker.Value = obj.ShipDate
        DescriptionMultiTypeTextBox.Text = obj.Description
        RefMultiTypeTextBox.Text = obj.Ref
        Ref1MultiTypeTextBox.Text = obj.Ref1
        Ref2MultiTypeTextBox.Text = obj.Ref2
        If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
        ValidateCheckBox.Checked = obj.HasValidate
        ' The invoiced and returned quantity columns are only made visible once a saved or logged
        ' order is shown.
        QtyInvoicedColumn.Visible = True
        QtyReturnColumn.Visible = True
    End Sub

    ''' <summary>
    ''' Top-level lines are loaded each with its components straight beneath it; the orders they
    ''' come from become the picker's selection.
    ''' </summary>
    Private Sub LoadDetails(ByVal details As List(Of DeliveryOrderDetail), ByVal dtcomb As DataTable, ByVal snlist As List(Of ProductSerialNumberInherit))
        ' The grid, AllRowSN and _SelectedPO are cleared first, so loading twice does not pile up
        ' rows, serials or order numbers.
        VDataGridView1.Rows.Clear()
        AllRowSN.Clear()
        _SelectedPO.Clear()
        ' A Nothing serial list is replaced with an empty one, so LoadDODetail can filter it
        ' without a null check.
        If snlist Is Nothing Then snlist = New List(Of ProductSerialNumberInherit)
        ' Top-level lines are those with no parent number. A detail whose parent number matches no
        ' top-level line is never placed in the grid.
        For Each sd In details.Where(Function(d) d.ParentDeliveryOrderDetailNo Is Nothing)
            Dim parentdetail As DeliveryOrderDetail = sd
            Dim Parent As DataGridViewRow = LoadDODetail(sd, True, dtcomb, snlist)
            ' The parent product's ProductDetail rows are read once per parent and passed to
            ' SetReadonly for each of its children.
            Dim pd As List(Of ProductDetail) = SQL.SelectTable(Of ProductDetail)(DbColumns.ProductNo & "={0}", New Object() {sd.ProductNo})
            For Each child In details.Where(Function(d) d.ParentDeliveryOrderDetailNo = parentdetail.DeliveryOrderDetailNo)
                SetReadonly(LoadDODetail(child, False, dtcomb, snlist), Parent, pd)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Adds a grid row for one stored detail and returns it. Product lookup and UpdateRow come
    ''' first; the stored detail values are written afterwards, so they are what those cells end up
    ''' holding.
    ''' </summary>
    Private Function LoadDODetail(ByVal det As DeliveryOrderDetail, ByVal IsParent As Boolean, ByVal dtcomb As DataTable, ByVal snlist As List(Of ProductSerialNumberInherit)) As DataGridViewRow
        Dim indx As Integer = VDataGridView1.Rows.Add
        Dim row As DataGridViewRow = VDataGridView1.Rows(indx)
        Dim Prod As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, det.ProductNo, "")
        ' SetRowVisibility is applied only to child rows, and only when their product still
        ' exists.
        If Not IsParent AndAlso Prod IsNot Nothing Then SetRowVisibility(Prod, row)
        UpdateRow(indx, Prod, Nothing, Nothing, Nothing, False)
        row.Cells(DetailNoColumn.Index).Value = det.DeliveryOrderDetailNo
        row.Cells(ProductNameColumn.Index).Value = det.ProductName
        row.Cells(QtyColumn.Index).Value = det.Qty
        row.Cells(WarehouseColumn.Index).Value = det.WarehouseNo
        row.Cells(UnitColumn.Index).Value = det.UnitName
        row.Cells(QtyInvoicedColumn.Index).Value = det.QtyInvoice
        row.Cells(QtyReturnColumn.Index).Value = det.QtyReturn
        row.Cells(PurchaseOrderNoColumn.Index).Value = det.SalesOrderNo
        row.Cells(PurchaseOrderDetailNoColumn.Index).Value = det.SalesOrderDetailNo
        ' Each distinct sales order number goes into _SelectedPO once, however many lines refer to
        ' it. POIDColumn receives the order's SalesOrderID, which Print later uses for its lookup.
        If det.SalesOrderNo IsNot Nothing Then
            If Not _SelectedPO.Contains(det.SalesOrderNo) Then _SelectedPO.Add(det.SalesOrderNo)
            Dim so As SalesOrder = SQL.SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, det.SalesOrderNo, "")
            If so IsNot Nothing Then row.Cells(POIDColumn.Index).Value = so.SalesOrderID
        End If
        ' Without a product there is no control type to go by, so the row gets no serial or
        ' combination Tag.
        If Prod Is Nothing Then Return row
        If Prod.ProductControlTypeNo = EnumProductControlType.SNControl Or Prod.ProductControlTypeNo = EnumProductControlType.ExpControl Then
            ' Serial rows are matched to this line by DetailNo and also added to AllRowSN, which
            ' LoadDetails cleared beforehand.
            Dim SNRow As List(Of ProductSerialNumberInherit) = snlist.Where(Function(s) s.DetailNo = det.DeliveryOrderDetailNo).ToList
            row.Cells(SerialNumberColumn.Index).Tag = SNRow
            AllRowSN.AddRange(SNRow)
        ElseIf Prod.ProductControlTypeNo = EnumProductControlType.Combination Then
            ' Single quotes are doubled for DataTable.Select, so a detail number A'B becomes the
            ' filter value 'A''B'.
            Dim drc = dtcomb.Select(DbColumns.DeliveryOrderDetailNo & "='" & det.DeliveryOrderDetailNo.Replace("'", "''") & "'")
            ' CopyToDataTable throws on an empty set, so the Tag is only set when at least one
            ' combination row matched.
            If drc.Length > 0 Then row.Cells(SerialNumberColumn.Index).Tag = drc.CopyToDataTable
        End If
        Return row
    End Function

    ''' <summary>
    ''' Checks and saves the delivery order. A new one takes a fresh number; an edited one is
    ''' deleted and saved again in one posting. IsNext offers a new entry afterwards, IsPrint prints
    ''' the saved order.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Committing the pending cell edit first ensures the values read below include what the
        ' user was typing.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' Nothing is saved while the form is only viewing or has no state.
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowCustomerWarning()
            SupplierMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim NewDO As New DeliveryOrder
        If _State = StatusForm.Add Then
            ' A visible ID already in use can be replaced with a freshly generated one or left for
            ' the user to change. Declining returns focus to the box without saving.
            If SQL.CheckCode(DbTable.DeliveryOrder, DbColumns.DeliveryOrderID, PurchaseNoMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.DeliveryOrder, DbColumns.DeliveryOrderID, PrimaryColumns.StrDeliveryOrderNo)
                Else
                    PurchaseNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' DeliveryOrderNo is a generated internal number, separate from the user-facing
            ' DeliveryOrderID typed in the box.
            NewDO.DeliveryOrderNo = SQL.GenerateNo(DbTable.DeliveryOrder, DbColumns.DeliveryOrderNo, PrimaryColumns.StrDeliveryOrderNo, 10)
            NewDO.CreatedBy = SQL.LoginUser.UserName
            NewDO.CreatedOn = Now
        Else
            ' The stored copy is re-read. If it has gone from the database, the user may re-save
            ' it as a new order under the same DeliveryOrderNo.
            Dim curobj As DeliveryOrder = SQL.SelectObject(Of DeliveryOrder)(DbColumns.DeliveryOrderNo, _EditedObject.DeliveryOrderNo, "")
            If curobj Is Nothing Then
                If MessageBox.ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewDO.DeliveryOrderNo = _EditedObject.DeliveryOrderNo
                NewDO.CreatedBy = SQL.LoginUser.UserName
                NewDO.CreatedOn = Now
            Else
                ' The clone keeps the stored state in _EditedObject for the delete below, while
                ' curobj itself becomes NewDO and is overwritten with the form's values.
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), DeliveryOrder)
                NewDO = curobj
            End If
            ' Uniqueness is checked only when the ID really changed, compared case-insensitively,
            ' so changing do-01 to DO-01 needs no check.
            If _EditedObject.DeliveryOrderID.ToUpper <> PurchaseNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.DeliveryOrder, DbColumns.DeliveryOrderID, PurchaseNoMultiTypeTextBox.Text) Then
                MessageBox.ShowIDHasBeenUsed()
                PurchaseNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewDO.DeliveryOrderID = PurchaseNoMultiTypeTextBox.Text
        NewDO.DeliveryDate = PurchaseDateTimePicker.Value
        NewDO.CustomerNo = SupplierMultiColumnComboBox.SelectedValue.ToString
        ' Empty selections store Nothing. Otherwise the values are cast to the nullable types the
        ' properties use: Byte for shipping type and Integer for shipment.
        NewDO.ShippingTypeNo = If(FOBMultiColumnComboBox.SelectedValue Is Nothing, Nothing, CType(FOBMultiColumnComboBox.SelectedValue, Byte?))
        NewDO.ShipmentNo = If(ShipViaMultiColumnComboBox.SelectedValue Is Nothing, Nothing, CType(ShipViaMultiColumnComboBox.SelectedValue, Integer?))
        NewDO.ShipDate = ShipDateDateTimePicker.Value
        NewDO.Description = DescriptionMultiTypeTextBox.Text
        NewDO.Ref = RefMultiTypeTextBox.Text
        NewDO.Ref1 = Ref1MultiTypeTextBox.Text
        NewDO.Ref2 = Ref2MultiTypeTextBox.Text
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewDO.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        ' Validator and validation time are stamped only when the checkbox is visible and its
        ' state differs from what the order already holds.
        If ValidateCheckBox.Visible AndAlso ValidateCheckBox.Checked <> NewDO.HasValidate Then
            NewDO.HasValidate = ValidateCheckBox.Checked
            NewDO.ValidateBy = SQL.LoginUser.UserName
            NewDO.ValidateOn = Now
        End If
        NewDO.UpdateBy = SQL.LoginUser.UserName
        NewDO.UpdateOn = Now

        ' Parents are numbered first so their children can read the parent's detail number.
        Dim details As New List(Of DeliveryOrderDetail)
        Dim AllSN As New List(Of ProductSerialNumberInherit)
        Dim AllComb As New List(Of DeliveryOrderDetailCombination)
        Dim i As Integer = 0
        Dim rows As List(Of DataGridViewRow) = VDataGridView1.Rows.Cast(Of DataGridViewRow).ToList
        ' Top-level rows are converted before child rows, so i numbers parents first and their
        ' numbers are in the grid before children look them up.
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value Is Nothing).ToArray, NewDO, details, i, AllSN, AllComb) Then Exit Sub
        If Not ConvertRowToObject(rows.Where(Function(r) r.Cells(ParentColumn.Index).Value IsNot Nothing).ToArray, NewDO, details, i, AllSN, AllComb) Then Exit Sub
        ' An order with no convertible rows is refused.
        If details.Count = 0 Then
            MessageBox.ShowDODetailWarning()
            Exit Sub
        End If

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' The same oldxml variable is handed to the delete call and then to the save, so both
        ' calls work on it in turn.
        If _State = StatusForm.Add Then
            result = SQL.SaveDOWithSP(NewDO, details, AllSN, AllComb, oldxml, True)
        Else
            ' AndAlso means the new version is only saved if deleting the stored one succeeded.
            result = SQL.DeleteDOWithSP(_EditedObject, oldxml, False) AndAlso
                     SQL.SaveDOWithSP(NewDO, details, AllSN, AllComb, oldxml, False)
        End If

        If Not result Then
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If
        ' False prints directly instead of previewing, so the reprint check in Print applies. With
        ' an order loaded, Print uses _EditedObject's number rather than the one passed in.
        If IsPrint Then Print(False, NewDO.DeliveryOrderNo, Nothing)
        ' If the user continues, the form is cleared for another new order. Otherwise it closes
        ' with DialogResult.OK.
        If IsNext AndAlso MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
