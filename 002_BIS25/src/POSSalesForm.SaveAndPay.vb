' Holds the save, print and payment handlers of the POS sales form, plus the handlers that keep
' the totals and the change amount current as the user edits. Field, grid and dialog handlers
' update the form's controls and call CalculateTotal unless _IsLoad is set. The serial-number
' column stores each line's picks in that cell's Tag: a DataTable for a combination product, or a
' List(Of ProductSerialNumberInherit) for serial products. SaveAndPay reads that Tag back by its
' type, together with the grids, the header controls and the guest fields, and saves them through
' SQL.SavePOSSales. An edited sale is first removed with SQL.DeletePOSSales and then saved again.
' Print builds one record per product line for the purchase-invoice report.
Imports ZENTAVIO.AlriVio
Imports IxroRel.Control

Partial Public Class POSSalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Runs only while the percentage box lacks focus, and turns a typed discount value back into a
    ''' percentage of the subtotal. A blank value or blank subtotal counts as 0.
    ''' </summary>
    Private Sub DiscountValueMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles DiscountValueMultiTypeTextBox.TextChanged
        If DiscountMultiTypeTextBox.Focused = False Then
            Dim DvG As Decimal
            Dim DvL As Decimal = 0
            Dim StL As Decimal = 0

            If DiscountValueMultiTypeTextBox.Text.Trim <> "" Then
                DvL = DiscountValueMultiTypeTextBox.TextToDecimal
            End If

            If SubTotalMultiTypeTextBox.Text.Trim <> "" Then
                StL = SubTotalMultiTypeTextBox.TextToDecimal
            End If

            ' Gives the value the current percentage yields on this subtotal. The percentage is
            ' rewritten only when that differs from the typed value, so a value that already
            ' matches the percentage leaves it as it is.
            DvG = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, StL)
            If DvG <> DvL Then
                ' A zero subtotal clears the percentage instead of dividing by zero.
                If StL = 0 Then
                    DiscountMultiTypeTextBox.Text = ""
                Else
                    ' For example, a value of 15 on a subtotal of 200 gives (15 / 200) * 100 =
                    ' 7.5. The default ToString applies no rounding, so 10 on 30 writes every
                    ' digit of 33.33….
                    DiscountMultiTypeTextBox.Text = ((DvL / StL) * 100).ToString
                End If
            End If

            ' While the form is loading, _IsLoad suppresses recalculation so each control set
            ' during load does not rerun the totals.
            If _IsLoad = False Then CalculateTotal()
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a customer from a browse dialog and selects it in the customer combo by
    ''' CustomerNo. The dialog is disposed whether or not a customer was chosen.
    ''' </summary>
    Private Sub BrowseSupplierButton_Click(sender As Object, e As EventArgs) Handles BrowseSupplierButton.Click
        Dim MyBrowserForm As New BrowseForm
        MyBrowserForm.BrowseType = BrowseForm.BrowseTypes.Customer
        If MyBrowserForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            SupplierMultiColumnComboBox.SelectedValue = DirectCast(MyBrowserForm.SelectedObject, ZENTAVIO.Customer).CustomerNo
        End If
        MyBrowserForm.Dispose()
    End Sub

    ''' <summary>
    ''' This handler and the two RowsRemoved handlers below carry no Handles clause, so they run
    ''' only if attached with AddHandler.
    ''' </summary>
    Private Sub FreightMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs)
        If _IsLoad = False Then CalculateTotal()
    End Sub

    Private Sub DPVDataGridView_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs)
        If _IsLoad = False Then CalculateTotal()
    End Sub

    Private Sub ExpenseVDataGridView_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs)
        If _IsLoad = False Then CalculateTotal()
    End Sub

    Private Sub RateMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles RateMultiTypeTextBox.TextChanged
    End Sub

    Private Sub VDataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        If _IsLoad = False Then CalculateTotal()
    End Sub

    ''' <summary>
    ''' Asks for confirmation before a row is deleted only when the ConfirmDeleteRow setting is on.
    ''' Answering No cancels the deletion.
    ''' </summary>
    Private Sub ExpenseVDataGridView_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs)
        If ZENTAVIO.AlriVio.MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub ISSettleDPCheckBox_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Builds one PrintPurchaseInvoice per filled grid row. Line values come from the row's cells,
    ''' and sale-level values (discount, tax, totals, customer, date, rate) are repeated in every
    ''' record.
    ''' </summary>
    Public Sub Print(isPreview As Boolean)
        Dim MyPrintPurchaseInvoice As New List(Of PrintPurchaseInvoice)
        For Each Dgr As DataGridViewRow In VDataGridView1.Rows
            If Dgr.IsNewRow Then Continue For
            Dim PD As New PrintPurchaseInvoice
            ' An empty discount cell prints as an empty string, while an empty header discount
            ' prints as "0".
            If Dgr.Cells(DiscountColumn.Index).Value Is Nothing Then
                PD.ItemsDiscount = ""
            Else
                PD.ItemsDiscount = Dgr.Cells(DiscountColumn.Index).Value.ToString
            End If
            If DiscountMultiTypeTextBox.Text.Trim = "" Then
                PD.Discount = "0"
            Else
                PD.Discount = DiscountMultiTypeTextBox.Text.Trim
            End If

            If DiscountValueMultiTypeTextBox.Text.Trim = "" Then
                PD.DiscountValue = 0
            Else
                PD.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
            End If

            PD.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
            ' Numeric cells print 0 when they are Nothing or blank. Other text goes through CDec,
            ' which throws on non-numeric content.
            If Dgr.Cells(PriceColumn.Index).Value Is Nothing Then
                PD.Price = 0
            Else
                If Dgr.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                    PD.Price = 0
                Else
                    PD.Price = CDec(Dgr.Cells(PriceColumn.Index).Value)
                End If
            End If
            If Dgr.Cells(SubTotalColumn.Index).Value Is Nothing Then
                PD.ItemsTotal = 0
            Else
                If Dgr.Cells(SubTotalColumn.Index).Value.ToString.Trim = "" Then
                    PD.ItemsTotal = 0
                Else
                    PD.ItemsTotal = CDec(Dgr.Cells(SubTotalColumn.Index).Value)
                End If
            End If
            PD.Description = DescriptionMultiTypeTextBox.Text
            If Dgr.Cells(ProductNameColumn.Index).Value Is Nothing Then
                PD.ProductName = ""
            Else
                If Dgr.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    PD.ProductName = ""
                Else
                    PD.ProductName = Dgr.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If
            PD.SupplierName = SupplierMultiColumnComboBox.Text
            If Dgr.Cells(ProductIDColumn.Index).Value Is Nothing Then
                PD.ProductNo = ""
            Else
                If Dgr.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                    PD.ProductNo = ""
                Else
                    PD.ProductNo = Dgr.Cells(ProductIDColumn.Index).Value.ToString
                End If
            End If

            If TaxMultiTypeTextBox.Text.Trim = "" Then
                PD.Tax = 0
            Else
                PD.Tax = TaxMultiTypeTextBox.TextToDecimal
            End If

            If TaxValueMultiTypeTextBox.Text.Trim = "" Then
                PD.TaxValue = 0
            Else
                PD.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
            End If

            If Dgr.Cells(QtyColumn.Index).Value Is Nothing Then
                PD.Qty = 0
            Else
                If Dgr.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                    PD.Qty = 0
                Else
                    PD.Qty = CDec(Dgr.Cells(QtyColumn.Index).Value)
                End If
            End If
            If Dgr.Cells(UnitColumn.Index).Value Is Nothing Then
                PD.UnitName = ""
            Else
                If Dgr.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    PD.UnitName = ""
                Else
                    PD.UnitName = Dgr.Cells(UnitColumn.Index).Value.ToString
                End If
            End If
            ' CBool of an empty cell is False, so a line with no taxable flag prints "F".
            If CBool(Dgr.Cells(IsTaxableColumn.Index).Value) = False Then
                PD.IsTax = "F"
            Else
                PD.IsTax = "T"
            End If
            PD.Subtotal = SubTotalMultiTypeTextBox.TextToDecimal
            PD.PurchaseDate = SalesDateTimePicker.Value
            PD.Rate = RateMultiTypeTextBox.TextToDecimal
            ' TotalPrint exists only on a sale loaded for editing, so a new sale leaves it at its
            ' default.
            If _EditedObject Is Nothing = False Then PD.TotalPrint = _EditedObject.TotalPrint
            MyPrintPurchaseInvoice.Add(PD)
        Next
        ' The report file must exist in the configured report folder; if it does not, a critical
        ' message box is shown and printing stops.
        Dim ReportPath As String = ZENTAVIO.AlriVio.MySettings.ReportFolder & "\PurchaseInvoice.rpt"
        If My.Computer.FileSystem.FileExists(ReportPath) = False Then
            MsgBox("Laporan tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
            Exit Sub
        End If
    End Sub

    Private Sub SplitButton1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Plain Save does not pay, does not continue to a new entry and does not print, so the form
    ''' closes after a successful save.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        SaveAndPay(False, False, False)
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        Print(True)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub

    ''' <summary>
    ''' Save and Print: saves, prints straight to the printer and then closes.
    ''' </summary>
    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        SaveAndPay(False, False, True)
    End Sub

    ''' <summary>
    ''' A click in the serial-number column opens the picker that matches the product type held in
    ''' the product cell's Tag. Series products open nothing.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim Prod As ZENTAVIO.Product = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag

            If Prod Is Nothing = False Then
                If Prod.ProductControlTypeNo = ZENTAVIO.AlriVio.Glob.BISEnum.ProductType.Combination Then
                    'combination
                    Dim COmbForm As New CombinationForms
                    COmbForm.Product = Prod
                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing = False Then
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            COmbForm.dt = DirectCast(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, DataTable)
                        End If
                    End If
                    If COmbForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = COmbForm.dt
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = COmbForm.Total
                        CalculateRow(e.RowIndex, Nothing)
                        CalculateTotal()
                    End If
                    COmbForm.Dispose()
                    Exit Sub
                ElseIf Prod.ProductControlTypeNo <> ZENTAVIO.AlriVio.Glob.BISEnum.ProductType.ProductSeries Then
                    Dim SNform As New SerialNumberForm
                    SNform.Product = Prod
                    SNform.IsIn = False
                    If VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value Is Nothing = False Then
                        SNform.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value.ToString
                    ElseIf VDataGridView1.Rows(e.RowIndex).Cells(RIDetailNoColumn.Index).Value Is Nothing = False Then
                        SNform.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(RIDetailNoColumn.Index).Value.ToString
                    End If

                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing = False Then
                        ' Any non-DataTable Tag here is treated as the line's earlier serial list,
                        ' so reopening the form shows what was already picked.
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable = False Then
                            SNform.RowSN = DirectCast(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        End If
                    End If

                    ' AllRowSN holds the serials picked on all lines. This copy removes the ones
                    ' this row already holds, matching on product, serial number and serial ID. On
                    ' OK the row's new picks are added back. For example, with A and B on this row
                    ' and C on another, choosing A and D leaves AllRowSN as C, A, D.
                    Dim MyAllRowSN As List(Of ProductSerialNumberInherit) = AllRowSN.ToList

                    If SNform.RowSN Is Nothing = False Then
                        MyAllRowSN = MyAllRowSN.Where(Function(p) Not SNform.RowSN.Any(Function(x) x.ProductNo = p.ProductNo AndAlso x.ProductSerialNumberNo = p.ProductSerialNumberNo AndAlso x.ProductSerialNumberID = p.ProductSerialNumberID)).ToList
                    End If
                    SNform.AllRowSN = AllRowSN
                    If SNform.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = SNform.RowSN
                        ' The line quantity becomes the sum of the chosen serials' Qty.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = SNform.RowSN.Sum(Function(x) x.Qty)
                        MyAllRowSN.AddRange(SNform.RowSN)
                        CalculateRow(e.RowIndex, Nothing)
                        AllRowSN = MyAllRowSN
                    End If
                    SNform.Dispose()
                End If
            End If
        End If
    End Sub

    Private Sub SupplierMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SupplierMultiColumnComboBox.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Runs for both the payment-method and the salesman combo. It shows the selected payment
    ''' method's Fee in DecimalFormat, or clears the box when no method is selected.
    ''' </summary>
    Private Sub MultiColumnComboBox1_SelectedValueChanged(sender As Object, e As EventArgs) Handles MethodePaymenComboBox.SelectedValueChanged, SalesmanMultiColumnComboBox.SelectedValueChanged
        If MethodePaymenComboBox.SelectedValue Is Nothing = False Then
            Dim Q As ZENTAVIO.PaymentMethod = MethodePaymenComboBox.SelectedItem
            FeeTextBox.Text = Q.Fee.ToString(DecimalFormat)
        Else
            FeeTextBox.Text = ""
        End If
    End Sub

    Private Sub MethodePaymenComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MethodePaymenComboBox.SelectedIndexChanged, SalesmanMultiColumnComboBox.SelectedIndexChanged

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        SaveAndPay(False, True, False)
    End Sub

    ''' <summary>
    ''' The change due equals paid minus grand total, with blank boxes counting as 0. For example,
    ''' 100000 paid on 87500 gives 12500, and underpayment gives a negative amount.
    ''' </summary>
    Private Sub CalculateKembalian()
        Dim PL As Decimal = 0
        Dim GrandTotal As Decimal = 0

        If PaidAmountMultiTypeTextBox.Text.Trim <> "" Then
            PL = PaidAmountMultiTypeTextBox.TextToDecimal
        End If
        If GrandTotalMultiTypeTextBox.Text.Trim <> "" Then
            GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
        End If

        ReturnMultiTypeTextBox.Text = (PL - GrandTotal).ToString(DecimalFormat)
    End Sub

    Private Sub PaidAmountMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles PaidAmountMultiTypeTextBox.TextChanged
    End Sub

    Private Sub TaxMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles TaxMultiTypeTextBox.TextChanged

    End Sub

    Private Sub TaxValueMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles TaxValueMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Save, Save and Print, and Next save the POS sale as SalesForm saves an invoice: the controls
    ''' go back onto POSSales, POSSalesDetail, the split payments and the guest as LoadData brought
    ''' them out. An edited sale is deleted and saved again in one transaction, keeping its number
    ''' and tables. IsPay first asks in PaidForm for the account and the amount paid, IsPrint prints
    ''' after saving, IsNext offers a new entry.
    ''' </summary>
    Private Sub SaveAndPay(ByVal IsPay As Boolean, ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Commits any cell still being edited so the grids' values below are current.
        VDataGridView1.EndEdit()
        VDataGridView2.EndEdit()
        ' Nothing is saved while the form is only viewing or has no state. A customer must be
        ' chosen before anything else is checked.
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowCustomerWarning()
            SupplierMultiColumnComboBox.Focus()
            Exit Sub
        End If

        ' Defaults for a brand-new sale; when editing, the stored row replaces this object below.
        Dim NewSales As New POSSales With {.CreatedBy = SQL.LoginUser.UserName, .CreatedOn = Now, .POSSalesStatusNo = EnumPOSSalesStatus.NoVoid}
        ' When editing, the sale is reloaded by SalesNo. If it has disappeared, the user may save
        ' it again as a new sale under the same number.
        If _State = StatusForm.Edit Then
            Dim curobj As POSSales = SQL.SelectObject(Of POSSales)(DbColumns.SalesNo, _EditedObject.SalesNo, "")
            If curobj Is Nothing Then
                If ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewSales.SalesNo = _EditedObject.SalesNo
            Else
                ' _EditedObject gets a clone of the stored row while NewSales is that row itself.
                ' The fields written below therefore change only NewSales, and the clone still
                ' describes what the delete must remove.
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), POSSales)
                NewSales = curobj
            End If
        End If
        Dim Cust As ZENTAVIO.Customer = SupplierMultiColumnComboBox.SelectedItem
        NewSales.SalesDate = SalesDateTimePicker.Value
        NewSales.CustomerNo = Cust.CustomerNo
        NewSales.CustomerName = Cust.CustomerName
        ' A blank or zero rate is stored as 1.
        NewSales.CurrencyConvertion = If(RateMultiTypeTextBox.TextToDecimal = 0, 1, RateMultiTypeTextBox.TextToDecimal)
        NewSales.PaymentMethodNo = If(MethodePaymenComboBox.SelectedValue Is Nothing, Nothing, CType(MethodePaymenComboBox.SelectedValue, Integer?))
        NewSales.Fee = FeeTextBox.TextToDecimal
        NewSales.FeeValue = FeeValueMultiTypeTextBox.TextToDecimal
        ' Other fees equal the total fee less this payment method's fee. For example, 5000 in
        ' total with a method fee of 2000 stores 3000.
        NewSales.TotalOtherFeeValue = TotalFeeMultiTypeTextBox.TextToDecimal - NewSales.FeeValue
        ' Type and status are overwritten only when selected. Otherwise a new sale keeps NoVoid
        ' and an edited one keeps its stored values.
        If UpdatePostMultiColumnComboBox.SelectedValue IsNot Nothing Then NewSales.UpdatePOSTypeNo = CInt(UpdatePostMultiColumnComboBox.SelectedValue)
        If POSStatusMultiColumnComboBox.SelectedValue IsNot Nothing Then NewSales.POSSalesStatusNo = CByte(POSStatusMultiColumnComboBox.SelectedValue)
        NewSales.IsTaxable = IsTaxableCheckBox.Checked
        ' The customer's TaxNo and the tax percentage are stored only when the sale is taxable,
        ' but TaxValue is stored whenever its box is filled.
        NewSales.TaxNo = If(IsTaxableCheckBox.Checked, Cust.TaxNo, Nothing)
        NewSales.PercentageTax = If(IsTaxableCheckBox.Checked AndAlso TaxMultiTypeTextBox.Text.Trim <> "", TaxMultiTypeTextBox.TextToDecimal, CType(Nothing, Decimal?))
        NewSales.TaxValue = If(TaxValueMultiTypeTextBox.Text.Trim = "", CType(Nothing, Decimal?), TaxValueMultiTypeTextBox.TextToDecimal)
        NewSales.PercentageServiceTax = If(ServiceTaxMultiTypeTextBox.Text.Trim = "", CType(Nothing, Decimal?), ServiceTaxMultiTypeTextBox.TextToDecimal)
        ' The service-tax value is kept only when a service-tax percentage was given.
        NewSales.ServiceTaxValue = If(NewSales.PercentageServiceTax Is Nothing, Nothing, CType(ServiceTaxValueMultiTypeTextBox.TextToDecimal, Decimal?))
        NewSales.DeliveryCost = If(DeliveryCostMultiTypeTextBox.Text.Trim = "", CType(Nothing, Decimal?), DeliveryCostMultiTypeTextBox.TextToDecimal)
        NewSales.SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
        NewSales.Discount = DiscountMultiTypeTextBox.Text
        NewSales.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
        NewSales.Discount2 = Disc2MultiTypeTextBox.TextToDecimal
        NewSales.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
        ' PaidAmount comes from the amount box, while TotalPaid and ChangeAmount come from the
        ' paid and change boxes that CalculateKembalian keeps in step.
        NewSales.PaidAmount = AmountMultiTypeTextBox.TextToDecimal
        NewSales.TotalPaid = PaidAmountMultiTypeTextBox.TextToDecimal
        NewSales.ChangeAmount = ReturnMultiTypeTextBox.TextToDecimal
        NewSales.Description = DescriptionMultiTypeTextBox.Text
        NewSales.CardNo = CardNoMultiTypeTextBox.Text
        NewSales.BankAccountNo = If(BankAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, BankAccountMultiColumnComboBox.SelectedValue.ToString)
        NewSales.SalesmanNo = If(SalesmanMultiColumnComboBox.SelectedValue Is Nothing, Nothing, SalesmanMultiColumnComboBox.SelectedValue.ToString)
        NewSales.UpdateBy = SQL.LoginUser.UserName
        NewSales.UpdateOn = Now

        ' Lines are numbered after the sale in grid order; serials and combinations go with them.
        Dim details As New List(Of POSSalesDetail)
        Dim AllSN As New List(Of ProductSerialNumberInherit)
        Dim AllComb As New List(Of POSCombination)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            ' Rows with no product number are skipped. A product row with an empty quantity aborts
            ' the whole save with a warning.
            If row.IsNewRow OrElse row.Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
            If row.Cells(QtyColumn.Index).Value Is Nothing OrElse row.Cells(QtyColumn.Index).Value.ToString = "" Then
                ShowQtyWarning()
                Exit Sub
            End If
            Dim p As Product = row.Cells(ProductIDColumn.Index).Tag
            ' A line loaded from the database keeps its detail object from row.Tag, so fields not
            ' set here survive the save.
            Dim d As POSSalesDetail = If(TryCast(row.Tag, POSSalesDetail), New POSSalesDetail With {.CreatedBy = SQL.LoginUser.UserName, .CreatedOn = Now, .ProductStatusNo = EnumProductStatus.Siap})
            ' Line numbers are rebuilt on every save from the grid order, e.g. S001-1, S001-2.
            ' Removing a middle line therefore renumbers the lines after it.
            d.SalesDetailNo = NewSales.SalesNo & "-" & (details.Count + 1)
            d.ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString
            d.ProductName = If(row.Cells(ProductNameColumn.Index).Value, "").ToString
            d.Qty = CDec(row.Cells(QtyColumn.Index).Value)
            d.UnitName = If(row.Cells(UnitColumn.Index).Value, "").ToString
            ' The conversion factor comes from the unit combo cell's list by unit name, defaulting
            ' to 1. For example, 3 of a unit converting at 12 gives a TotalQty of 36.
            Dim Units = TryCast(CType(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell).DataSource, List(Of ProductUnit))
            Dim Unit = If(Units, New List(Of ProductUnit)).FirstOrDefault(Function(u) u.UnitName = d.UnitName)
            d.ConvertionValue = If(Unit Is Nothing, 1D, Unit.ConvertionValue)
            d.TotalQty = d.Qty * d.ConvertionValue
            d.Price = CellDecimal(row.Cells(PriceColumn.Index).Value).GetValueOrDefault
            d.Discount = If(row.Cells(DiscountColumn.Index).Value, "").ToString
            d.DiscountValue = If(row.Cells(DiscountValueColumn.Index).Value Is Nothing, 0D, CDec(row.Cells(DiscountValueColumn.Index).Value))
            d.Total = If(row.Cells(SubTotalColumn.Index).Value Is Nothing, 0D, CDec(row.Cells(SubTotalColumn.Index).Value))
            d.IsTaxable = CBool(If(row.Cells(IsTaxableColumn.Index).Value, False))
            ' The line's Tax object rides on the tax-value cell's Tag, and no Tag leaves the tax
            ' number and percentage empty.
            Dim tax As Tax = TryCast(row.Cells(TaxValueColumn.Index).Tag, Tax)
            d.TaxNo = If(tax Is Nothing, Nothing, CType(tax.TaxNo, Integer?))
            d.PercentageTax = If(tax Is Nothing, Nothing, CType(tax.TaxValue, Decimal?))
            d.TaxValue = CellDecimal(row.Cells(TaxValueColumn.Index).Value)
            ' Blank warehouse, therapist and voucher cells are stored as Nothing rather than as
            ' empty values.
            d.WarehouseNo = If(row.Cells(WarehouseColumn.Index).Value Is Nothing OrElse row.Cells(WarehouseColumn.Index).Value.ToString = "", Nothing, row.Cells(WarehouseColumn.Index).Value.ToString)
            d.TherapystNo = If(row.Cells(TherapystNoColumn.Index).Value Is Nothing OrElse row.Cells(TherapystNoColumn.Index).Value.ToString = "", CType(Nothing, Long?), CLng(row.Cells(TherapystNoColumn.Index).Value))
            d.VoucherNo = If(row.Cells(VoucherNoColumn.Index).Value Is Nothing OrElse row.Cells(VoucherNoColumn.Index).Value.ToString = "", CType(Nothing, Long?), CLng(row.Cells(VoucherNoColumn.Index).Value))
            d.UpdateBy = SQL.LoginUser.UserName
            d.UpdateOn = Now
            ' Serials are copied into new objects keyed to the renumbered line. Combination rows
            ' become POSCombination records keyed the same way.
            Dim snTag As Object = row.Cells(SerialNumberColumn.Index).Tag
            If TypeOf snTag Is List(Of ProductSerialNumberInherit) Then
                For Each s In CType(snTag, List(Of ProductSerialNumberInherit))
                    AllSN.Add(New ProductSerialNumberInherit With {.DetailNo = d.SalesDetailNo, .ProductNo = d.ProductNo, .ProductSerialNumberID = s.ProductSerialNumberID, .ProductSerialNumberNo = s.ProductSerialNumberNo, .Qty = s.Qty})
                Next
            ElseIf TypeOf snTag Is DataTable Then
                AllComb.AddRange(From r In CType(snTag, DataTable).AsEnumerable
                                 Select New POSCombination With {.SalesDetailNo = d.SalesDetailNo, .CombinationNo = r.Item(DbColumns.CombinationNo), .Qty = r.Item(DbColumns.Qty)})
            End If
            details.Add(d)
        Next
        ' A sale needs at least one product line.
        If details.Count = 0 Then
            ShowSalesDetailWarning()
            Exit Sub
        End If

        Dim payments As New List(Of POSMultiPayment)
        For Each row As DataGridViewRow In VDataGridView2.Rows
            If row.IsNewRow OrElse row.Cells(PaymentMethodNameColumn.Index).Value Is Nothing Then Continue For
            ' Split payments reuse a loaded POSMultiPayment from the row Tag. Empty amount,
            ' fee-value and fee cells are stored as 0.
            Dim mp As POSMultiPayment = If(TryCast(row.Tag, POSMultiPayment), New POSMultiPayment With {.DiscountPercentage = ""})
            mp.PaymentMethodNo = CInt(row.Cells(PaymentMethodNameColumn.Index).Value)
            mp.CardNo = If(row.Cells(CardNoColumn.Index).Value, "").ToString
            mp.Amount = If(row.Cells(PaidAmountColumn.Index).Value Is Nothing, 0D, CDec(row.Cells(PaidAmountColumn.Index).Value))
            mp.FeeValue = If(row.Cells(FeeValueColumn.Index).Value Is Nothing, 0D, CDec(row.Cells(FeeValueColumn.Index).Value))
            mp.Fee = If(row.Cells(PercentageFeeColumn.Index).Value Is Nothing, 0D, CDec(row.Cells(PercentageFeeColumn.Index).Value))
            mp.VoucherNo = Nothing
            ' An unknown voucher ID in a voucher split payment stops the save; VoucherNoOf has
            ' already warned.
            If mp.PaymentMethodNo = Query.EnumPaymentMethod.Voucher Then
                mp.VoucherNo = VoucherNoOf(mp.CardNo)
                If mp.VoucherNo Is Nothing Then Exit Sub
            End If
            payments.Add(mp)
        Next
        Dim guest As POSSalesGuest = Nothing
        ' A guest record is saved only when a guest field or a referral is filled.
        If GuestNameTextBox.Text <> "" OrElse GuestContactTextBox.Text <> "" OrElse GuestAddressTextBox.Text <> "" OrElse RefMultiColumnComboBox1.SelectedValue IsNot Nothing Then
            guest = New POSSalesGuest With {.GuestName = GuestNameTextBox.Text, .GuestContact = GuestContactTextBox.Text, .GuestAddress = GuestAddressTextBox.Text,
                                             .ReferralNo = If(RefMultiColumnComboBox1.SelectedValue Is Nothing, Nothing, RefMultiColumnComboBox1.SelectedValue.ToString)}
        End If

        ' The paying path offers the grand total as the amount. Cancelling stops the save, and OK
        ' replaces the bank account, paid amount and card number taken from the form.
        If IsPay Then
            Dim pf As New PaidForm
            pf.CategoryNameMultiTypeTextBox.Text = NewSales.GrandTotal.ToString(DecimalFormat)
            If pf.ShowDialog() <> DialogResult.OK Then
                pf.Dispose()
                Exit Sub
            End If
            NewSales.BankAccountNo = pf.APAccountMultiColumnComboBox.SelectedValue.ToString
            NewSales.PaidAmount = pf.CategoryNameMultiTypeTextBox.TextToDecimal
            NewSales.CardNo = pf.CardNoMultiTypeTextBox.Text
            pf.Dispose()
        End If
        ' A payment by voucher names its voucher by the ID in its card number, as a split payment does above.
        NewSales.VoucherNo = Nothing
        If NewSales.PaymentMethodNo = Query.EnumPaymentMethod.Voucher Then
            NewSales.VoucherNo = VoucherNoOf(NewSales.CardNo)
            If NewSales.VoucherNo Is Nothing Then Exit Sub
        End If

        ' The same refs list and oldxml reference go to the delete and to the save of an edit.
        Dim refs As New List(Of RefProcess)
        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' A new sale is saved with no table list and no kept records.
        If _State = StatusForm.Add Then
            result = SQL.SavePOSSales(NewSales, details, AllSN, AllComb, Nothing, payments, guest, refs, oldxml, True)
        Else
            ' What the delete removes and the POS issued is read first, to be saved again.
            Dim tables = SQL.SelectTable(Of POSTable)(DbColumns.SalesNo, _EditedObject.SalesNo)
            Dim Kept As New List(Of Object)
            If _EditedObject.PaymentPoinHistoryNo IsNot Nothing Then Kept.Add(SQL.SelectObject(Of HistoryPoint)(DbColumns.HistoryPointNo, _EditedObject.PaymentPoinHistoryNo.Value, ""))
            If _EditedObject.IsCalcPoint Then Kept.Add(SQL.SelectObject(Of HistoryPoint)(DbColumns.POSSalesNo, _EditedObject.SalesNo, ""))
            Kept.AddRange(SQL.SelectTable(Of FreeVoucher)(DbColumns.POSSalesNo, _EditedObject.SalesNo))
            Kept.AddRange(SQL.SelectTable(Of VoucherHistory)(DbColumns.RefNo & "={0} AND " & DbColumns.SourceNo & "={1}", New Object() {_EditedObject.SalesNo.ToString, CByte(Query.EnumSource.POSSales)}))
            ' The delete receives one entry per current line with its number, product, total
            ' quantity and warehouse. The save runs only if the delete succeeds; otherwise result
            ' stays False.
            If SQL.DeletePOSSales(_EditedObject, details.Select(Function(x) New POSSalesDetailInherit With {.SalesDetailNo = x.SalesDetailNo, .ProductNo = x.ProductNo, .TotalQty = x.TotalQty, .WarehouseNo = x.WarehouseNo}).ToList, refs, oldxml, False) Then
                ' Lookups above that found nothing are left out of the kept records.
                result = SQL.SavePOSSales(NewSales, details, AllSN, AllComb, tables, payments, guest, refs, oldxml, False, Kept.Where(Function(k) k IsNot Nothing).ToList)
            End If
        End If
        ' On failure the form stays open with the entered data, so the user can try again.
        If Not result Then
            ShowSaveFailed()
            Exit Sub
        End If
        ' The saved sale becomes the edited object, so Print(False) reads its TotalPrint.
        _EditedObject = NewSales
        If IsPrint Then Print(False)
        ' Next resets the form to a fresh entry only if the user agrees. Declining, and every save
        ' without Next, closes the form with DialogResult.OK.
        If IsNext AndAlso ShowSaveAndContinue() = MsgBoxResult.Yes Then
            _HasSaved = True
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The number of the voucher whose ID a payment by voucher gives as its card number. With no
    ''' voucher of that ID it warns that the voucher must be given, and returns Nothing.
    ''' </summary>
    Private Function VoucherNoOf(VoucherID As String) As Long?
        ' The voucher is looked up by its VoucherID column, using the text given as the card
        ' number.
        Dim v As Voucher = SQL.SelectObject(Of Voucher)(DbColumns.VoucherID, VoucherID, "")
        If v Is Nothing Then
            ShowVoucherCantNullWarning()
            Return Nothing
        End If
        Return v.VoucherNo
    End Function
End Class
