' Works out how much is still owed on each supplier invoice in a payment grid, loads a stored
' payment into the form, saves the form back as a payment, and prints it as a report. LoadData
' collects a payment with its details, down payments and discounts and hands them to LoadLogData.
' LoadLogData fills the header controls and the invoice, return and down-payment grids through
' UpdateRow and UpdateReturnRow, then recalculates the totals. UpdateRow puts the Purchase entity
' into the Tag of the invoice ID cell, and CalculateTerm reads it back from there. In edit mode,
' the saved SupplierPaymentDetail is kept in each invoice row's Tag. Save reads the three grids
' back into detail, down-payment and discount records, and _State decides whether it inserts a new
' payment or deletes and resaves the old one. Print turns the same grids into a flat list for a
' .repx layout.
Imports IxroRel.AdoNetOOP
Imports System.Windows.Forms
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraReports.UI
Imports BIS25.BISGlobalFunction
Imports BIS25.MessageBox
Imports IxroRel.Control

Partial Public Class SupplierPaymentForm
  Inherits DevExpress.XtraEditors.XtraForm


  ''' <summary>
  ''' Sets the discount date, discount value and owing cells of one invoice row from the purchase's
  ''' payment term. The InvoiceID cell Tag must already hold a Purchase, which UpdateRow sets, and
  ''' the term must exist for that TermNo. In edit mode, the amount this payment already paid is
  ''' added back so the row shows the debt as it stood before the payment.
  ''' </summary>
  Private Sub CalculateTerm(ByVal RowIdx As Integer)
    Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
    Dim Purchase = CType(row.Cells(InvoiceIDColumn.Index).Tag, Purchase)
    Dim Term1 = SQL.SelectObject(Of Term)(DbColumns.TermNo, Purchase.TermNo, "")

    ' For COD terms no payment discount applies, so both discount cells are cleared. In edit mode
    ' the paid cell is added back: MustPay 400 and paid 600 give owing 1000.
    If Term1.IsCOD Then
      'Diskon sudah di berikan pada faktur ketika faktur di buat
      row.Cells(DiscountDateColumn.Index).Value = Nothing
      row.Cells(DiscountValueColumn.Index).Value = Nothing
      If _State = StatusForm.Add Then
        row.Cells(OwingColumn.Index).Value = Purchase.MustPay
      Else
        'penerimaan pembayaran ini adalah pelunasan seluruhnya
        Dim TotalBayar As Decimal = 0
        'Mengecek apakah ini pelunasan
        If row.Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
          TotalBayar = CType(row.Cells(PaidAmountColumn.Index).Value, Decimal)
        End If

        row.Cells(OwingColumn.Index).Value = Purchase.MustPay + TotalBayar
      End If

    Else
      ' The discount window runs from the purchase date plus PaidWithin days, with time dropped.
      ' Bought on 1 March with PaidWithin 10, the window ends on 11 March. A payment on 11 March
      ' still gets the discount, because the test is strictly greater; a payment on 12 March does
      ' not.
      Dim DueDate As Date = Purchase.PurchaseDate.AddDays(Term1.PaidWithin).Date
      If PaymentDateTimePicker.Value.Date > DueDate.Date Then  ' ini berarti tidak dapat diskon lagi
        'penerimaan pembayaran ini adalah pelunasan
        If _State = StatusForm.Add Then
          row.Cells(OwingColumn.Index).Value = Purchase.MustPay
        Else
          ' After the window closes, an edited row restores both the saved amount and the saved
          ' term discount. For example, Amount 900 + TermDiscountValue 100 + MustPay 0 gives owing
          ' 1000. An invoice added during the edit has no saved detail, so it owes MustPay.
          If TypeOf row.Tag Is SupplierPaymentDetail Then
            Dim SPDetail = CType(row.Tag, SupplierPaymentDetail)
            row.Cells(OwingColumn.Index).Value = (SPDetail.Amount + SPDetail.TermDiscountValue) + Purchase.MustPay
          Else
            row.Cells(OwingColumn.Index).Value = Purchase.MustPay
          End If
        End If
        row.Cells(DiscountDateColumn.Index).Value = Nothing
        row.Cells(DiscountValueColumn.Index).Value = Nothing
      Else
        ' Inside the window, the discount comes from the term's PaymentDiscount applied to the
        ' purchase GrandTotal. The due date is shown as the last day the discount applies.
        Dim DiskonValue As Decimal = Query.GetDiscountValue(Term1.PaymentDiscount, Purchase.GrandTotal)

        row.Cells(DiscountDateColumn.Index).Value = DueDate
        row.Cells(DiscountValueColumn.Index).Value = DiskonValue

        ' In a new payment the owing is MustPay, and any paid amount above it is cut down. Owing
        ' 1000 with 1200 typed in leaves 1000 in the paid cell.
        If _State = StatusForm.Add Then ' Tambah Pelunasan
          Dim TotalBayar As Decimal = 0
          row.Cells(OwingColumn.Index).Value = Purchase.MustPay
          'Mengecek apakah ini pelunasan
          If row.Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
            TotalBayar = CType(row.Cells(PaidAmountColumn.Index).Value, Decimal)
          End If
          If TotalBayar > CType(row.Cells(OwingColumn.Index).Value, Decimal) Then
            row.Cells(PaidAmountColumn.Index).Value = row.Cells(OwingColumn.Index).Value
          End If
        Else 'Edit Pelunasan
          If TypeOf row.Tag Is SupplierPaymentDetail Then
            Dim SPDetail = CType(row.Tag, SupplierPaymentDetail)
            ' Ditambahkan SPDetail.Amount karena di dalam ipdetail MUI tidak disimpan nilai SPDetail.Amount nya
            row.Cells(OwingColumn.Index).Value = SPDetail.Amount + Purchase.MustPay + DiskonValue
            Dim TotalBayar As Decimal = 0
            'Mengecek apakah ini pelunasan
            If row.Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
              TotalBayar = CType(row.Cells(PaidAmountColumn.Index).Value, Decimal)
            End If
            If TotalBayar > CType(row.Cells(OwingColumn.Index).Value, Decimal) Then
              row.Cells(PaidAmountColumn.Index).Value = row.Cells(OwingColumn.Index).Value
            End If
          Else
            Dim TotalBayar As Decimal = 0
            ' An invoice added during the edit has no saved detail, so only the discount is added
            ' to MustPay before the paid cell is capped.
            row.Cells(OwingColumn.Index).Value = Purchase.MustPay + DiskonValue
            'Mengecek apakah ini pelunasan
            If row.Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
              TotalBayar = CType(row.Cells(PaidAmountColumn.Index).Value, Decimal)
            End If
            If TotalBayar > CType(row.Cells(OwingColumn.Index).Value, Decimal) Then
              row.Cells(PaidAmountColumn.Index).Value = row.Cells(OwingColumn.Index).Value
            End If
          End If
        End If
      End If
    End If

  End Sub

  ''' <summary>
  ''' Reruns the term calculation on every real row and skips the grid's new-row placeholder, which
  ''' has no Purchase in its Tag.
  ''' </summary>
  Private Sub CalculateTerm()
    For Each row As DataGridViewRow In VDataGridView1.Rows
      If row.IsNewRow Then Continue For
      CalculateTerm(row.Index)
    Next
  End Sub

  ''' <summary>
  ''' Accepts a DataRow, a DataRowView or a Purchase and converts the first two through
  ''' SQL.ConvertToObject. Any other value, Nothing included, clears the invoice cells but leaves
  ''' the tick, paid amount and DP cells as they are.
  ''' </summary>
  Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object)
    Dim Entity As Purchase = Nothing
    If TypeOf obj Is DataRow Then
      Entity = SQL.ConvertToObject(Of Purchase)(CType(obj, DataRow))
    ElseIf TypeOf obj Is DataRowView Then
      Entity = SQL.ConvertToObject(Of Purchase)(CType(obj, DataRowView).Row)
    ElseIf TypeOf obj Is Purchase Then
      Entity = CType(obj, Purchase)
    End If
    If Entity IsNot Nothing Then
      Dim Row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
      Row.Cells(InvoiceNoColumn.Index).Value = Entity.PurchaseNo
      Row.Cells(InvoiceIDColumn.Index).Value = Entity.PurchaseID
      ' The entity must be in the Tag before CalculateTerm runs, because that is where
      ' CalculateTerm reads the purchase.
      Row.Cells(InvoiceIDColumn.Index).Tag = Entity
      ' DP is reset to 0 here, so callers that keep a saved DP total must write it after this
      ' call, as LoadLogData does.
      Row.Cells(DPColumn.Index).Value = 0
      Row.Cells(InvoiceDateColumn.Index).Value = Entity.PurchaseDate
      Row.Cells(DueDateColumn.Index).Value = Entity.DueDate
      Row.Cells(AmountColumn.Index).Value = Entity.GrandTotal
      Row.Cells(OwingColumn.Index).Value = Entity.MustPay

      ' Replaces the plain MustPay written above with the term-based owing, and sets or clears the
      ' discount cells.
      CalculateTerm(Row.Index)
    Else
      Dim Row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
      Row.Cells(InvoiceNoColumn.Index).Value = Nothing
      Row.Cells(InvoiceIDColumn.Index).Value = Nothing
      Row.Cells(InvoiceIDColumn.Index).Tag = Nothing
      Row.Cells(InvoiceDateColumn.Index).Value = Nothing
      Row.Cells(DueDateColumn.Index).Value = Nothing
      Row.Cells(AmountColumn.Index).Value = Nothing
      Row.Cells(OwingColumn.Index).Value = Nothing
      Row.Cells(DiscountDateColumn.Index).Value = Nothing
      Row.Cells(DiscountValueColumn.Index).Value = Nothing
    End If

  End Sub

  ''' <summary>
  ''' Fills or clears one return-grid row the same way UpdateRow does for invoices. The date and
  ''' total are stored as formatted strings, and Print reads them back with CDate and CDec, so these
  ''' formats must stay convertible by those functions.
  ''' </summary>
  Private Sub UpdateReturnRow(ByVal RowIdx As Integer, ByVal obj As Object)
    Dim Entity As PurchaseReturn = Nothing
    If TypeOf obj Is DataRow Then
      Entity = SQL.ConvertToObject(Of PurchaseReturn)(CType(obj, DataRow))
    ElseIf TypeOf obj Is DataRowView Then
      Entity = SQL.ConvertToObject(Of PurchaseReturn)(CType(obj, DataRowView).Row)
    ElseIf TypeOf obj Is PurchaseReturn Then
      Entity = CType(obj, PurchaseReturn)
    End If
    If Entity IsNot Nothing Then
      Dim Row = VDataGridView2.Rows(RowIdx)
      Row.Cells(ReturnNoDataGridViewTextBoxColumn.Index).Value = Entity.PurchaseReturnNo
      Row.Cells(ReturnIDVDataGridViewTextboxButtonColumn.Index).Value = Entity.PurchaseReturnID
      Row.Cells(ReturnDateDataGridViewTextBoxColumn.Index).Value =
        Entity.PurchaseReturnDate.ToString(MySettings.DateFormat)
      Row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value =
        Entity.TotalReturn.ToString(GlobalModule.DecimalFormat)

    Else
      Dim Row = VDataGridView2.Rows(RowIdx)
      Row.Cells(ReturnNoDataGridViewTextBoxColumn.Index).Value = Nothing
      Row.Cells(ReturnIDVDataGridViewTextboxButtonColumn.Index).Value = Nothing
      Row.Cells(ReturnDateDataGridViewTextBoxColumn.Index).Value = Nothing
      Row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value = Nothing
    End If

  End Sub

  ''' <summary>
  ''' Refreshes the down-payment figures, then totals the paid cells of the ticked invoice rows. For
  ''' example, ticked rows paying 300 and 700 plus an unticked row of 500 give 1000. When the grid
  ''' has no rows at all, the total is "0", and the cheque amount becomes "1" if a cheque number is
  ''' entered and blank otherwise.
  ''' </summary>
  Private Sub CalculateTotal()
    CalculateDP()
    Dim TotalPayment As Decimal = 0

    If VDataGridView1.Rows.Count > 0 Then
      For i As Integer = 0 To VDataGridView1.Rows.Count - 1
        If VDataGridView1.Rows(i).IsNewRow Then Continue For
        ' A tick cell that was never set holds Nothing, which CType turns into False, so that row
        ' is skipped.
        If CType(VDataGridView1.Rows(i).Cells(CheckedColumn.Index).Value, Boolean) = False Then Continue For

        Dim PayAmount As Decimal = 0, Owing As Decimal = 0

        ' A Nothing or blank paid cell adds nothing instead of failing CDec.
        If VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
          If VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value.ToString.Trim <> "" Then
            PayAmount = CDec(VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value)
            TotalPayment += PayAmount
          End If
        End If

      Next

      Dim Rate As Decimal = 1

      If RateMultiTypeTextBox.Text.Trim <> "" And RateMultiTypeTextBox.Text.Trim <> "0" Then
        Rate = RateMultiTypeTextBox.TextToDecimal
      End If

      TotalPaymentMultiTypeTextBox.Text = TotalPayment.ToString(DecimalFormat)

    Else
      TotalPaymentMultiTypeTextBox.Text = "0"
      If ChequeNoMultiTypeTextBox.Text.Trim <> "" Then
        ChequeAmountMultiTypeTextBox.Text = "1"
      Else
        ChequeAmountMultiTypeTextBox.Text = ""
      End If

    End If

  End Sub

  Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
    ' The Cancel result tells the caller that nothing was saved.
    DialogResult = System.Windows.Forms.DialogResult.Cancel
    Close()
  End Sub

  ''' <summary>
  ''' Builds one report item per ticked invoice, per down-payment row and per ticked return, then
  ''' shows or prints them with the chosen .repx layout. SupplierPayment overrides the edited
  ''' payment's number, and InvoiceFileName overrides the default layout.
  ''' </summary>
  Public Sub Print(isPreview As Boolean, Optional SupplierPayment As String = Nothing, Optional InvoiceFileName As String = Nothing)
    Dim key As String
    Dim InvoiceNo As String = ""

    Dim X As Query.OtherModuleItemTypes = Query.OtherModuleItemTypes.Faktur_Penerimaan_Kas_Pelunasan_Supplier

    Dim InvoiceArray As New List(Of PrintSupplierPaymentInvoice)
    Dim Collection As IEnumerable(Of ReportForm)

    If SupplierPayment IsNot Nothing Then
      InvoiceNo = SupplierPayment
    Else
      ' With no argument and no edited payment, InvoiceNo stays empty.
      If _EditedObject IsNot Nothing Then InvoiceNo = _EditedObject.SupplierPaymentNo
    End If

    ' The reprint check only applies to real printing. If the module setting is on and the stored
    ' payment has already been printed, the user is shown the authorization prompt and nothing
    ' prints.
    If isPreview = False Then
      If SQL.HasOtherModule(X, Query.ObjectTypes.SupplierPayment) Then
        Dim SalesPayment = SQL.SelectObject(Of SupplierPayment)(DbColumns.SupplierPaymentNo, InvoiceNo, "")
        If SalesPayment IsNot Nothing Then
          If SalesPayment.TotalPrint > 0 Then
            ShowDonotHaveReprintSalesAuthorize(SalesPayment.SupplierPaymentID)
            Exit Sub
          End If
        End If
      End If
    End If


    For Each row As DataGridViewRow In VDataGridView1.Rows
      If row.IsNewRow Then Continue For
      Dim Inv As New PrintSupplierPaymentInvoice

      If CType(row.Cells(CheckedColumn.Index).Value, Boolean) = False Then Continue For

      ' Nothing and blank cells both become 0 so that CDec is only given real values.
      If row.Cells(DPColumn.Index).Value Is Nothing Then
        Inv.DP = 0
      Else
        If row.Cells(DPColumn.Index).Value.ToString.Trim = "" Then
          Inv.DP = CDec(0)
        Else
          Inv.DP = CDec(row.Cells(DPColumn.Index).Value)
        End If
      End If

      If row.Cells(OwingColumn.Index).Value Is Nothing Then
        Inv.Jumlah = 0
      Else
        If row.Cells(OwingColumn.Index).Value.ToString.Trim = "" Then
          Inv.Jumlah = CDec(0)
        Else
          Inv.Jumlah = CDec(row.Cells(OwingColumn.Index).Value)
        End If
      End If
      
      ' The invoice date cell holds the Date that UpdateRow wrote, so CDate reads it back
      ' directly.
      Inv.SalesDate = CDate(row.Cells(InvoiceDateColumn.Index).Value)
      Inv.Description = DescriptionMultiTypeTextBox.Text
      Inv.SupplierName = SupplierMultiColumnComboBox.Text

      ' The printed number is taken from the ID column, which holds PurchaseID, not the PurchaseNo
      ' that Save stores.
      If row.Cells(InvoiceIDColumn.Index).Value Is Nothing Then
        Inv.SalesNo = ""
      Else
        If row.Cells(InvoiceIDColumn.Index).Value.ToString.Trim = "" Then
          Inv.SalesNo = ""
        Else
          Inv.SalesNo = row.Cells(InvoiceIDColumn.Index).Value.ToString
        End If
      End If

      If row.Cells(PaidAmountColumn.Index).Value Is Nothing Then
        Inv.JumlahBayar = CDec(0)
      Else
        If row.Cells(PaidAmountColumn.Index).Value.ToString.Trim = "" Then
          Inv.JumlahBayar = CDec(0)
        Else
          Inv.JumlahBayar = CDec(row.Cells(PaidAmountColumn.Index).Value)
        End If
      End If
      
      ' Header values are copied into every item, because the report's data source is a flat list
      ' with no separate header.
      Inv.TotalReturn = TotalReturnMultiTypeTextBox.TextToDecimal
      Inv.TotalDP = DPMultiTypeTextBox.TextToDecimal
      Inv.TotalPaid = TotalPaymentMultiTypeTextBox.TextToDecimal
      Inv.SupplierPaymentDate = PaymentDateTimePicker.Value
      Inv.SupplierPaymentID = PaymentIDMultiTypeTextBox.Text
      Inv.BankAccountName = BankAccountNoMultiColumnComboBox.Text
      Inv.ChequeNo = ChequeNoMultiTypeTextBox.Text
      Inv.ChequeAmount = ChequeAmountMultiTypeTextBox.TextToDecimal

      ' When the cheque date box is unticked, the report gets an empty string rather than the
      ' picker's leftover date.
      If ChequeDateDateTimePicker.Checked = False Then
        Inv.ChequeDate = ""
      Else
        Inv.ChequeDate = ChequeDateDateTimePicker.Value.ToString(MySettings.DateFormat)
      End If
      Inv.CurrencyConvertion = RateMultiTypeTextBox.TextToDecimal

      If _EditedObject IsNot Nothing Then
        Inv.TotalPrint = _EditedObject.TotalPrint
      End If

      InvoiceArray.Add(Inv)

    Next
    ' Every down-payment row is printed, with no tick needed. The amount used is negated, so 250
    ' used prints as -250 and reduces a column sum.
    For Each row As DataGridViewRow In DPVDataGridView.Rows
      If row.IsNewRow Then Continue For
      Dim Inv As New PrintSupplierPaymentInvoice

      If row.Cells(DPIDColumn.Index).Value Is Nothing Then
        Inv.SalesNo = ""
      Else
        If row.Cells(DPIDColumn.Index).Value.ToString.Trim = "" Then
          Inv.SalesNo = ""
        Else
          Inv.SalesNo = row.Cells(DPIDColumn.Index).Value.ToString
        End If
      End If
      ' The DP date cell has to hold a value CDate can convert.
      Inv.SalesDate = CDate(row.Cells(DPDateColumn.Index).Value)

      If row.Cells(DPAmountColumn.Index).Value Is Nothing Then
        Inv.Jumlah = CDec(0)
      Else
        If row.Cells(DPAmountColumn.Index).Value.ToString.Trim = "" Then
          Inv.Jumlah = CDec(0)
        Else
          Inv.Jumlah = CDec(row.Cells(DPAmountColumn.Index).Value)
        End If
      End If

      If row.Cells(DPUsedColumn.Index).Value Is Nothing Then
        Inv.JumlahBayar = CDec(0)
      Else
        If row.Cells(DPUsedColumn.Index).Value.ToString.Trim = "" Then
          Inv.JumlahBayar = CDec(0)
        Else
          Inv.JumlahBayar = CDec(row.Cells(DPUsedColumn.Index).Value) * -1
        End If
      End If

      Inv.TotalReturn = TotalReturnMultiTypeTextBox.TextToDecimal
      Inv.TotalDP = DPMultiTypeTextBox.TextToDecimal
      Inv.TotalPaid = TotalPaymentMultiTypeTextBox.TextToDecimal

      InvoiceArray.Add(Inv)

    Next

    ' Only ticked returns are printed. Each return's total is negated and its Jumlah is left at
    ' the default.
    For Each row As DataGridViewRow In VDataGridView2.Rows
      If row.IsNewRow Then Continue For
      If CType(row.Cells(ReturnDataGridViewCheckBoxColumn.Index).Value, Boolean) = False Then Continue For
      Dim Inv As New PrintSupplierPaymentInvoice

      If row.Cells(ReturnIDVDataGridViewTextboxButtonColumn.Index).Value Is Nothing Then
        Inv.SalesNo = ""
      Else
        If row.Cells(ReturnIDVDataGridViewTextboxButtonColumn.Index).Value.ToString.Trim = "" Then
          Inv.SalesNo = ""
        Else
          Inv.SalesNo = row.Cells(ReturnIDVDataGridViewTextboxButtonColumn.Index).Value.ToString
        End If
      End If

      ' Converts back the date string that UpdateReturnRow formatted with the DateFormat setting.
      Inv.SalesDate = CDate(row.Cells(ReturnDateDataGridViewTextBoxColumn.Index).Value)

      If row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value Is Nothing Then
        Inv.JumlahBayar = CDec(0)
      Else
        If row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value.ToString.Trim = "" Then
          Inv.JumlahBayar = CDec(0)
        Else
          Inv.JumlahBayar = CDec(row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value) * -1
        End If
      End If

      Inv.TotalReturn = TotalReturnMultiTypeTextBox.TextToDecimal
      Inv.TotalDP = DPMultiTypeTextBox.TextToDecimal
      Inv.TotalPaid = TotalPaymentMultiTypeTextBox.TextToDecimal

      InvoiceArray.Add(Inv)

    Next


    ' The default layout name is used unless an argument overrides it. ".repx" is added when it is
    ' missing, compared case-insensitively, so "Payment" becomes ReportFolder\Payment.repx.
    Dim FileN As String = ""
    If DefaultSupplierPaymentInvoice IsNot Nothing Then FileN = DefaultSupplierPaymentInvoice.FileName
    If InvoiceFileName IsNot Nothing Then FileN = InvoiceFileName
    If InStr(FileN, ".repx", CompareMethod.Text) <= 0 Then
      FileN += ".repx"
    End If
    FileN = MySettings.ReportFolder & "\" & FileN
    If My.Computer.FileSystem.FileExists(FileN) = False Then
      ShowReportNotFindWarning()
      Exit Sub
    End If

    ' The key matches the caption of an open ReportForm. A saved payment uses its number, and a
    ' new one uses the ID typed on the form.
    key = PaymentIDMultiTypeTextBox.Text
    If _EditedObject IsNot Nothing Then key = _EditedObject.SupplierPaymentNo

    Collection = (From form1 As ReportForm In My.Application.OpenForms.OfType(Of ReportForm)()
                  Where form1.Text = key)
    ' Previewing a payment that is already open only switches to its tab and does not rebuild it.
    ' Printing always builds a fresh report from the current grids.
    If Collection.Count > 0 Then
      If isPreview = True Then
        Dim F1 As ReportForm = Collection.ToList(0)
        MainForm.TabControl1.SelectForm(F1)
      Else
        Dim NewForm = New ReportForm

        NewForm.InvoiceType = ReportForm.InvoiceTypes.SupplierPayment
        NewForm.IsInvoice = True
        NewForm.InvoiceNo = InvoiceNo
        NewForm.ReportPath = FileN

        ' The layout's field bindings resolve against the PrintSupplierPaymentInvoice properties
        ' of the list items.
        Dim Report As New DevExpress.XtraReports.UI.XtraReport()
        Report.LoadLayout(FileN)
        Report.DataSource = InvoiceArray

        NewForm.DocumentViewer1.DocumentSource = Report

        If isPreview Then
          ShowForm(NewForm, Nothing)
          SelectForm(NewForm)
        Else
          ' When printing, the form is never shown and is disposed straight after PrintReport.
          NewForm.PrintReport()
          NewForm.Dispose()
        End If
      End If
    Else
      Dim NewForm = New ReportForm

      NewForm.InvoiceType = ReportForm.InvoiceTypes.SupplierPayment
      NewForm.IsInvoice = True
      NewForm.InvoiceNo = InvoiceNo
      NewForm.ReportPath = FileN

      Dim Report As New DevExpress.XtraReports.UI.XtraReport()
      Report.LoadLayout(FileN)
      Report.DataSource = InvoiceArray

      NewForm.DocumentViewer1.DocumentSource = Report

      If isPreview Then
        ShowForm(NewForm, Nothing)
        SelectForm(NewForm)
      Else
        NewForm.PrintReport()
        NewForm.Dispose()
      End If
    End If

  End Sub

  ''' <summary>
  ''' Rebinds the combo with the chosen supplier before selecting it, so its SupplierNo is present
  ''' in the list when it is selected. The browse form is disposed whether or not OK was chosen.
  ''' </summary>
  Private Sub BrowseSupplierButton_Click(sender As Object, e As EventArgs) Handles BrowseSupplierButton.Click
    Dim form1 = New BrowseForm
    form1.BrowseType = BrowseForm.BrowseTypes.Supplier
    If form1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
      Binding.RebindingSupplierComboBox(CType(form1.SelectedObject, Supplier), SupplierMultiColumnComboBox)
      SupplierMultiColumnComboBox.SelectedValue = CType(form1.SelectedObject, Supplier).SupplierNo
    End If
    form1.Dispose()
  End Sub
  ''' <summary>
  ''' Shows a stored supplier payment: its paid invoices with their down payments and other discounts,
  ''' the returns it settles, and the supplier's down payments. Save and Next follow the update right.
  ''' </summary>
  Private Sub LoadData(ByVal obj As SupplierPayment)
    ' Save and Next follow the user's update right on this module. The loaded data stays visible
    ' either way.
    SaveButton.Enabled = SQL.CanUpdate(Query.ModuleItemTypes.SupplierPayment, Query.ObjectTypes.Form)
    NextButton.Enabled = SaveButton.Enabled
    ' {0} in the where text is filled from the array no, so one filter serves all three table
    ' reads.
    Dim no As Object() = {obj.SupplierPaymentNo}
    Dim where As String = DbColumns.SupplierPaymentNo & "={0}"
    Dim all As New List(Of Object)(SQL.SelectTable(Of SupplierPaymentDetail)(where, no))
    all.AddRange(SQL.SelectTable(Of SupplierPaymentDP)(where, no))
    all.AddRange(SQL.SelectTable(Of SupplierPaymentDiscount)(where, no))
    ' LoadLogData finds the header by its type, so the list can mix the header with its details,
    ' down payments and discounts.
    all.Insert(0, obj)
    LoadLogData(all)
  End Sub

  ''' <summary>
  ''' Fills the form from a payment and its details, down payments and discounts (a logged snapshot or
  ''' a stored payment). Each invoice row keeps its saved detail in its Tag, so CalculateTerm adds the
  ''' paid amount back to what is owed.
  ''' </summary>
  Private Sub LoadLogData(ByVal Allobj As List(Of Object))
    ' An empty list, or one with no SupplierPayment in it, leaves the form unchanged.
    If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
    Dim obj As SupplierPayment = Allobj.OfType(Of SupplierPayment).FirstOrDefault
    If obj Is Nothing Then Exit Sub
    InfoLabel.Visible = True
    InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
    InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
    PaymentIDMultiTypeTextBox.Text = obj.SupplierPaymentID
    PaymentDateTimePicker.Value = obj.SupplierPaymentDate
    SupplierMultiColumnComboBox.SelectedValue = obj.SupplierNo
    BankAccountNoMultiColumnComboBox.SelectedValue = obj.AccountNo
    RealizeMultiColumnComboBox.SelectedValue = obj.RealizeAccountNo
    DiscountAccountMultiColumnComboBox.SelectedValue = obj.PurchaseTermDiscountNo
    RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString
    ChequeNoMultiTypeTextBox.Text = obj.ChequeNo
    ' With no cheque date, the picker keeps whatever value it already had.
    If obj.ChequeDate.HasValue Then ChequeDateDateTimePicker.Value = obj.ChequeDate.Value
    IsVoidChequeCheckBox.Checked = obj.IsChequeVoid
    ' A missing cheque amount is shown as "0".
    ChequeAmountMultiTypeTextBox.Text = If(obj.ChequeAmount.HasValue, obj.ChequeAmount.Value.ToString(GlobalModule.DecimalFormat), "0")
    DescriptionMultiTypeTextBox.Text = obj.Description
    If obj.BranchNo.HasValue Then BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value

    Dim dps As List(Of SupplierPaymentDP) = Allobj.OfType(Of SupplierPaymentDP).ToList
    Dim discounts As List(Of SupplierPaymentDiscount) = Allobj.OfType(Of SupplierPaymentDiscount).ToList
    ' Both grids are cleared before they are refilled. The DP grid is cleared further down, once
    ' _GlobalDP has been reloaded.
    VDataGridView1.Rows.Clear()
    VDataGridView2.Rows.Clear()
    ' Save numbers details as payment number + "-" + a four-digit counter, so sorting by the
    ' string restores saved order up to 9999 lines.
    For Each d In Allobj.OfType(Of SupplierPaymentDetail).OrderBy(Function(x) x.SupplierPaymentDetailNo)
      Dim detail As SupplierPaymentDetail = d
      ' A detail with a PurchaseNo becomes an invoice row, and one with a PurchaseReturnNo becomes
      ' a return row. A detail with neither is skipped, and so is one whose purchase or return can
      ' no longer be found.
      If detail.PurchaseNo IsNot Nothing Then
        Dim purchase As Purchase = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, detail.PurchaseNo, "")
        If purchase Is Nothing Then Continue For
        Dim idx As Integer = VDataGridView1.Rows.Add
        Dim row As DataGridViewRow = VDataGridView1.Rows(idx)
        ' The Tag and paid cell must be set before UpdateRow, because its CalculateTerm call reads
        ' both in edit mode.
        row.Tag = detail
        row.Cells(CheckedColumn.Index).Value = True
        row.Cells(PaidAmountColumn.Index).Value = detail.AmountPaid
        UpdateRow(idx, purchase)
        ' These are written after UpdateRow because it resets DP to 0.
        row.Cells(DPColumn.Index).Value = detail.TotalDP
        row.Cells(Disc2Column.Index).Value = detail.TotalOtherDiscount
        ' The invoice's own DP and discount records travel in the cell Tags, so Save can relink
        ' and write them again.
        Dim rowdp As List(Of SupplierPaymentDP) = dps.Where(Function(x) x.PurchaseNo = detail.PurchaseNo).ToList
        If rowdp.Count > 0 Then row.Cells(DPColumn.Index).Tag = rowdp
        Dim rowdisc As List(Of SupplierPaymentDiscount) = discounts.Where(Function(x) x.PurchaseNo = detail.PurchaseNo).ToList
        If rowdisc.Count > 0 Then row.Cells(Disc2Column.Index).Tag = rowdisc
      ElseIf detail.PurchaseReturnNo IsNot Nothing Then
        Dim pr As PurchaseReturn = SQL.SelectObject(Of PurchaseReturn)(DbColumns.PurchaseReturnNo, detail.PurchaseReturnNo, "")
        If pr Is Nothing Then Continue For
        Dim idx As Integer = VDataGridView2.Rows.Add
        UpdateReturnRow(idx, pr)
        VDataGridView2.Rows(idx).Cells(ReturnDataGridViewCheckBoxColumn.Index).Value = True
      End If
    Next

    ' Reloads the supplier's down payments. The DP grid only shows records with no PurchaseNo, one
    ' row per down payment with its uses summed. For example, two records of 100 and 50 for one
    ' down payment show as 150.
    _GlobalDP.Clear()
    _GlobalDP.AddRange(SQL.SelectTable(Of SupplierDownPayment)(DbColumns.SupplierNo & "={0}", New Object() {obj.SupplierNo}))
    DPVDataGridView.Rows.Clear()
    For Each no In dps.Where(Function(x) x.PurchaseNo Is Nothing).Select(Function(x) x.SupplierDownPaymentNo).Distinct
      Dim sdp As SupplierDownPayment = _GlobalDP.FirstOrDefault(Function(x) x.SupplierDownPaymentNo = no)
      If sdp Is Nothing Then Continue For
      Dim idx As Integer = DPVDataGridView.Rows.Add
      UpdateDPRow(idx, sdp)
      DPVDataGridView.Rows(idx).Cells(DPUsedColumn.Index).Value = dps.Where(Function(x) x.PurchaseNo Is Nothing AndAlso x.SupplierDownPaymentNo = no).Sum(Function(x) x.DPUsed).ToString(GlobalModule.DecimalFormat)
    Next
    ' CalculateTotal calls CalculateDP again, so down payments are up to date before the payment
    ' total is shown.
    CalculateDP()
    CalculateReturn()
    CalculateTotal()
  End Sub
  ''' <summary>
  ''' Checks and saves the payment: each ticked invoice with its paid amount, term discount, down
  ''' payments and other discounts, and each ticked return. A new payment takes a fresh number; an
  ''' edited one is deleted and saved again in one posting. IsNext offers a new entry afterwards,
  ''' IsPrint prints it.
  ''' </summary>
  Private Sub Save(Optional ByVal IsNext As Boolean = False, Optional ByVal IsPrint As Boolean = False)
    ' Commits any cell still being edited, so the values read below are the ones on screen.
    VDataGridView1.EndEdit()
    VDataGridView2.EndEdit()
    DPVDataGridView.EndEdit()
    ' In view mode, or with no state set, nothing is saved.
    If _State = StatusForm.View Or _State = StatusForm.None Then Exit Sub
    If PaymentIDMultiTypeTextBox.Text.Trim = "" Then
      MessageBox.ShowPaymentNoWarning()
      PaymentIDMultiTypeTextBox.Focus()
      Exit Sub
    End If
    If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
      MessageBox.ShowSupplierWarning()
      SupplierMultiColumnComboBox.Focus()
      Exit Sub
    End If
    If BankAccountNoMultiColumnComboBox.SelectedValue Is Nothing Then
      MessageBox.ShowCashBankWarning()
      BankAccountNoMultiColumnComboBox.Focus()
      Exit Sub
    End If

    Dim obj As New SupplierPayment
    ' A typed ID already in use may be swapped for a generated one, or the save stops. The payment
    ' number is always generated on its own, apart from the ID.
    If _State = StatusForm.Add Then
      If SQL.CheckCode(DbTable.SupplierPayment, DbColumns.SupplierPaymentID, PaymentIDMultiTypeTextBox.Text) Then
        If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
          PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SupplierPayment, DbColumns.SupplierPaymentID, PrimaryColumns.StrSupplierPaymentNo)
        Else
          PaymentIDMultiTypeTextBox.Focus()
          Exit Sub
        End If
      End If
      obj.SupplierPaymentNo = SQL.GenerateNo(DbTable.SupplierPayment, DbColumns.SupplierPaymentNo, PrimaryColumns.StrSupplierPaymentNo, 10)
      obj.CreatedBy = SQL.LoginUser.UserName
      obj.CreatedOn = Now
    Else
      ' The stored payment is read again. If it has been deleted, the user may save it as new
      ' under the same number. Otherwise _EditedObject becomes a clone of the current record for
      ' the delete below, and obj is that record, so fields not set here keep their stored values.
      Dim cur As SupplierPayment = SQL.SelectObject(Of SupplierPayment)(DbColumns.SupplierPaymentNo, _EditedObject.SupplierPaymentNo, "")
      If cur Is Nothing Then
        If MessageBox.ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
        Status = StatusForm.Add
        obj.SupplierPaymentNo = _EditedObject.SupplierPaymentNo
        obj.CreatedBy = SQL.LoginUser.UserName
        obj.CreatedOn = Now
      Else
        _EditedObject = CType(IxroRel.Objects.Reflection.Clone(cur), SupplierPayment)
        obj = cur
      End If
      ' Renaming the ID to one already in use stops the save. Keeping the same ID, in any letter
      ' case, passes.
      If _EditedObject.SupplierPaymentID.ToUpper <> PaymentIDMultiTypeTextBox.Text.ToUpper AndAlso
         SQL.CheckCode(DbTable.SupplierPayment, DbColumns.SupplierPaymentID, PaymentIDMultiTypeTextBox.Text) Then
        MessageBox.ShowIDHasBeenUsed()
        PaymentIDMultiTypeTextBox.Focus()
        Exit Sub
      End If
    End If

    obj.SupplierPaymentID = PaymentIDMultiTypeTextBox.Text
    obj.SupplierPaymentDate = PaymentDateTimePicker.Value
    obj.SupplierNo = SupplierMultiColumnComboBox.SelectedValue.ToString
    obj.AccountNo = BankAccountNoMultiColumnComboBox.SelectedValue.ToString
    obj.RealizeAccountNo = If(RealizeMultiColumnComboBox.SelectedValue Is Nothing, Nothing, RealizeMultiColumnComboBox.SelectedValue.ToString)
    obj.PurchaseTermDiscountNo = If(DiscountAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, DiscountAccountMultiColumnComboBox.SelectedValue.ToString)
    ' A blank or zero rate is saved as 1.
    obj.CurrencyConvertion = If(RateMultiTypeTextBox.Text.Trim = "" OrElse RateMultiTypeTextBox.TextToDecimal = 0, 1D, RateMultiTypeTextBox.TextToDecimal)
    obj.ChequeNo = ChequeNoMultiTypeTextBox.Text
    obj.ChequeDate = If(ChequeDateDateTimePicker.Checked, ChequeDateDateTimePicker.Value, CType(Nothing, Date?))
    obj.IsChequeVoid = IsVoidChequeCheckBox.Checked
    ' A blank cheque amount is saved as Nothing, not 0.
    obj.ChequeAmount = If(ChequeAmountMultiTypeTextBox.Text.Trim = "", CType(Nothing, Decimal?), ChequeAmountMultiTypeTextBox.TextToDecimal)
    obj.Description = DescriptionMultiTypeTextBox.Text
    If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then obj.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
    obj.TotalPaid = If(TotalPaymentMultiTypeTextBox.Text.Trim = "", 0D, TotalPaymentMultiTypeTextBox.TextToDecimal)
    obj.TotalDP = If(DPMultiTypeTextBox.Text.Trim = "", 0D, DPMultiTypeTextBox.TextToDecimal)
    obj.TotalReturn = If(TotalReturnMultiTypeTextBox.Text.Trim = "", 0D, TotalReturnMultiTypeTextBox.TextToDecimal)
    obj.UpdateBy = SQL.LoginUser.UserName
    obj.UpdateOn = Now

    Dim details As New List(Of SupplierPaymentDetail)
    Dim dps As New List(Of SupplierPaymentDP)
    Dim discounts As New List(Of SupplierPaymentDiscount)
    For Each row As DataGridViewRow In VDataGridView1.Rows
      ' Detail numbers count through invoices first, then returns. Two invoices and one return
      ' give -0001, -0002 and -0003.
      If row.IsNewRow OrElse Not CBool(row.Cells(CheckedColumn.Index).Value) Then Continue For
      Dim d As New SupplierPaymentDetail
      d.SupplierPaymentDetailNo = obj.SupplierPaymentNo & "-" & (details.Count + 1).ToString("0000")
      d.SupplierPaymentNo = obj.SupplierPaymentNo
      d.PurchaseNo = CStr(row.Cells(InvoiceNoColumn.Index).Value)
      ' Cells that are not numeric are saved as 0. Amount equals AmountPaid here, and
      ' CalculateTerm adds Amount back when the payment is edited.
      d.AmountPaid = If(IsNumeric(row.Cells(PaidAmountColumn.Index).Value), CDec(row.Cells(PaidAmountColumn.Index).Value), 0D)
      d.Amount = d.AmountPaid
      d.TermDiscountValue = If(IsNumeric(row.Cells(DiscountValueColumn.Index).Value), CDec(row.Cells(DiscountValueColumn.Index).Value), 0D)
      d.TotalDP = If(IsNumeric(row.Cells(DPColumn.Index).Value), CDec(row.Cells(DPColumn.Index).Value), 0D)
      d.TotalOtherDiscount = If(IsNumeric(row.Cells(Disc2Column.Index).Value), CDec(row.Cells(Disc2Column.Index).Value), 0D)
      ' The records in the Tag are relinked to this payment and invoice, renumbered in sequence,
      ' and given DPInput equal to DPUsed. They are the same objects the cell holds.
      If TypeOf row.Cells(DPColumn.Index).Tag Is List(Of SupplierPaymentDP) Then
        For Each dp In CType(row.Cells(DPColumn.Index).Tag, List(Of SupplierPaymentDP))
          dp.SupplierPaymentNo = obj.SupplierPaymentNo
          dp.PurchaseNo = d.PurchaseNo
          dp.SupplierPaymentDPNo = obj.SupplierPaymentNo & "-" & (dps.Count + 1).ToString("0000")
          dp.DPInput = dp.DPUsed
          dps.Add(dp)
        Next
      End If
      ' Discounts are tied to the detail number, so the detail must be numbered before this loop.
      If TypeOf row.Cells(Disc2Column.Index).Tag Is List(Of SupplierPaymentDiscount) Then
        For Each disc In CType(row.Cells(Disc2Column.Index).Tag, List(Of SupplierPaymentDiscount))
          disc.SupplierPaymentNo = obj.SupplierPaymentNo
          disc.SupplierPaymentDetailNo = d.SupplierPaymentDetailNo
          disc.PurchaseNo = d.PurchaseNo
          discounts.Add(disc)
        Next
      End If
      details.Add(d)
    Next
    For Each row As DataGridViewRow In VDataGridView2.Rows
      If row.IsNewRow OrElse Not CBool(row.Cells(ReturnDataGridViewCheckBoxColumn.Index).Value) Then Continue For
      Dim d As New SupplierPaymentDetail
      d.SupplierPaymentDetailNo = obj.SupplierPaymentNo & "-" & (details.Count + 1).ToString("0000")
      d.SupplierPaymentNo = obj.SupplierPaymentNo
      d.PurchaseReturnNo = CStr(row.Cells(ReturnNoDataGridViewTextBoxColumn.Index).Value)
      d.Amount = If(IsNumeric(row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value), CDec(row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value), 0D)
      details.Add(d)
    Next
    ' Down payments of the DP grid are used by the payment as a whole, as the customer payment saves them.
    For Each row As DataGridViewRow In DPVDataGridView.Rows
      ' Rows with no DP number, or with a used amount that is blank, not numeric or zero, are
      ' skipped. Numbers continue after the invoice DPs: after two invoice records this row gets
      ' -0003. It has no PurchaseNo, which LoadLogData relies on to put it back in the DP grid.
      If row.IsNewRow OrElse row.Cells(DPNoColumn.Index).Value Is Nothing OrElse Not IsNumeric(row.Cells(DPUsedColumn.Index).Value) OrElse CDec(row.Cells(DPUsedColumn.Index).Value) = 0 Then Continue For
      dps.Add(New SupplierPaymentDP With {.SupplierPaymentDPNo = obj.SupplierPaymentNo & "-" & (dps.Count + 1).ToString("0000"), .SupplierPaymentNo = obj.SupplierPaymentNo,
                                          .SupplierDownPaymentNo = row.Cells(DPNoColumn.Index).Value.ToString, .DPUsed = CDec(row.Cells(DPUsedColumn.Index).Value), .DPInput = CDec(row.Cells(DPUsedColumn.Index).Value)})
    Next
    ' With no ticked invoice or return, nothing is saved.
    If details.Count = 0 Then
      MessageBox.ShowInvoiceDetailWarning()
      Exit Sub
    End If
    ' Return details have no term discount, so they add 0 to these totals.
    obj.TotalTermDiscountValue = details.Sum(Function(x) x.TermDiscountValue)
    obj.TotalOtherDiscountValue = details.Sum(Function(x) x.TotalOtherDiscount)

    Dim oldxml As XElement = Nothing
    Dim result As Boolean
    If _State = StatusForm.Add Then
      result = SQL.SaveSupplierPaymentWithSP(obj, details, dps, discounts, oldxml, True)
    Else
      ' AndAlso skips the new save when the delete of the old payment fails. Both calls share
      ' oldxml.
      result = SQL.DeleteSupplierPaymentWithSP(New List(Of SupplierPayment) From {_EditedObject}, oldxml, False) AndAlso
               SQL.SaveSupplierPaymentWithSP(obj, details, dps, discounts, oldxml, False)
    End If
    If Not result Then
      MessageBox.ShowSaveFailed()
      Exit Sub
    End If
    ' Printing runs before ClearField, so the grids still hold what was just saved.
    If IsPrint Then Print(False, obj.SupplierPaymentNo)
    ' Continuing resets the form to a fresh Add. Otherwise the form closes with OK.
    If IsNext AndAlso MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
      Status = StatusForm.Add
      _EditedObject = Nothing
      ClearField()
    Else
      DialogResult = System.Windows.Forms.DialogResult.OK
      Close()
    End If
  End Sub
End Class
