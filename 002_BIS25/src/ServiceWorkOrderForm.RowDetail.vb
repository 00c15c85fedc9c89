' Handles product rows on two grids of a service work order. On ItemVDataGridView, a click on the
' serial number cell opens a combination, serial number or voucher dialog, depending on the
' product's control type. The dialog's choice is stored in that cell's Tag, and the row quantity
' is set from it. The row is then priced with CalculateitemPrice and the form total with
' CalculateTotal. On VDataGridView3, UpdateRowDetail fills a row from a product, builds its unit
' list and sales price, and calls CalculateDetailPrice and CalculateTotal. Cell Tags carry the
' row's Product object and its chosen serials or combination table between these methods.
Imports ZENTAVIO.AlriVio

Partial Public Class ServiceWorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Opens the dialog for the clicked item row's controlled product and writes the result back
    ''' into that row. A row whose TotalPrint value is above 0 is left untouched, whichever cell was
    ''' clicked.
    ''' </summary>
    Private Sub ItemSWOVDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ItemVDataGridView.CellContentClick
        If IsNothing(ItemVDataGridView.Rows(e.RowIndex).Cells(Me.TotalPrintColumn.Index).Value) = False Then
            If CInt(ItemVDataGridView.Rows(e.RowIndex).Cells(Me.TotalPrintColumn.Index).Value) > 0 Then
                Exit Sub
            End If
        End If
        ' Only a click on the serial number cell opens a dialog. The Product stored in the
        ' ProductID cell's Tag picks which dialog, and a row without that Tag does nothing.
        If e.ColumnIndex = Me.SerialNumberColumn.Index Then
            Dim Product As ZENTAVIO.Product = CType(ItemVDataGridView.Rows(e.RowIndex).Cells(Me.ProductIDColumn.Index).Tag, ZENTAVIO.Product)
            If IsNothing(Product) = False Then

                ' For combination products, the serial number cell's Tag holds a DataTable. It is
                ' handed to the dialog only when the Tag really is a DataTable, so a first edit
                ' starts without one.
                If Product.ProductControlTypeNo = EnumProductControlType.Combination Then
                    ' Paket Product Form
                    Dim PaketProductEditForm As New CombinationForms
                    PaketProductEditForm.Product = Product
                    If IsNothing(ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag) = False Then
                        If TypeOf ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag Is DataTable Then
                            PaketProductEditForm.dt = CType(ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag, DataTable)
                        End If
                    End If

                    ' Cancelling changes nothing. OK replaces the Tag with the dialog's table and
                    ' sets quantity to its Total, then reprices the row before the form total so
                    ' the total sees the new subtotal.
                    If PaketProductEditForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = PaketProductEditForm.dt
                        ItemVDataGridView.Rows(e.RowIndex).Cells(Me.QtyColumn.Index).Value = PaketProductEditForm.Total
                        CalculateitemPrice(e.RowIndex)
                        CalculateTotal()
                    End If
                    ' The dialog is disposed on both paths because it was opened with ShowDialog.
                    PaketProductEditForm.Dispose()

                ElseIf Product.ProductControlTypeNo = EnumProductControlType.SNControl Or Product.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                    ' Serial Number Form
                    Dim SerialNumberForm As New SerialNumberForm
                    SerialNumberForm.Product = Product
                    SerialNumberForm.IsIn = False
                    If IsNothing(ItemVDataGridView.Rows(e.RowIndex).Cells(Me.DetailNoColumn.Index).Value) = False Then
                        SerialNumberForm.DetailNo = ItemVDataGridView.Rows(e.RowIndex).Cells(Me.DetailNoColumn.Index).Value.ToString
                    End If

                    ' The Tag is cast to a list of serial records, the form in which this branch
                    ' writes it back.
                    If IsNothing(ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag) = False Then
                        If TypeOf ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag Is DataTable = False Then
                            SerialNumberForm.RowSN = CType(ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        End If
                    End If

                    ' ListAll starts as a copy of the form-wide AllRowSN. When the row already has
                    ' serials, the copy is narrowed to the records whose ProductSerialNumberID
                    ' matches one of them.
                    Dim ListAll As List(Of ProductSerialNumberInherit) = AllRowSN.ToList
                    If Not IsNothing(SerialNumberForm.RowSN) Then
                        ListAll = (From n In ListAll Where SerialNumberForm.RowSN.Any(Function(x) x.ProductSerialNumberID = n.ProductSerialNumberID) Select n).ToList
                    End If
                    ' The dialog receives the form-wide AllRowSN itself, not the narrowed copy.
                    SerialNumberForm.AllRowSN = AllRowSN

                    If SerialNumberForm.ShowDialog = Windows.Forms.DialogResult.OK Then

                        ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = SerialNumberForm.RowSN
                        ' Quantity is the number of selected serials as a Decimal, with each
                        ' record adding 1. For example, three serials give 3.
                        ItemVDataGridView.Rows(e.RowIndex).Cells(Me.QtyColumn.Index).Value = SerialNumberForm.RowSN.Sum(Function(x) 1D)
                        ListAll.AddRange(SerialNumberForm.AllRowSN)
                        CalculateitemPrice(e.RowIndex)
                        CalculateTotal()
                    End If
                    SerialNumberForm.Dispose()
                ElseIf Product.ProductControlTypeNo = EnumProductControlType.Voucher Then
                    ' Voucher products use the voucher dialog. The row's existing voucher list is
                    ' copied with ToList before it is passed in, so edits in the dialog do not
                    ' touch the list in the Tag until OK.
                    Dim InputVoucherForm As New InputVoucherForm

                    InputVoucherForm.Product = Product
                    InputVoucherForm.IsIn = False

                    If IsNothing(ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag) = False Then
                        InputVoucherForm.RowSN = CType(ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag, List(Of VoucherInherit)).ToList
                    End If

                    ' ListAllRowSN starts empty, so the VoucherNo filter keeps nothing.
                    Dim ListAllRowSN As New List(Of VoucherInherit)
                    If Not IsNothing(InputVoucherForm.RowSN) Then
                        ListAllRowSN = (From n In ListAllRowSN Where InputVoucherForm.RowSN.Any(Function(x) x.VoucherNo = n.VoucherNo) Select n).ToList
                    End If

                    ' On OK the voucher list goes back into the Tag, quantity becomes its Count,
                    ' and the row and the total are recalculated in that order.
                    If InputVoucherForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ItemVDataGridView.Rows(e.RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = InputVoucherForm.RowSN
                        ItemVDataGridView.Rows(e.RowIndex).Cells(Me.QtyColumn.Index).Value = InputVoucherForm.RowSN.Count
                        ListAllRowSN.AddRange(InputVoucherForm.RowSN)
                        CalculateitemPrice(e.RowIndex)
                        CalculateTotal()
                    End If
                    InputVoucherForm.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prices one VDataGridView3 row. It writes the per-unit discount to the discount value cell
    ''' and quantity times (price minus discount) to the subtotal cell. Empty or missing cells count
    ''' as 0, or as an empty discount text.
    ''' </summary>
    Public Sub CalculateDetailPrice(ByVal RowIndex As Integer)
        Dim SubtotalValue As Decimal
        Dim DiscountValue As Decimal
        Dim Quantity As Decimal = 0
        Dim Price As Decimal = 0
        Dim Discount As String = ""
        Dim CurrentRow As DataGridViewRow


        CurrentRow = Me.VDataGridView3.Rows(RowIndex)

        If CurrentRow.Cells(Me.SWODetailDiscountColumn.Index).Value IsNot Nothing Then
            Discount = CurrentRow.Cells(Me.SWODetailDiscountColumn.Index).Value.ToString
        End If

        If CurrentRow.Cells(Me.SOWProductDetailPrice.Index).Value IsNot Nothing Then
            If CurrentRow.Cells(Me.SOWProductDetailPrice.Index).Value.ToString <> "" Then
                Price = CDec(CurrentRow.Cells(Me.SOWProductDetailPrice.Index).Value)
            End If
        End If

        If CurrentRow.Cells(Me.SWODetailQtyColumn.Index).Value IsNot Nothing Then
            If CurrentRow.Cells(Me.SWODetailQtyColumn.Index).Value.ToString <> "" Then
                Quantity = CDec(CurrentRow.Cells(Me.SWODetailQtyColumn.Index).Value)
            End If
        End If

        ' The discount value comes from Query.GetDiscountValue, using the discount text and the
        ' unit price. For example, price 100, discount value 10 and quantity 3 give a subtotal of
        ' 3 × 90 = 270.
        DiscountValue = Query.GetDiscountValue(Discount, Price)

        CurrentRow.Cells(Me.SWODetailDiscountValueColumn.Index).Value = DiscountValue

        SubtotalValue = Quantity * (Price - DiscountValue)

        CurrentRow.Cells(Me.SWODetailSubTotalColumn.Index).Value = SubtotalValue

    End Sub

    ''' <summary>
    ''' Fills detail row RowIdx from obj, which may be a DataRow, a DataRowView or a Product. Any
    ''' other type, or a conversion that yields Nothing, clears the row instead.
    ''' </summary>
    Private Sub UpdateRowDetail(ByVal RowIdx As Integer, ByVal obj As Object, ByVal ProductUnit As List(Of ZENTAVIO.ProductUnit))

        Dim Product As ZENTAVIO.Product = Nothing

        If TypeOf obj Is DataRow Then
            Product = SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(obj, DataRow))
        Else
            If TypeOf obj Is DataRowView Then
                Product = SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(obj, DataRowView).Row)
            Else
                If TypeOf obj Is ZENTAVIO.Product Then
                    Product = CType(obj, ZENTAVIO.Product)
                End If
            End If
        End If
        If IsNothing(Product) = False Then
            Dim Multiplier As Decimal = 1
            Dim CurrentRow As DataGridViewRow
            CurrentRow = Me.VDataGridView3.Rows(RowIdx)
            ' TotalPrint is reset to 0 when the row had no product number or a different one.
            ' Re-selecting the same product keeps the current count.
            If CurrentRow.Cells(Me.SOWProductNoColumn.Index).Value IsNot Nothing Then
                If CurrentRow.Cells(Me.SOWProductNoColumn.Index).Value.ToString = Product.ProductNo Then

                Else
                    CurrentRow.Cells(Me.SWODetailTotalPrintColumn.Index).Value = 0
                End If

            Else
                CurrentRow.Cells(Me.SWODetailTotalPrintColumn.Index).Value = 0
            End If

            ' Inventory, group and service products lock quantity when they carry any control
            ' type, because for those the quantity comes from the item dialogs. Other product
            ' types unlock quantity, lock warehouse and start at quantity 1.
            If Product.ProductTypeNo = EnumProductType.Inventory Or Product.ProductTypeNo = EnumProductType.Group Or Product.ProductTypeNo = EnumProductType.Service Then
                If Not Product.ProductControlTypeNo = EnumProductControlType.NoControl Then
                    CurrentRow.Cells(Me.QtyColumn.Index).ReadOnly = True
                Else
                    CurrentRow.Cells(Me.QtyColumn.Index).ReadOnly = False
                End If
                CurrentRow.Cells(Me.WareHouseColumn.Index).ReadOnly = False

                ' A group product also locks the ProductID cell, so the product cannot be swapped
                ' afterwards.
                If Product.ProductTypeNo = EnumProductType.Group Then
                    CurrentRow.Cells(Me.ProductIDColumn.Index).ReadOnly = True
                End If
            Else
                CurrentRow.Cells(Me.QtyColumn.Index).ReadOnly = False
                CurrentRow.Cells(Me.WareHouseColumn.Index).ReadOnly = True
                CurrentRow.Cells(Me.QtyColumn.Index).Value = 1

            End If

            CurrentRow.Cells(Me.SOWProductNoColumn.Index).Value = Product.ProductNo
            CurrentRow.Cells(Me.SOWdetailProductIDColumn.Index).Value = Product.ProductID
            CurrentRow.Cells(Me.SOWDetailProductName.Index).Value = Product.ProductName
            ' The Product object is kept in the ProductID cell's Tag so later handlers can read it
            ' without another lookup.
            CurrentRow.Cells(Me.SOWdetailProductIDColumn.Index).Tag = Product
            If Product.EstimatedDay IsNot Nothing Then
                CurrentRow.Cells(Me.SOWDetailEstimateDays.Index).Value = Product.EstimatedDay
            Else
                CurrentRow.Cells(Me.SOWDetailEstimateDays.Index).Value = 0
            End If

            ' Every product selection resets the detail quantity to 1 and the warehouse to the
            ' product's own.
            CurrentRow.Cells(Me.SWODetailQtyColumn.Index).Value = 1
            CurrentRow.Cells(Me.SWODetailWarehouseColumn.Index).Value = Product.WarehouseNo

            ' Only a percent-type default discount is copied into the row. Other discount types
            ' leave the discount cell as it was.
            If Product.DiscountTypeNo = EnumDiscountType.Percent Then
                CurrentRow.Cells(Me.SWODetailDiscountColumn.Index).Value = Product.DefaultSalesDiscount
            End If
            Dim Price As Decimal = 0

            ' The unit list is narrowed to this product's units. A blank product unit discards
            ' them, so the row takes the no-unit branch below.
            Dim ProductUnitList As List(Of ZENTAVIO.ProductUnit) = (From n In ProductUnit Where n.ProductNo = Product.ProductNo Select n).ToList
            If Product.Unit.Trim = "" OrElse ProductUnitList Is Nothing OrElse ProductUnitList.Count <= 0 Then
                ProductUnitList = New List(Of ZENTAVIO.ProductUnit)
            End If
            If ProductUnitList.Count > 0 Then
                ' The product's base unit is inserted first with a conversion of 1, so the combo
                ' offers it ahead of the alternate units.
                Dim DisplayUnit = New ZENTAVIO.ProductUnit
                DisplayUnit.ConvertionValue = 1
                DisplayUnit.ProductNo = Product.ProductNo
                DisplayUnit.UnitName = Product.Unit
                ProductUnitList.Insert(0, DisplayUnit)

                Dim UnitCB As DataGridViewComboBoxCell = CType(CurrentRow.Cells(Me.SWODetailUnitColumn.Index), DataGridViewComboBoxCell)
                ' The DataSource is cleared before DisplayMember and ValueMember are set, and the
                ' new list is bound afterwards. Both members use the unit name, so the cell's
                ' value is the unit name.
                UnitCB.DataSource = Nothing
                UnitCB.DisplayMember = DbColumns.UnitName
                UnitCB.ValueMember = DbColumns.UnitName
                UnitCB.DataSource = ProductUnitList
                ' A default unit missing from the list falls back to the product's own unit.
                Dim UnitValue As String = ShownUnit(Product, ProductUnitList)
                UnitCB.Value = UnitValue
                UnitCB.ReadOnly = False

                ' When the default unit differs from the base unit, the sales price is scaled by
                ' the default unit's conversion value, or by 1 if that unit is not listed. For
                ' example, SalesPrice 5000 with a conversion of 12 gives 60000.
                If Product.Unit <> Product.DefaultUnit Then
                    Dim dis = (From n In ProductUnitList Where n.UnitName = Product.DefaultUnit Select n)
                    Dim Convert As Decimal = 1
                    If dis.Count > 0 Then
                        Convert = dis(0).ConvertionValue
                    End If

                    'Conversi harga jual
                    Price = (Product.SalesPrice * Convert) / Multiplier
                Else
                    'Conversi harga jual
                    Price = Product.SalesPrice / Multiplier

                End If
            Else
                ' Without alternate units the combo is read-only and bound to a single placeholder
                ' unit of three spaces with conversion 1. The price is the plain sales price.
                Dim UnitCB As DataGridViewComboBoxCell = CType(CurrentRow.Cells(Me.SWODetailUnitColumn.Index), DataGridViewComboBoxCell)
                UnitCB.DataSource = Nothing
                UnitCB.Value = Nothing

                UnitCB.ReadOnly = True
                ProductUnitList = New List(Of ZENTAVIO.ProductUnit)
                Dim DefManualUnitUnit = New ZENTAVIO.ProductUnit
                DefManualUnitUnit.ProductNo = Product.ProductNo
                DefManualUnitUnit.UnitName = Space(3)
                DefManualUnitUnit.ConvertionValue = 1
                ProductUnitList.Add(DefManualUnitUnit)
                UnitCB.ValueMember = DbColumns.UnitName
                UnitCB.DisplayMember = DbColumns.UnitName
                UnitCB.DataSource = ProductUnitList

                Price = Product.SalesPrice / Multiplier
            End If

            ' The price cell must be written before CalculateDetailPrice runs, because that method
            ' reads the price back from the cell. CalculateTotal runs last so it sees the new
            ' subtotal.
            CurrentRow.Cells(Me.SOWProductDetailPrice.Index).Value = Price
            CalculateDetailPrice(RowIdx)
            CalculateTotal()

        Else

            ' Clearing empties every product, price, quantity, discount, warehouse, subtotal and
            ' unit cell, and drops the Product Tag. The unit combo's data source and the
            ' TotalPrint cell are left as they were.
            With Me.VDataGridView3.Rows(RowIdx)
                .Cells(Me.SOWProductNoColumn.Index).Value = Nothing
                .Cells(Me.SOWdetailProductIDColumn.Index).Value = Nothing
                .Cells(Me.SOWdetailProductIDColumn.Index).Tag = Nothing
                .Cells(Me.SOWDetailProductName.Index).Value = Nothing
                .Cells(Me.SOWProductDetailPrice.Index).Value = Nothing
                .Cells(Me.SOWDetailEstimateDays.Index).Value = Nothing
                .Cells(Me.SWODetailQtyColumn.Index).Value = Nothing
                .Cells(Me.SWODetailDiscountColumn.Index).Value = Nothing
                .Cells(Me.SWODetailDiscountValueColumn.Index).Value = Nothing
                .Cells(Me.SWODetailWarehouseColumn.Index).Value = Nothing
                .Cells(Me.SWODetailSubTotalColumn.Index).Value = Nothing
                .Cells(Me.SWODetailUnitColumn.Index).Value = Nothing
            End With


        End If

    End Sub

    ''' <summary>
    ''' Prices one ItemVDataGridView row. It computes the same quantity times (price minus discount)
    ''' as CalculateDetailPrice, then scales the result by the sales calculation method of the
    ''' Product held in the ProductID cell's Tag.
    ''' </summary>
    Public Sub CalculateitemPrice(ByVal RowIndex As Integer)
        Dim SubtotalValue As Decimal
        Dim DiscountValue As Decimal
        Dim Quantity As Decimal = 0
        Dim Price As Decimal = 0
        Dim Discount As String = ""
        Dim CurrentRow As DataGridViewRow


        CurrentRow = Me.ItemVDataGridView.Rows(RowIndex)

        If CurrentRow.Cells(Me.DiscountColumn.Index).Value IsNot Nothing Then
            Discount = CurrentRow.Cells(Me.DiscountColumn.Index).Value.ToString
        End If

        If CurrentRow.Cells(Me.PriceColumn.Index).Value IsNot Nothing Then
            If CurrentRow.Cells(Me.PriceColumn.Index).Value.ToString <> "" Then
                Price = CDec(CurrentRow.Cells(Me.PriceColumn.Index).Value)
            End If
        End If

        If CurrentRow.Cells(Me.QtyColumn.Index).Value IsNot Nothing Then
            If CurrentRow.Cells(Me.QtyColumn.Index).Value.ToString <> "" Then
                Quantity = CDec(CurrentRow.Cells(Me.QtyColumn.Index).Value)
            End If
        End If

        DiscountValue = Query.GetDiscountValue(Discount, Price)

        CurrentRow.Cells(Me.DiscountValueColumn.Index).Value = DiscountValue


        SubtotalValue = Quantity * (Price - DiscountValue)
        ' A row without a Product Tag keeps the plain subtotal.
        If CurrentRow.Cells(Me.ProductIDColumn.Index).Tag IsNot Nothing Then
            Dim dProduct As ZENTAVIO.Product = CType(CurrentRow.Cells(Me.ProductIDColumn.Index).Tag, ZENTAVIO.Product)
            ' The weight method multiplies by the weight when one is set. For example, a subtotal
            ' of 270 with weight 2 gives 540.
            If dProduct.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceWeight Then
                'weight
                If dProduct.Weight IsNot Nothing Then
                    SubtotalValue = SubtotalValue * dProduct.Weight.Value
                End If
            ElseIf dProduct.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceDimension Then
                ' A missing length, width or height stays 0, so the dimension methods then produce
                ' a subtotal of 0.
                Dim l As Decimal = 0
                Dim w As Decimal = 0
                Dim h As Decimal = 0
                If dProduct.Length IsNot Nothing Then
                    l = dProduct.Length.Value
                End If
                If dProduct.Width IsNot Nothing Then
                    w = dProduct.Width.Value
                End If
                If dProduct.Height IsNot Nothing Then
                    h = dProduct.Height.Value
                End If
                SubtotalValue = SubtotalValue * l * w * h
            ElseIf dProduct.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceDimensionWeight Then
                Dim l As Decimal = 0
                Dim w As Decimal = 0
                Dim h As Decimal = 0
                If dProduct.Length IsNot Nothing Then
                    l = dProduct.Length.Value
                End If
                If dProduct.Width IsNot Nothing Then
                    w = dProduct.Width.Value
                End If
                If dProduct.Height IsNot Nothing Then
                    h = dProduct.Height.Value
                End If

                SubtotalValue = SubtotalValue * l * w * h
                If dProduct.Weight IsNot Nothing Then
                    SubtotalValue = SubtotalValue * dProduct.Weight.Value
                End If
            End If
        End If
        CurrentRow.Cells(Me.SubtotalColumn.Index).Value = SubtotalValue

    End Sub
End Class
