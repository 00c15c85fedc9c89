' Builds and outputs a printed sales document (sales invoice, delivery order or tax invoice) from
' the data currently on the sales form. Print turns each usable grid row into one flat
' PrintSalesInvoice record, copying header values such as totals, customer, terms and company
' profile onto every record. It then loads the chosen .repx layout from the report folder and
' either previews it in a ReportForm tab or prints it directly. When the authorization module is
' active, a sales record that has already been printed blocks a non-preview print before any rows
' are read. If an open ReportForm already exists for the same sales number, preview switches to
' that tab and print builds a fresh form.
Imports System.Drawing.Printing
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraReports.UI
Imports IxroRel.Control

Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "All Variable and Property"
#End Region

#Region "Report"

#End Region

#Region "Pre defined function"

#Region "Form Function"

#Region "Listing in datagridview"


#Region "Invoice"

    ''' <summary>
    ''' Gathers rows for the given invoice type and shows or prints them. isPreview selects preview
    ''' versus direct print. PrinterSetting is accepted but not read here. SalesNo is used only when
    ''' no record is being edited. InvoiceFileName, when given, replaces the default layout for the
    ''' type.
    ''' </summary>
    Public Sub Print(isPreview As Boolean, Type As InvoiceType, Optional PrinterSetting As PrinterSettings = Nothing, _
                     Optional SalesNo As String = Nothing, Optional InvoiceFileName As String = Nothing)
        ' Module type passed to the authorization lookup below, which decides whether reprints
        ' need permission.
        Dim OtherType As OtherModuleItemTypes = OtherModuleItemTypes.Sales
        ' Flat list that becomes the report's DataSource; one entry per grid row that passes every
        ' filter.
        Dim InvoiceStocks As New List(Of PrintSalesInvoice)

        Dim SalesNo_ As String = ""
        If SalesNo IsNot Nothing Then
            SalesNo_ = SalesNo
        End If
        ' A record open for editing takes priority over the SalesNo argument, so the stored number
        ' always wins when _EditedObject is set.
        If _EditedObject IsNot Nothing Then
            SalesNo_ = _EditedObject.SalesNo
        End If


        ' Loads the saved sales record, if any. With an empty number it is expected to find
        ' nothing, and the reprint check and TotalPrint copy below are then skipped.
        Dim Sales = SQL.SelectObject(Of ZENTAVIO.Sales)(DbColumns.SalesNo, SalesNo_, "")

        If Not isPreview Then
            ' A reprint guard that applies only to real printing. When the authorization module
            ' exists and the record already has TotalPrint above zero, a message is shown and
            ' nothing is printed. Preview is never blocked.
            If SQL.HasOtherModule(OtherType, ObjectTypes.AuthorizationPaymentPrint) Then
                If Sales IsNot Nothing Then
                    If Sales.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(Sales.SalesID)
                        Exit Sub
                    End If
                End If
            End If
        End If


        Dim CustomerReceive As ZENTAVIO.Customer = Nothing
        ' The selected customer feeds tax filtering, tax codes and the address fields. It stays
        ' Nothing when the combo has no selection.
        If CustomerMultiColumnComboBox.SelectedItem IsNot Nothing Then
            CustomerReceive = CType(CustomerMultiColumnComboBox.SelectedItem, ZENTAVIO.Customer)
        End If

        ' Collects distinct values from IDColumn across the rows processed so far; joined later
        ' into SONo.
        Dim SONoss As New List(Of String)
        Dim no As Integer = 1
        For Each row As DataGridViewRow In VDataGridView1.Rows
            ' With the product-detail setting off, rows whose ParentColumn cell carries a Tag are
            ' left out of the printout entirely.
            If Not ZENTAVIO.AlriVio.MySettings.PrintProductDetail AndAlso row.Cells(ParentColumn.Index).Tag IsNot Nothing Then
                Continue For
            End If

            Dim InvoiceStock As New PrintSalesInvoice

            If row.IsNewRow Then
                Continue For

            ElseIf row.Cells(ProductNoColumn.Index).Value Is Nothing Then
                Continue For

            Else

                InvoiceStock.RowIndex = row.Index

                ' For tax invoices only, rows are filtered by the customer's tax calculation type.
                ' ByMaster keeps rows flagged taxable. ByItem also requires a non-zero tax value.
                ' Any other type drops every row.
                If Type = InvoiceType.FakturPajak Then
                    If CustomerReceive.TaxCalcTypeNo = EnumTaxCalcType.ByMaster Then 'Eksklusif
                        If row.Cells(IsTaxableColumn.Index).Value Is Nothing Then
                            Continue For
                        ElseIf Not CBool(row.Cells(IsTaxableColumn.Index).Value) Then
                            Continue For
                        End If
                    ElseIf CustomerReceive.TaxCalcTypeNo = EnumTaxCalcType.ByItem Then
                        If row.Cells(IsTaxableColumn.Index).Value Is Nothing Then
                            Continue For
                        ElseIf Not CBool(row.Cells(IsTaxableColumn.Index).Value) Then
                            Continue For
                        ElseIf row.Cells(TaxValueColumn.Index).Value Is Nothing Then
                            Continue For
                        ElseIf CDec(row.Cells(TaxValueColumn.Index).Value) = 0 Then
                            Continue For
                        End If
                    Else
                        Continue For
                    End If
                End If

                ' Rows whose product number has no matching product record are silently dropped.
                Dim Produk = SQL.SelectObject(Of ZENTAVIO.Product)(DbColumns.ProductNo, row.Cells(ProductNoColumn.Index).Value.ToString, "")
                If Produk Is Nothing Then Continue For

                If row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                    ' Serial numbers are appended with three trailing spaces each, so IDs A1 and
                    ' A2 give "A1   A2   ".
                    Dim SerialNumbers = CType(row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                    For Each SerialNumber In SerialNumbers
                        InvoiceStock.SerialNumber &= CType(SerialNumber, ZENTAVIO.ProductSerialNumber).ProductSerialNumberID & "   "
                    Next
                End If


                ' Empty or missing quantity counts as 0 rather than failing the decimal
                ' conversion. Price, subtotal, name, product ID and unit below follow the same
                ' pattern.
                If row.Cells(QtyColumn.Index).Value Is Nothing Then
                    InvoiceStock.Qty = 0
                Else
                    If row.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                        InvoiceStock.Qty = 0
                    Else
                        InvoiceStock.Qty = CDec(row.Cells(QtyColumn.Index).Value)
                    End If
                End If

                ' Quantity spelled out in Indonesian words for the layout, e.g. a quantity of 3
                ' becomes its word form.
                InvoiceStock.QtyString = IxroRel.Arithmetic.Math.ReadIndonesianNumber(CDbl(InvoiceStock.Qty)).Trim

                ' Total weight is quantity times unit weight, e.g. 4 units of 0.25 give 1. A
                ' product with no weight yields 0 for both fields.
                If Produk.Weight IsNot Nothing Then
                    InvoiceStock.Weight = Produk.Weight.Value
                    InvoiceStock.TotalGram = InvoiceStock.Qty * Produk.Weight.Value
                Else
                    InvoiceStock.Weight = 0
                    InvoiceStock.TotalGram = 0
                End If

                If row.Cells(DiscountColumn.Index).Value Is Nothing Then
                    InvoiceStock.ItemsDiscount = ""
                Else
                    InvoiceStock.ItemsDiscount = row.Cells(DiscountColumn.Index).Value.ToString
                End If

                ' Form-level discount, totals and tax are copied onto every row record because the
                ' report reads one flat list with no separate header object.
                InvoiceStock.Discount = CheckDiscountString(DiscountMultiTypeTextBox.Text)

                If DiscountValueMultiTypeTextBox.Text.Trim = "" Then
                    InvoiceStock.DiscountValue = 0
                Else
                    InvoiceStock.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
                End If
                InvoiceStock.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
                If row.Cells(PriceColumn.Index).Value Is Nothing Then
                    InvoiceStock.Price = 0
                Else
                    If row.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                        InvoiceStock.Price = 0
                    Else
                        InvoiceStock.Price = CDec(row.Cells(PriceColumn.Index).Value)
                    End If
                End If
                ' The due date depends on form state. New records (Add state, or no edited object)
                ' add the term's NetDays to the sales date, e.g. 30 net days gives a date 30 days
                ' after it. COD or missing terms use the sales date itself. Edit state keeps the
                ' stored DueDate.
                If _EditedObject IsNot Nothing Then

                    If _State = StatusForm.Add Then
                        Dim Terms = CType(TermsMultiColumnComboBox.SelectedItem, ZENTAVIO.Term)
                        If Terms IsNot Nothing AndAlso Not Terms.IsCOD Then
                            InvoiceStock.DueDate = PurchaseDateTimePicker.Value.AddDays(Terms.NetDays)
                        Else
                            InvoiceStock.DueDate = PurchaseDateTimePicker.Value
                        End If
                    ElseIf _State = StatusForm.Edit Then
                        InvoiceStock.DueDate = _EditedObject.DueDate
                    End If

                Else
                    Dim Terms = CType(TermsMultiColumnComboBox.SelectedItem, ZENTAVIO.Term)
                    If Terms IsNot Nothing AndAlso Not Terms.IsCOD Then
                        InvoiceStock.DueDate = PurchaseDateTimePicker.Value.AddDays(Terms.NetDays)
                    Else
                        InvoiceStock.DueDate = PurchaseDateTimePicker.Value
                    End If
                End If
                Dim Terms2 As ZENTAVIO.Term = CType(TermsMultiColumnComboBox.SelectedItem, ZENTAVIO.Term)
                If Terms2 IsNot Nothing Then
                    InvoiceStock.TermName = Terms2.TermName
                End If

                ' The recurring date is the sales date plus the entered number of days, stored as
                ' text in the configured date format. It stays unset when the box is blank.
                If RecurringValueMultiTypeTextBox.Text.Trim <> "" Then
                    InvoiceStock.RecurringDate = PurchaseDateTimePicker.Value.AddDays(RecurringValueMultiTypeTextBox.TextToInteger).ToString(ZENTAVIO.AlriVio.MySettings.DateFormat)
                End If
                If row.Cells(SubTotalColumn.Index).Value Is Nothing Then
                    InvoiceStock.ItemsTotal = 0
                Else
                    If row.Cells(SubTotalColumn.Index).Value.ToString.Trim = "" Then
                        InvoiceStock.ItemsTotal = 0
                    Else
                        InvoiceStock.ItemsTotal = CDec(row.Cells(SubTotalColumn.Index).Value)
                    End If
                End If
                InvoiceStock.Description = DescriptionMultiTypeTextBox.Text
                If row.Cells(ProductNameColumn.Index).Value Is Nothing Then
                    InvoiceStock.ProductName = ""
                Else
                    If row.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                        InvoiceStock.ProductName = ""
                    Else
                        InvoiceStock.ProductName = row.Cells(ProductNameColumn.Index).Value.ToString
                    End If
                End If
                ' Customer master data fills contact, tax ID and address fields. The company name
                ' is copied only when it is non-blank.
                If CustomerReceive IsNot Nothing Then
                    InvoiceStock.CustomerID = CustomerReceive.CustomerID
                    InvoiceStock.CustomerName = CustomerReceive.CustomerName
                    InvoiceStock.Address = CustomerReceive.Address
                    InvoiceStock.CustomerAddress = CustomerReceive.Address.Trim
                    InvoiceStock.HP = CustomerReceive.HP
                    InvoiceStock.Phone = CustomerReceive.Phone
                    InvoiceStock.CompanyNPWP = CustomerReceive.NPWP
                    InvoiceStock.CustomerNPPKP = CustomerReceive.NPPKP
                    If CustomerReceive.CompanyName IsNot Nothing AndAlso CustomerReceive.CompanyName.Trim <> "" Then
                        InvoiceStock.CustomerCompanyName = CustomerReceive.CompanyName
                    End If
                End If


                ' The combo's display text replaces the master customer name. A non-blank extra
                ' name is appended in parentheses, e.g. "ABC   (Warehouse)".
                If CustomerMultiColumnComboBox.Text.Trim <> "" Then
                    InvoiceStock.CustomerName = CustomerMultiColumnComboBox.Text

                    If CustomerNameMultiTypeTextBox.Text.Trim <> "" Then
                        InvoiceStock.CustomerName &= "   (" & CustomerNameMultiTypeTextBox.Text.Trim & ")"
                    End If
                End If
                InvoiceStock.UserName = SQL.LoginUser.UserName
                If row.Cells(DescriptionColumn.Index).Tag IsNot Nothing Then
                    InvoiceStock.OtherDescription = row.Cells(DescriptionColumn.Index).Tag.ToString
                End If
                If row.Cells(ProductIDColumn.Index).Value Is Nothing Then
                    InvoiceStock.ProductNo = ""
                Else
                    If row.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                        InvoiceStock.ProductNo = ""
                    Else
                        InvoiceStock.ProductNo = row.Cells(ProductIDColumn.Index).Value.ToString
                    End If
                End If
                InvoiceStock.InvoiceNo = InvoiceNoMultiTypeTextBox.Text
                If TaxMultiTypeTextBox.Text.Trim = "" Then
                    InvoiceStock.Tax = 0
                Else
                    InvoiceStock.Tax = TaxMultiTypeTextBox.TextToDecimal
                End If

                If TaxValueMultiTypeTextBox.Text.Trim = "" Then
                    InvoiceStock.TaxValue = 0
                Else
                    InvoiceStock.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
                End If

                If row.Cells(UnitColumn.Index).Value Is Nothing Then
                    InvoiceStock.UnitName = ""
                Else
                    If row.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                        InvoiceStock.UnitName = ""
                    Else
                        InvoiceStock.UnitName = row.Cells(UnitColumn.Index).Value.ToString
                    End If
                End If

                ' Adds this row's ID only if not yet collected, so repeated IDs appear once in
                ' SONo.
                If row.Cells(IDColumn.Index).Value IsNot Nothing Then
                    Dim check = From a In SONoss Where a = row.Cells(IDColumn.Index).Value.ToString
                    If check.Count = 0 Then
                        SONoss.Add(row.Cells(IDColumn.Index).Value.ToString)
                    End If
                End If

                ' The tax code is set only for taxable rows, or for every row when the form-level
                ' taxable box is unchecked. ByMaster uses the customer's tax code, while ByItem
                ' uses the Tax object kept in the row's tax-value cell Tag. Without a customer the
                ' code is blank.
                If CBool(row.Cells(IsTaxableColumn.Index).Value) OrElse Not IsTaxableCheckBox.Checked Then
                    If CustomerReceive IsNot Nothing Then
                        If CustomerReceive.TaxCalcTypeNo = EnumTaxCalcType.ByMaster Then 'Eksklusif
                            If _CustomerTax IsNot Nothing Then
                                InvoiceStock.IsTax = _CustomerTax.TaxCode
                            Else
                                InvoiceStock.IsTax = ""
                            End If
                        ElseIf CustomerReceive.TaxCalcTypeNo = EnumTaxCalcType.ByItem Then
                            Dim ItemsTaxType = CType(row.Cells(TaxValueColumn.Index).Tag, ZENTAVIO.Tax)
                            If ItemsTaxType IsNot Nothing Then
                                InvoiceStock.IsTax = ItemsTaxType.TaxCode
                            Else
                                InvoiceStock.IsTax = ""
                            End If
                        End If
                    Else
                        InvoiceStock.IsTax = ""
                    End If

                End If

                Dim Descriptions As String = ""


                ' The product's own description is fetched to extend the printed product text
                ' below.
                If row.Cells(ProductNoColumn.Index).Value IsNot Nothing AndAlso row.Cells(ProductNoColumn.Index).Value.ToString.Trim <> "" Then
                    Dim Product = SQL.SelectObject(Of ZENTAVIO.Product)(ZENTAVIO.AlriVio.DbColumns.ProductNo, row.Cells(ProductNoColumn.Index).Value, "")
                    If Product IsNot Nothing Then
                        Descriptions = Product.Description.Trim
                    End If
                End If

                InvoiceStock.Subtotal = SubTotalMultiTypeTextBox.TextToDecimal

                InvoiceStock.SalesDate = PurchaseDateTimePicker.Value
                InvoiceStock.SalesID = SalesNoMultiTypeTextBox.Text

                InvoiceStock.SalesmanName = SalesmanMultiColumnComboBox.Text
                InvoiceStock.TermNo = TermsMultiColumnComboBox.Text
                InvoiceStock.ShippingTypeName = FOBMultiColumnComboBox.Text
                InvoiceStock.ShipmentNo = ShipViaMultiColumnComboBox.Text
                InvoiceStock.ShipDate = ShipDateDateTimePicker.Value

                InvoiceStock.DP = DPMultiTypeTextBox.TextToDecimal
                InvoiceStock.Rate = RateMultiTypeTextBox.TextToDecimal
                InvoiceStock.CurrencyConvertion = CurrencyMultiColumnComboBox.Text
                InvoiceStock.Freght = FreightMultiTypeTextBox.TextToDecimal
                ' The combined description is the product name, then the serial numbers on a new
                ' line if any exist, then the product description on a new line if non-blank.
                InvoiceStock.COmpleteProductDescription = InvoiceStock.ProductName
                If InvoiceStock.SerialNumber IsNot Nothing AndAlso InvoiceStock.SerialNumber <> "" Then
                    InvoiceStock.COmpleteProductDescription &= vbNewLine & InvoiceStock.SerialNumber
                End If


                If Descriptions.Trim <> "" Then
                    InvoiceStock.COmpleteProductDescription &= vbNewLine & Descriptions
                End If

                ' SONo is assigned inside the loop, so each row gets the IDs collected up to and
                ' including itself. Only the last kept row carries the full joined list, e.g. "S1"
                ' on the first row and "S1,S2" on the second.
                If SONoss.Count > 0 Then
                    InvoiceStock.SONo = String.Join(",", SONoss.ToArray)
                End If

                ' An edited record reports its stored paid amount. A new one starts from the
                ' default of 0 plus the down payment.
                If _EditedObject IsNot Nothing Then
                    InvoiceStock.PaidAmount = _EditedObject.PaidAmount
                Else
                    InvoiceStock.PaidAmount += InvoiceStock.DP
                End If


                ' Carries the saved print count so the layout can show how often the document was
                ' printed.
                If Sales IsNot Nothing Then
                    InvoiceStock.TotalPrint = Sales.TotalPrint
                End If

                ' Company profile fields are applied only when a profile is loaded; otherwise
                ' those fields keep their defaults.
                If Not SQL.TheCompanyProfile Is Nothing Then
                    InvoiceStock.CompanyName = SQL.TheCompanyProfile.CompanyName
                    InvoiceStock.CompanyPhoneNumber1 = SQL.TheCompanyProfile.FirstPhoneNumber
                    InvoiceStock.CompanyAddress = SQL.TheCompanyProfile.Address
                    InvoiceStock.Fax = SQL.TheCompanyProfile.FirstFaxNumber
                    InvoiceStock.CompanyNPWP = SQL.TheCompanyProfile.NPWP
                End If


                ' Amount due is grand total minus down payment, e.g. 1,000,000 − 250,000 =
                ' 750,000, spelled out in Indonesian words with " Rupiah" appended.
                InvoiceStock.MustPay = InvoiceStock.GrandTotal - InvoiceStock.DP
                InvoiceStock.Terbilang = IxroRel.Arithmetic.Math.ReadIndonesianNumber(CDbl(InvoiceStock.MustPay)) & " Rupiah"

                no += 1

                ' Only rows that survived every Continue For reach this point, so the list may be
                ' empty and the report then has no detail records.
                InvoiceStocks.Add(InvoiceStock)
            End If
        Next

        ' The layout file comes from the default for the invoice type. A non-Nothing
        ' InvoiceFileName argument overrides it.
        Dim InvoiceFileName_ As String = ""
        If Type = InvoiceType.Sales Then
            If DefaultSalesInvoice IsNot Nothing Then
                InvoiceFileName_ = DefaultSalesInvoice.FileName
            End If
        ElseIf Type = InvoiceType.DeliveryOrder Then
            If DefaultSalesDOInvoice IsNot Nothing Then
                InvoiceFileName_ = DefaultSalesDOInvoice.FileName
            End If
        ElseIf Type = InvoiceType.FakturPajak Then
            If DefaultFakturPajakInvoice IsNot Nothing Then
                InvoiceFileName_ = DefaultFakturPajakInvoice.FileName
            End If

        End If

        If InvoiceFileName IsNot Nothing Then
            InvoiceFileName_ = InvoiceFileName
        End If

        ' Appends the extension when absent, checked case-insensitively, so "Invoice1" becomes
        ' "Invoice1.repx". With no default and no argument the name is just ".repx", which then
        ' goes through the same existence check.
        If InStr(InvoiceFileName_, ".repx", CompareMethod.Text) <= 0 Then
            InvoiceFileName_ &= ".repx"
        End If

        Dim ReportPath As String = ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & InvoiceFileName_
        ' Stops with a warning before any form is created if the layout file does not exist in the
        ' report folder.
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If


        ' Open report tabs are matched by this number: the edited record's number if present,
        ' otherwise the text box value.
        Dim SalesNoPath As String = SalesNoMultiTypeTextBox.Text
        If _EditedObject IsNot Nothing Then
            SalesNoPath = _EditedObject.SalesNo
        End If

        ' Looks for an open ReportForm already showing the same sales number.
        Dim Forms = From a In My.Application.OpenForms.OfType(Of ReportForm)() Where a.InvoiceNo = SalesNoPath
        If Forms.Count > 0 Then
            ' Preview with an existing tab only brings that tab forward; it does not reload it
            ' with the rows gathered above.
            If isPreview Then
                Dim RepForm = Forms.ToList(0)
                MainForm.TabControl1.SelectForm(RepForm)
            Else
                ' Printing always builds a new ReportForm, even when a matching tab is open, so
                ' the printout uses the freshly gathered rows.
                Dim ReportForm As New ReportForm
                If Type = InvoiceType.DeliveryOrder Then
                    ReportForm.InvoiceType = ReportForm.InvoiceTypes.SalesDeliveryOrder
                ElseIf Type = InvoiceType.Sales Then
                    ReportForm.InvoiceType = ReportForm.InvoiceTypes.SalesInvoice
                ElseIf Type = InvoiceType.FakturPajak Then
                    ReportForm.InvoiceType = ReportForm.InvoiceTypes.FakturPajak
                End If

                ReportForm.ReportPath = ReportPath
                ReportForm.IsInvoice = True
                ReportForm.InvoiceNo = SalesNoPath
                ' The layout is loaded from disk and bound to the row list; each PrintSalesInvoice
                ' becomes one detail record of the report.
                Dim xtra As New XtraReport
                xtra.LoadLayout(ReportPath)
                xtra.DataSource = InvoiceStocks
                ReportForm.DocumentViewer1.DocumentSource = xtra

                If isPreview Then
                    BISGlobalFunction.ShowForm(ReportForm, Nothing)
                    BISGlobalFunction.SelectForm(ReportForm)
                Else
                    ' The form is never shown on this path, so it is disposed right after
                    ' printing.
                    ReportForm.PrintReport()
                    ReportForm.Dispose()
                End If

            End If
        Else
            ' With no matching open tab, a new report form is created for either preview or print.
            Dim ReportForm As New ReportForm
            If Type = InvoiceType.DeliveryOrder Then
                ReportForm.InvoiceType = ReportForm.InvoiceTypes.SalesDeliveryOrder
            ElseIf Type = InvoiceType.Sales Then
                ReportForm.InvoiceType = ReportForm.InvoiceTypes.SalesInvoice
            ElseIf Type = InvoiceType.FakturPajak Then
                ReportForm.InvoiceType = ReportForm.InvoiceTypes.FakturPajak
            End If

            ReportForm.IsInvoice = True
            ReportForm.InvoiceNo = SalesNoPath
            ReportForm.ReportPath = ReportPath

            Dim xtra As New XtraReport
            xtra.LoadLayout(ReportPath)
            xtra.DataSource = InvoiceStocks
            ReportForm.DocumentViewer1.DocumentSource = xtra

            ' Preview opens the form as a selected tab and leaves it open. Direct print outputs
            ' the report and disposes the form at once.
            If isPreview Then
                BISGlobalFunction.ShowForm(ReportForm, Nothing)
                BISGlobalFunction.SelectForm(ReportForm)
            Else
                ReportForm.PrintReport()
                ReportForm.Dispose()
            End If

        End If


    End Sub


#End Region


#End Region

#End Region

#End Region

End Class
