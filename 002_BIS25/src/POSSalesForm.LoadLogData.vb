' Fills the POS sales form from a user-log snapshot and prepares the form when it loads. On load,
' one query brings in customers, sales statuses, payment methods, update types, accounts, salesmen
' and warehouses, and these are bound to the combo boxes and grid columns before anything is
' filled. In View state, the old object stored in the user log is deserialized into a list of
' mixed objects and passed to LoadLogData. LoadLogData sorts that list by type: the POSSales
' header fills the fields, POSSalesGuest fills the guest fields, POSMultiPayment rows fill the
' payment grid, and POSSalesDetail rows fill the item grid, with combinations and serials attached
' to each line. Product, unit and serial records are read in one batched query keyed by the
' snapshot's numbers, and totals are recomputed once the loading flag is cleared.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.ReportLibrary
Imports ZENTAVIO.AlriVio.ReportLibrary.POSSales
Imports ZENTAVIO.AlriVio.ReportLibrary.Purchase
Imports ZENTAVIO.AlriVio.Extension
Imports BIS.Framework
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports IxroRel.AdoNetOOP
Imports IxroRel.CustomExceptions
Partial Public Class POSSalesForm
    Inherits XtraForm

    ''' <summary>
    ''' Allobj holds every object of one logged sale in no set order, so each part is picked out
    ''' with OfType rather than by position. The combo boxes and grid columns must already be bound
    ''' by the Load handler, because several values are set through SelectedValue and the payment
    ''' list is read back from a combo's DataSource.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        With Allobj
            ' The null check comes first and AndAlso short-circuits, so an empty or missing list
            ' skips the whole fill.
            If Allobj IsNot Nothing AndAlso .Count > 0 Then
                ' The form-level flag stays True while the fields and both grids are filled. It is
                ' set back to False just before CalculateTotal runs.
                _IsLoad = True
                ' Only the first POSSales in the list is used as the header. Without one, the
                ' method returns before any control is touched.
                Dim SalesMaster = CType(.OfType(Of POSSales).FirstOrDefault, POSSales)
                If SalesMaster IsNot Nothing Then

                Else
                    Exit Sub
                End If
                SalesDateTimePicker.Value = SalesMaster.SalesDate
                SupplierMultiColumnComboBox.SelectedValue = SalesMaster.CustomerNo
                ' Numeric header values are shown as text through DecimalFormat, so the boxes hold
                ' formatted strings rather than raw decimals.
                RateMultiTypeTextBox.Text = SalesMaster.CurrencyConvertion.ToString(DecimalFormat)

                If SalesMaster.PaymentMethodNo IsNot Nothing Then
                    MethodePaymenComboBox.SelectedValue = SalesMaster.PaymentMethodNo
                End If
                FeeTextBox.Text = SalesMaster.Fee.ToString(DecimalFormat)
                FeeValueMultiTypeTextBox.Text = SalesMaster.FeeValue.ToString(DecimalFormat)
                UpdatePostMultiColumnComboBox.SelectedValue = SalesMaster.UpdatePOSTypeNo
                IsTaxableCheckBox.Checked = SalesMaster.IsTaxable
                GrandTotalMultiTypeTextBox.Text = SalesMaster.GrandTotal.ToString(DecimalFormat)
                DescriptionMultiTypeTextBox.Text = SalesMaster.Description
                CardNoMultiTypeTextBox.Text = SalesMaster.CardNo
                AmountMultiTypeTextBox.Text = SalesMaster.PaidAmount.ToString(DecimalFormat)
                PaidAmountMultiTypeTextBox.Text = SalesMaster.TotalPaid.ToString(DecimalFormat)
                ReturnMultiTypeTextBox.Text = SalesMaster.ChangeAmount.ToString(DecimalFormat)
                SubTotalMultiTypeTextBox.Text = SalesMaster.SubTotal.ToString(DecimalFormat)
                DiscountMultiTypeTextBox.Text = SalesMaster.Discount
                POSStatusMultiColumnComboBox.SelectedValue = SalesMaster.POSSalesStatusNo
                Disc2MultiTypeTextBox.Text = SalesMaster.Discount2.ToString(DecimalFormat)
                ' The total fee shown is the header fee plus all other fees. For example, FeeValue
                ' 2,500 and TotalOtherFeeValue 1,000 give 3,500.
                TotalFeeMultiTypeTextBox.Text = (SalesMaster.FeeValue + SalesMaster.TotalOtherFeeValue).ToString(DecimalFormat)
                ' This default stays unless the multi-payment check further down finds payments
                ' whose method exists in the payment method list.
                TotalDiscMultiTypeTextBox.Text = "0"
                If SalesMaster.BankAccountNo IsNot Nothing Then
                    BankAccountMultiColumnComboBox.SelectedValue = SalesMaster.BankAccountNo
                End If
                If SalesMaster.DeliveryCost IsNot Nothing Then
                    DeliveryCostMultiTypeTextBox.Text = (SalesMaster.DeliveryCost).Value.ToString(DecimalFormat)
                End If
                IsTaxableCheckBox.Checked = SalesMaster.IsTaxable

                ' A blank or whitespace salesman number is treated like a missing one, so the
                ' combo keeps its current selection.
                If SalesMaster.SalesmanNo IsNot Nothing AndAlso SalesMaster.SalesmanNo.Trim <> "" Then
                    SalesmanMultiColumnComboBox.SelectedValue = SalesMaster.SalesmanNo
                End If


                ' Guest details are optional in the snapshot, so the guest fields and referral
                ' combo are filled only when a POSSalesGuest is present.
                Dim POSSalesGuest = CType(Allobj.OfType(Of POSSalesGuest).FirstOrDefault, POSSalesGuest)
                If POSSalesGuest IsNot Nothing Then
                    GuestNameTextBox.Text = POSSalesGuest.GuestName
                    GuestContactTextBox.Text = POSSalesGuest.GuestContact
                    GuestAddressTextBox.Text = POSSalesGuest.GuestAddress
                    If POSSalesGuest.ReferralNo IsNot Nothing AndAlso POSSalesGuest.ReferralNo.Trim <> "" Then
                        RefMultiColumnComboBox1.SelectedValue = POSSalesGuest.ReferralNo
                    End If
                End If

                Dim AllMultiPayments = .OfType(Of POSMultiPayment).ToList
                ' Each logged split payment becomes one row of the payment grid, and the row's Tag
                ' keeps the original object.
                For y = 0 To AllMultiPayments.Count - 1
                    Dim MultiPaymentDetail = AllMultiPayments(y)
                    Dim index = VDataGridView2.Rows.Add()
                    Dim r = VDataGridView2.Rows(index)
                    r.Cells(PaymentMethodNoColumn.Index).Value = MultiPaymentDetail.PaymentMethodNo
                    ' The name column is given the payment method number on purpose. Its
                    ' ValueMember is PaymentMethodNo and its DisplayMember is the name, so the
                    ' cell shows the method's name.
                    r.Cells(PaymentMethodNameColumn.Index).Value = MultiPaymentDetail.PaymentMethodNo
                    r.Cells(CardNoColumn.Index).Value = MultiPaymentDetail.CardNo
                    r.Cells(PaidAmountColumn.Index).Value = MultiPaymentDetail.Amount
                    r.Cells(FeeValueColumn.Index).Value = MultiPaymentDetail.FeeValue
                    r.Cells(PercentageFeeColumn.Index).Value = MultiPaymentDetail.Fee
                    r.Tag = MultiPaymentDetail
                Next
                If AllMultiPayments.Count > 0 Then
                    ' The payment method list bound in the Load handler is reused here instead of
                    ' querying again.
                    Dim AllPayment = CType(MethodePaymenComboBox.DataSource, List(Of PaymentMethod))
                    ' Group Join followed by From over the group acts as an inner join. Payments
                    ' whose method number is not in the bound list are dropped, and each remaining
                    ' payment is kept once per matching method.
                    Dim AllPaymentMethod = (From p In AllMultiPayments
                                            Group Join a In AllPayment
                                                     On p.PaymentMethodNo Equals a.PaymentMethodNo Into Sales = Group
                                            From m In Sales
                                            Where p.PaymentMethodNo = m.PaymentMethodNo
                                            Select p)
                    If AllPaymentMethod.Count > 0 Then
                        ' The Fee values of the matched payments are summed. For example, two
                        ' matched payments with Fee 2 and 3 show as 5 in DecimalFormat.
                        TotalDiscMultiTypeTextBox.Text = AllPaymentMethod.Sum(Function(x) x.Fee).ToString(DecimalFormat)
                    End If

                End If

                ' When a tax record is linked, both its percentage and its value are shown.
                ' Without one, a stored tax value alone is still shown, and the percentage box
                ' keeps its current text.
                If SalesMaster.TaxNo IsNot Nothing Then
                    TaxMultiTypeTextBox.Text = SalesMaster.PercentageTax.Value.ToString(DecimalFormat)
                    TaxValueMultiTypeTextBox.Text = SalesMaster.TaxValue.Value.ToString(DecimalFormat)
                ElseIf SalesMaster.TaxValue IsNot Nothing Then
                    TaxValueMultiTypeTextBox.Text = SalesMaster.TaxValue.Value.ToString(DecimalFormat)
                End If
                If SalesMaster.PercentageServiceTax IsNot Nothing Then
                    ServiceTaxMultiTypeTextBox.Text = SalesMaster.PercentageServiceTax.Value.ToString(DecimalFormat)
                    ServiceTaxValueMultiTypeTextBox.Text = SalesMaster.ServiceTaxValue.Value.ToString(DecimalFormat)
                End If

                Dim AllDetails = .OfType(Of POSSalesDetail).ToList
                Dim AllCombination = .OfType(Of POSCombination).ToList
                Dim AllSN = .OfType(Of POSSN).ToList
                Dim AllSNInherit As New List(Of ProductSerialNumberInherit)

                ' An in-memory table holds each logged combination with its display name. Item
                ' lines of type OptionalLot later take their own rows from it by SalesDetailNo.
                Dim DataCombination As New DataTable
                DataCombination.Columns.Add(DbColumns.SalesDetailNo)
                DataCombination.Columns.Add(DbColumns.SalesNo)
                DataCombination.Columns.Add(DbColumns.CombinationNo, GetType(Long))
                DataCombination.Columns.Add(DbColumns.Qty, GetType(Decimal))
                DataCombination.Columns.Add(DbColumns.CombinationName)
                If AllCombination IsNot Nothing AndAlso AllCombination.Count > 0 Then
                    Dim CombinationNo As String = ""
                    Dim arrCombinationNo = AllCombination.Select(Function(x) x.CombinationNo)
                    ' Combination numbers are numeric, so they are joined without quotes. For
                    ' example, 4, 7 and 9 give IN (4,7,9) in the view query.
                    CombinationNo = String.Join(",", arrCombinationNo.ToArray)
                    Dim dtmaster = SQL.SelectInherit(EnumSelectInheritType.ProductCombinationView, " Where " & DbColumns.CombinationNo & " IN (" & CombinationNo & ")", False)
                    For Each ds In AllCombination
                        Dim dr = DataCombination.NewRow
                        dr(DbColumns.SalesDetailNo) = ds.SalesDetailNo
                        dr(DbColumns.SalesNo) = ds.SalesNo
                        dr(DbColumns.CombinationNo) = ds.CombinationNo
                        dr(DbColumns.Qty) = ds.Qty
                        ' The name is looked up by number in the fetched view rows. If no row
                        ' matches, CombinationName is left unset for that row.
                        Dim drm = dtmaster.Select(DbColumns.CombinationNo & " = " & ds.CombinationNo)
                        If drm.Length > 0 Then
                            dr(DbColumns.CombinationName) = CStr(drm(0)(DbColumns.CombinationName))
                        End If
                        DataCombination.Rows.Add(dr)
                        drm = Nothing
                    Next
                End If

                Dim IDS = ""
                If AllDetails IsNot Nothing AndAlso AllDetails.Count > 0 Then
                    ' Product numbers are joined with ',' after doubling any single quote, and the
                    ' format string adds the outer quotes. For example, P1 and O'K become IN
                    ' ('P1','O''K').
                    IDS = String.Join("','", AllDetails.Select(Function(x) Replace(x.ProductNo, "'", "''")).ToArray)
                End If
                Dim IDSSN = ""
                If AllSN IsNot Nothing AndAlso AllSN.Count > 0 Then
                    IDSSN = String.Join("','", AllSN.Select(Function(x) Replace(x.ProductSerialNumberNo, "'", "''")).ToArray)
                End If

                ' The product and unit queries share the same product list, while the serial
                ' number query uses the snapshot's serial numbers.
                Dim SelectProduct = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Product, DbColumns.ProductNo, IDS)
                Dim SelectUnit = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductUnit, DbColumns.ProductNo, IDS)
                Dim SelectSN = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, IDSSN)

                ' The three statements run as one batch, and the mixed result list is split by
                ' type with OfType right after.
                Dim Resultobjects = SQL.SelectTable(Of Product, ProductUnit, ProductSerialNumber)(SelectProduct & SelectUnit & SelectSN)
                Dim AllSerialNumber = Resultobjects.OfType(Of ProductSerialNumber).ToList
                If AllSerialNumber IsNot Nothing AndAlso AllSerialNumber.Count > 0 Then
                    ' This is an inner join as well. Snapshot serials missing from
                    ' ProductSerialNumber are dropped, and DetailNo and Qty come from the snapshot,
                    ' not the table.
                    AllSNInherit = (From i In AllSN
                                    Group Join s In AllSerialNumber On i.ProductSerialNumberNo Equals s.ProductSerialNumberNo Into Sn = Group
                                    From x In Sn
                                    Select New ProductSerialNumberInherit With {.ProductSerialNumberNo = x.ProductSerialNumberNo, .ProductSerialNumberID = x.ProductSerialNumberID, .ProductNo = x.ProductNo, .Qty = i.Qty, .DetailNo = i.SalesDetailNo}).ToList
                End If

                Dim AllProd = Resultobjects.OfType(Of Product)().ToList
                Dim AllUnit = Resultobjects.OfType(Of ProductUnit)().ToList

                ' Item rows are added in the order of the logged details, and each row is then
                ' matched to its product by ProductNo.
                For y = 0 To AllDetails.Count - 1
                    Dim index = VDataGridView1.Rows.Add()
                    Dim r = VDataGridView1.Rows(index)
                    Dim GRNDetail = AllDetails(y)
                    Dim Prod = AllProd.Where(Function(x) GRNDetail.ProductNo = x.ProductNo).FirstOrDefault
                    ' UpdateRow runs before the logged values are written. For any cell that both
                    ' fill, the snapshot value written below is the one that remains.
                    UpdateRow(index, Prod, AllUnit)

                    r.Cells(IsTaxableColumn.Index).Value = GRNDetail.IsTaxable
                    r.Cells(UnitColumn.Index).Value = GRNDetail.UnitName
                    r.Cells(ProductNameColumn.Index).Value = GRNDetail.ProductName
                    r.Cells(PriceColumn.Index).Value = GRNDetail.Price
                    r.Cells(DiscountColumn.Index).Value = GRNDetail.Discount
                    r.Cells(SubTotalColumn.Index).Value = GRNDetail.Total
                    r.Cells(DiscountValueColumn.Index).Value = GRNDetail.DiscountValue
                    r.Cells(QtyColumn.Index).Value = GRNDetail.Qty
                    r.Cells(VoucherNoColumn.Index).Value = GRNDetail.VoucherNo
                    ' A missing or blank warehouse is stored as an empty string, so the warehouse
                    ' column has a defined value on every row.
                    If GRNDetail.WarehouseNo IsNot Nothing AndAlso GRNDetail.WarehouseNo.Trim <> "" Then
                        r.Cells(WarehouseColumn.Index).Value = GRNDetail.WarehouseNo
                    Else
                        r.Cells(WarehouseColumn.Index).Value = ""
                    End If

                    r.Cells(QtyReturnColumn.Index).Value = GRNDetail.QtyReturn
                    r.Cells(TherapystNoColumn.Index).Value = GRNDetail.TherapystNo

                    ' Serial and Lot products take their serials from the joined list, and
                    ' OptionalLot products take their combination rows. Any other control type
                    ' leaves the serial number cell's Tag unset.
                    If Prod.ProductControlTypeNo = ProductControlType.Serial Or Prod.ProductControlTypeNo = ProductControlType.Lot Then
                        ' Serials are matched to the line by its SalesDetailNo.
                        Dim AllProductNo = AllSNInherit.Where(Function(x) GRNDetail.SalesDetailNo = x.DetailNo).ToList
                        r.Cells(SerialNumberColumn.Index).Tag = AllProductNo
                        If AllSN IsNot Nothing Then
                            ' The same serials are also collected into the form-level AllRowSN
                            ' list, alongside being kept on this row's cell.
                            AllRowSN.AddRange(AllProductNo)
                        End If
                    ElseIf Prod.ProductControlTypeNo = ProductControlType.OptionalLot Then
                        ' The detail number is quoted in the filter because SalesDetailNo was
                        ' added to the table as an untyped (string) column.
                        Dim dr1 = DataCombination.Select(DbColumns.SalesDetailNo & "='" & GRNDetail.SalesDetailNo & "'")
                        If dr1.Length > 0 Then
                            ' Only this line's combination rows are copied into a new table, which
                            ' becomes the cell's Tag.
                            r.Cells(SerialNumberColumn.Index).Tag = dr1.CopyToDataTable
                        End If
                        dr1 = Nothing
                    End If
                    ' The row Tag keeps the logged detail object, just as the payment rows keep
                    ' theirs.
                    r.Tag = GRNDetail

                    ' Each row is recalculated while the loading flag is still True.
                    CalculateRow(index, Nothing)
                Next
                _IsLoad = False
                ' Totals are computed once, after every row is in place and the flag is cleared.
                CalculateTotal()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Master data is loaded and bound before the state branch, because LoadData and LoadLogData
    ''' set combo boxes and grid cells that depend on those bindings.
    ''' </summary>
    Private Sub PurchaseForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()
        SetFormIcon(Me)

        ' An empty filter passed to SelectTable returns all records of the seven listed types in
        ' one call, and they are then separated by type.
        Dim AllMaster = CType(SQL.SelectTable(Of Customer, POSSalesStatus, PaymentMethod, UpdatePOSType, Account, Salesman, Warehouse)(""), List(Of Object))
        Dim AllCustomerSupplier = AllMaster.OfType(Of Customer)().ToList
        Dim AllPaymentMethod = AllMaster.OfType(Of PaymentMethod)().ToList
        Dim AllSalesStatus = AllMaster.OfType(Of POSSalesStatus)().ToList
        Dim AllUpdatePOSStatus = AllMaster.OfType(Of UpdatePOSType)().ToList
        Dim AllAccount = AllMaster.OfType(Of Account)().ToList
        Dim AllSalesman = AllMaster.OfType(Of Salesman)().ToList
        Binding.BindCustomerToComboBox(SupplierMultiColumnComboBox, AllCustomerSupplier, "")
        ' The referral combo uses the same customer list as the customer combo.
        Binding.BindCustomerToComboBox(RefMultiColumnComboBox1, AllCustomerSupplier, "")
        Binding.BindPOSSalesStatusToComboBox(POSStatusMultiColumnComboBox, AllSalesStatus)
        Binding.BindPaymentMethodComboBox(MethodePaymenComboBox, True, AllPaymentMethod)
        Binding.BindUpdatePOStypeToComboBox(UpdatePostMultiColumnComboBox, AllUpdatePOSStatus)
        Binding.BindAccountToComboBox(BankAccountMultiColumnComboBox, AllAccount, FundTransferType.Debet)
        Binding.BindSalesmanToComboBox(SalesmanMultiColumnComboBox, AllSalesman)

        ' The payment name column stores the method number and shows its name. This is why
        ' LoadLogData writes PaymentMethodNo into it.
        PaymentMethodNameColumn.DisplayMember = DbColumns.PaymentMethodName
        PaymentMethodNameColumn.ValueMember = DbColumns.PaymentMethodNo
        PaymentMethodNameColumn.DataSource = AllPaymentMethod

        ' Setting ValueType to Decimal lets DecimalFormat apply to these cells, which receive
        ' decimal values.
        FeeValueColumn.DefaultCellStyle.Format = DecimalFormat
        FeeValueColumn.ValueType = GetType(Decimal)
        PercentageFeeColumn.DefaultCellStyle.Format = DecimalFormat
        PercentageFeeColumn.ValueType = GetType(Decimal)
        PaidAmountColumn.DefaultCellStyle.Format = DecimalFormat
        PaidAmountColumn.ValueType = GetType(Decimal)
        FeeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Letter


        ' The warehouse column stores WarehouseNo and shows WarehouseName, matching the numbers
        ' written from the logged details.
        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = AllMaster.OfType(Of Warehouse).ToList

        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        QtyReturnColumn.ValueType = GetType(Decimal)
        QtyReturnColumn.DefaultCellStyle.Format = DecimalFormat
        PriceColumn.ValueType = GetType(Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat
        SubTotalColumn.ValueType = GetType(Decimal)
        SubTotalColumn.DefaultCellStyle.Format = DecimalFormat
        DiscountValueColumn.ValueType = GetType(Decimal)
        DiscountValueColumn.DefaultCellStyle.Format = DecimalFormat
        ' The exchange rate starts at 1. In View state, LoadLogData then replaces it with the
        ' logged CurrencyConvertion.
        RateMultiTypeTextBox.Text = "1"

        ' Edit fills the form from _EditedObject, Add only disables saving, and View fills from
        ' the user log with saving turned off.
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.Add Then
            SaveButton.Enabled = False
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then

                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The logged OldObject is turned back from XML into a list of objects using
                    ' ListType, which is the input LoadLogData expects.
                    Dim Allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)
                End If
                ' View mode shows only the logged snapshot, and _EditedObject is set to Nothing
                ' after that fill.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            ' The Next button follows the Save button, which was just disabled, so both end up off
            ' in View mode.
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        End If
        ' SetStatusReady pairs with the SetStatusLoading call at the start, and both are skipped
        ' while IsInitializing is True.
        If Not IsInitializing Then SetStatusReady()

    End Sub

End Class
