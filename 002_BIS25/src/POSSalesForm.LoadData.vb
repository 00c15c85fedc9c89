' Loads one saved POS sale into the form. A single stored-procedure call keyed by the sale number
' returns a mixed list of objects. Header, guest, payment, detail, serial, unit and product
' records are picked out of that list by type and written into the header controls and the two
' grids. The _IsLoad flag is set while the controls are filled and cleared just before
' CalculateTotal runs once at the end.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.Control
Imports DevExpress.XtraEditors.CalcEdit
Imports DevExpress.XtraReports.UI
Partial Public Class POSSalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Only obj.SalesNo is read from the argument; obj is then replaced by the freshly loaded
    ''' header. If no header comes back, the method returns before any control or _EditedObject is
    ''' touched.
    ''' </summary>
    Private Sub LoadData(obj As POSSales)
        _IsLoad = True
        ' Every record of the sale arrives in this one list, so each later step filters it with
        ' OfType instead of querying again.
        Dim allObjectItems As List(Of Object) = SQL.SelectLoadDetailUsingSP(Query.EnumSelectStoreProcedure.SalesLoad, obj.SalesNo.ToString, "")
        obj = allObjectItems.OfType(Of POSSales).FirstOrDefault
        If obj IsNot Nothing Then
            _EditedObject = obj
        Else
            Exit Sub
        End If
        'bind ke object
        SalesDateTimePicker.Value = obj.SalesDate
        SupplierMultiColumnComboBox.SelectedValue = obj.CustomerNo
        ' Numeric amounts are shown as text formatted with GlobalModule.DecimalFormat.
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString(GlobalModule.DecimalFormat)
        If obj.PaymentMethodNo IsNot Nothing Then MethodePaymenComboBox.SelectedValue = obj.PaymentMethodNo

        FeeTextBox.Text = obj.Fee.ToString(GlobalModule.DecimalFormat)
        FeeValueMultiTypeTextBox.Text = obj.FeeValue.ToString(GlobalModule.DecimalFormat)
        UpdatePostMultiColumnComboBox.SelectedValue = obj.UpdatePOSTypeNo
        IsTaxableCheckBox.Checked = obj.IsTaxable
        GrandTotalMultiTypeTextBox.Text = obj.GrandTotal.ToString(GlobalModule.DecimalFormat)
        DescriptionMultiTypeTextBox.Text = obj.Description
        CardNoMultiTypeTextBox.Text = obj.CardNo
        AmountMultiTypeTextBox.Text = obj.PaidAmount.ToString(GlobalModule.DecimalFormat)
        PaidAmountMultiTypeTextBox.Text = obj.TotalPaid.ToString(GlobalModule.DecimalFormat)
        ReturnMultiTypeTextBox.Text = obj.ChangeAmount.ToString(GlobalModule.DecimalFormat)
        SubTotalMultiTypeTextBox.Text = obj.SubTotal.ToString(GlobalModule.DecimalFormat)
        ' Discount is assigned as stored, without the decimal formatting used for the other
        ' amounts.
        DiscountMultiTypeTextBox.Text = obj.Discount 'String
        POSStatusMultiColumnComboBox.SelectedValue = obj.POSSalesStatusNo
        Disc2MultiTypeTextBox.Text = obj.Discount2.ToString(GlobalModule.DecimalFormat)
        ' The fee total adds FeeValue and TotalOtherFeeValue; for example, 2000 plus 500 is shown
        ' as 2500 in the decimal format.
        TotalFeeMultiTypeTextBox.Text = (obj.FeeValue + obj.TotalOtherFeeValue).ToString(GlobalModule.DecimalFormat)
        ' The total discount starts at "0" and is replaced below only when at least one payment
        ' row matches a known payment method.
        TotalDiscMultiTypeTextBox.Text = "0"
        If obj.BankAccountNo IsNot Nothing Then BankAccountMultiColumnComboBox.SelectedValue = obj.BankAccountNo

        ' DeliveryCost can be null, and the text box then keeps its current text.
        If obj.DeliveryCost IsNot Nothing Then DeliveryCostMultiTypeTextBox.Text = obj.DeliveryCost.Value.ToString(GlobalModule.DecimalFormat)

        IsTaxableCheckBox.Checked = obj.IsTaxable
        ' A salesman is selected only when the stored number is not blank.
        If obj.SalesmanNo IsNot Nothing AndAlso obj.SalesmanNo.Trim <> "" Then SalesmanMultiColumnComboBox.SelectedValue = obj.SalesmanNo
        ' Guest details are optional; only the first POSSalesGuest in the list is used.
        Dim objSalesGuest As POSSalesGuest = allObjectItems.OfType(Of POSSalesGuest).FirstOrDefault
        If objSalesGuest IsNot Nothing Then
            GuestNameTextBox.Text = objSalesGuest.GuestName
            GuestContactTextBox.Text = objSalesGuest.GuestContact
            GuestAddressTextBox.Text = objSalesGuest.GuestAddress
            If objSalesGuest.ReferralNo IsNot Nothing AndAlso objSalesGuest.ReferralNo.Trim <> "" Then RefMultiColumnComboBox1.SelectedValue = objSalesGuest.ReferralNo
        End If
        ' Each multi-payment record becomes one row in VDataGridView2, and the record itself is
        ' kept in the row Tag.
        Dim allMultiPayment As List(Of POSMultiPayment) = allObjectItems.OfType(Of POSMultiPayment).ToList
        For i = 0 To allMultiPayment.Count - 1
            Dim multiPayment As POSMultiPayment = allMultiPayment(i)
            Dim indexRow As Integer = VDataGridView2.Rows.Add()
            Dim gridRow As DataGridViewRow = VDataGridView2.Rows(indexRow)
            gridRow.Cells(PaymentMethodNoColumn.Index).Value = multiPayment.PaymentMethodNo
            gridRow.Cells(PaymentMethodNameColumn.Index).Value = multiPayment.PaymentMethodNo
            gridRow.Cells(CardNoColumn.Index).Value = multiPayment.CardNo
            gridRow.Cells(PaidAmountColumn.Index).Value = multiPayment.Amount
            gridRow.Cells(FeeValueColumn.Index).Value = multiPayment.FeeValue
            gridRow.Cells(PercentageFeeColumn.Index).Value = multiPayment.Fee
            gridRow.Tag = multiPayment
        Next
        If allMultiPayment.Count > 0 Then
            Dim allPaymentMethod As List(Of PaymentMethod) = MethodePaymenComboBox.DataSource
            ' The group join pairs each payment with the methods whose PaymentMethodNo, converted
            ' with CInt, equals its own. The inner From drops payments with no match and yields a
            ' payment once for each matching method.
            Dim x = From v In allMultiPayment
                    Group Join m In allPaymentMethod
                    On v.PaymentMethodNo Equals CInt(m.PaymentMethodNo)
                    Into c = Group
                    From pm In c
                    Where c.Count > 0
                    Select v
            If x.Count > 0 Then
                ' For example, two matched payments with DiscountValue 1000 and 500 give 1500.
                TotalDiscMultiTypeTextBox.Text = x.Sum(Function(v) v.DiscountValue).ToString(GlobalModule.DecimalFormat)
            End If
        End If
        ' When TaxNo is set, both PercentageTax and TaxValue are read through .Value. Otherwise
        ' only the tax value is shown, and only if it exists.
        If obj.TaxNo IsNot Nothing Then
            TaxMultiTypeTextBox.Text = obj.PercentageTax.Value.ToString(GlobalModule.DecimalFormat)
            TaxValueMultiTypeTextBox.Text = obj.TaxValue.Value.ToString(GlobalModule.DecimalFormat)
        Else
            If obj.TaxValue IsNot Nothing Then TaxValueMultiTypeTextBox.Text = obj.TaxValue.Value.ToString(GlobalModule.DecimalFormat)
        End If

        ' The service-tax value is shown only together with its percentage, and only when the
        ' percentage is present.
        If obj.PercentageServiceTax IsNot Nothing Then
            ServiceTaxMultiTypeTextBox.Text = obj.PercentageServiceTax.Value.ToString(GlobalModule.DecimalFormat)
            ServiceTaxValueMultiTypeTextBox.Text = obj.ServiceTaxValue.Value.ToString(GlobalModule.DecimalFormat)
        End If
        Dim allDetail As List(Of POSSalesDetail) = allObjectItems.OfType(Of POSSalesDetail).ToList
        Dim allSerial As List(Of ProductSerialNumberInherit) = allObjectItems.OfType(Of ProductSerialNumberInherit).ToList
        ' Combination quantities are read separately as a DataTable, filtered on this sale's
        ' number in the POSCombinations table.
        Dim allSerialQty As DataTable = SQL.SelectInherit(EnumSelectInheritType.POSCombinationView, " WHERE " & DbTable.POSCombinations & "." & DbColumns.SalesNo & "='" & CStr(obj.SalesNo) & "'", False)
        Dim allUnit As List(Of ProductUnit) = allObjectItems.OfType(Of ProductUnit)().ToList
        Dim allProduct As List(Of Product) = allObjectItems.OfType(Of Product)().ToList

        ' UpdateRow first fills the new row from the matched product and the unit list. The stored
        ' detail values then overwrite the cells set below.
        For i = 0 To allDetail.Count - 1
            Dim indexRow As Integer = VDataGridView1.Rows.Add()
            Dim gridRow As DataGridViewRow = VDataGridView1.Rows(indexRow)
            Dim detail As POSSalesDetail = allDetail(i)
            Dim objProduct As Product = allProduct.Where(Function(v) v.ProductNo = detail.ProductNo).FirstOrDefault
            UpdateRow(indexRow, objProduct, allUnit)
            gridRow.Cells(IsTaxableColumn.Index).Value = detail.IsTaxable
            gridRow.Cells(UnitColumn.Index).Value = detail.UnitName
            gridRow.Cells(ProductNameColumn.Index).Value = detail.ProductName
            gridRow.Cells(PriceColumn.Index).Value = detail.Price
            gridRow.Cells(DiscountColumn.Index).Value = detail.Discount
            gridRow.Cells(SubTotalColumn.Index).Value = detail.Total
            gridRow.Cells(DiscountValueColumn.Index).Value = detail.DiscountValue
            gridRow.Cells(QtyColumn.Index).Value = detail.Qty
            gridRow.Cells(VoucherNoColumn.Index).Value = detail.VoucherNo
            ' A null or blank warehouse number is stored in the cell as an empty string.
            If detail.WarehouseNo IsNot Nothing AndAlso detail.WarehouseNo.Trim <> "" Then
                gridRow.Cells(WarehouseColumn.Index).Value = detail.WarehouseNo
            Else
                gridRow.Cells(WarehouseColumn.Index).Value = ""
            End If
            gridRow.Cells(QtyReturnColumn.Index).Value = detail.QtyReturn
            gridRow.Cells(TherapystNoColumn.Index).Value = detail.TherapystNo
            ' Products under expiry or serial-number control get the serials that match both the
            ' product and the detail number. The list is kept in the serial cell's Tag and also
            ' appended to AllRowSN.
            If objProduct.ProductControlTypeNo = EnumProductControlType.ExpControl Or objProduct.ProductControlTypeNo = EnumProductControlType.SNControl Then
                Dim allSerialItem As List(Of ProductSerialNumberInherit) = (From v In allSerial Where v.ProductNo = detail.ProductNo _
                                       AndAlso v.DetailNo = detail.SalesDetailNo Select v).ToList
                gridRow.Cells(SerialNumberColumn.Index).Tag = allSerialItem
                If allSerialItem IsNot Nothing Then AllRowSN.AddRange(allSerialItem)
            ElseIf objProduct.ProductControlTypeNo = EnumProductControlType.Combination Then
                Dim findRow As DataRow() = allSerialQty.Select(DbColumns.SalesDetailNo & "='" & detail.SalesDetailNo & "'")
                ' The length check is needed because CopyToDataTable throws on an empty row set,
                ' so a combination with no rows leaves the Tag unset.
                If findRow.Length > 0 Then gridRow.Cells(SerialNumberColumn.Index).Tag = findRow.CopyToDataTable
                findRow = Nothing
            End If
            ' The detail object stays in the row Tag, and CalculateRow recomputes that row's
            ' figures from the cells just filled.
            gridRow.Tag = detail
            CalculateRow(indexRow, Nothing)
        Next

        ' _IsLoad is cleared before CalculateTotal, so the totals are computed once, after every
        ' row is in the grid.
        _IsLoad = False
        CalculateTotal()
    End Sub

End Class
