' Drives the customer payment form from opening to saving: loading fills the lookup lists and
' column formats, then either fills the grids from a saved payment, from a logged snapshot, or
' starts a new payment with a generated ID. LoadLogData puts invoice, return and down payment rows
' into three grids and keeps each stored detail in the row's Tag. CalculateTerm uses that Tag to
' work out each invoice's owing and term discount. CalculateTotal adds up the ticked paid amounts.
' Save rebuilds the header, details, down payments and discounts from the grids, and posts them
' through the save and delete procedures.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Imports IxroRel.AdoNetOOP.VQuery

Partial Public Class CustomerPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Load order matters. The combo lists and column types are set before LoadData or LoadLogData
    ''' runs, so the stored values can be selected and typed correctly. IsFormLoad becomes True only
    ''' at the end, after every grid row is in place.
    ''' </summary>
    Private Sub CustomerPaymentQForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        DistributeChequeButton.BackgroundImage = GetSysImage(SysFileName.DistributeCheque)
        DistributeChequeButton.BackgroundImageLayout = ImageLayout.Stretch
        ' The payment date and the print/preview menus can be locked per user through the
        ' other-module rights. Print simply follows whatever Preview was given.
        PaymentDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockCustomerPaymentDate)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPreview)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        ' One call returns customers, collectors and accounts together. OfType splits them, so
        ' each combo gets only its own type from the same list.
        Dim lst = SQL.SelectTable(Of Customer, Collector, Account)()
        Binding.BindCustomerToComboBox(Me.SupplierMultiColumnComboBox, lst.OfType(Of Customer).ToList, If(_EditedObject Is Nothing, "", _EditedObject.CustomerNo))
        Binding.BindCollectorToComboBox(Me.CollectorNoMultiColumnComboBox, lst.OfType(Of Collector).ToList)
        ' The bank account combo only offers cash/bank accounts. The realize, discount, fine and
        ' fine discount combos get every account without a parent.
        Binding.BindAccountToComboBox(BankAccountNoMultiColumnComboBox, lst.OfType(Of Account).ToList, EnumAccountType.KasBank)
        Binding.BindAccountToComboBox(RealizeMultiColumnComboBox, lst.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)

        Binding.BindAccountToComboBox(DiscountAccountMultiColumnComboBox, lst.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)

        Binding.BindAccountToComboBox(FineAccountMultiColumnComboBox, lst.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)

        Binding.BindAccountToComboBox(FineDiscAccountMultiColumnComboBox, lst.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)

        Binding.BindBranchToComboBox(Me.BranchMultiColumnComboBox)
        ' A new payment starts on the login user's branch. The branch can only be changed when the
        ' user has the matching right, and this also holds in Edit.
        If _State = StatusForm.Add Then
            Me.BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo
        End If
        Me.BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInCustomerPayment)
        ' Typing the columns as Decimal and Date lets the grid format, parse and sort them as
        ' values rather than text. The Decimal columns share the app's DecimalFormat and the date
        ' columns share MySettings.DateFormat.
        AmountColumn.ValueType = GetType(Decimal)
        AmountColumn.DefaultCellStyle.Format = DecimalFormat
        DPColumn.ValueType = GetType(Decimal)
        DPColumn.DefaultCellStyle.Format = DecimalFormat
        OwingColumn.ValueType = GetType(Decimal)
        OwingColumn.DefaultCellStyle.Format = DecimalFormat
        PaidAmountColumn.ValueType = GetType(Decimal)
        PaidAmountColumn.DefaultCellStyle.Format = DecimalFormat
        DPUsedColumn.ValueType = GetType(Decimal)
        DPUsedColumn.DefaultCellStyle.Format = DecimalFormat
        Disc2Column.ValueType = GetType(Decimal)
        Disc2Column.DefaultCellStyle.Format = DecimalFormat
        DPLeftColumn.ValueType = GetType(Decimal)
        DPLeftColumn.DefaultCellStyle.Format = DecimalFormat

        DueDateColumn.ValueType = GetType(Date)
        DueDateColumn.DefaultCellStyle.Format = MySettings.DateFormat
        InvoiceDateColumn.ValueType = GetType(Date)
        InvoiceDateColumn.DefaultCellStyle.Format = MySettings.DateFormat

        DiscountDateColumn.ValueType = GetType(Date)
        DiscountDateColumn.DefaultCellStyle.Format = MySettings.DateFormat
        DiscountValueColumn.ValueType = GetType(Decimal)
        DiscountValueColumn.DefaultCellStyle.Format = DecimalFormat
        FineColumn.ValueType = GetType(Decimal)
        FineColumn.DefaultCellStyle.Format = DecimalFormat
        FineDiscountColumn.ValueType = GetType(Decimal)
        FineDiscountColumn.DefaultCellStyle.Format = DecimalFormat
        ' The rate defaults to 1. In Edit or View, LoadLogData replaces it with the stored
        ' conversion.
        RateMultiTypeTextBox.Text = "1"
        ' Edit loads the stored payment from the database. View rebuilds the form from the user
        ' log's old-object XML and leaves it read-only. Any other state gets a freshly generated
        ' payment ID.
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The log keeps the payment and its rows as serialized XML. They come back as
                    ' a list of objects that LoadLogData sorts by type.
                    Dim _list = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(_list)
                End If
            End If

            ' In View, Save, Next and the split button stay off whatever the user's rights are.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton1.Enabled = False
        Else
            PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.CustomerPayment, DbColumns.CustomerPaymentID, PrimaryColumns.StrCustomerPaymentNo)
        End If
        ' Preview templates are added after the data loads, and IsFormLoad is then set so later
        ' event handlers know loading is finished.
        AddPriviewFileName()
        IsFormLoad = True
        If Not IsInitializing Then
            SetStatusReady()
        End If

    End Sub

    ''' <summary>
    ''' Chooses the default preview template for plain payments and for installment payments: the
    ''' one marked default, otherwise the first of that type. A drop-down entry per template is
    ''' added only when a type has more than one template. For example, with three payment
    ''' templates, Preview gets three sub-items; with one, it gets none and the default is used.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim lst = SQL.AllInvoiceTemplate
        If lst IsNot Nothing AndAlso lst.Count > 0 Then
            Dim _lst = lst.Where(Function(i) i.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.CustomerPayment).ToList
            If _lst IsNot Nothing AndAlso _lst.Count > 0 Then
                ' After this step, a non-empty list always leaves a default in place, so the
                ' submenu depends only on the count.
                DefaultCustomerPaymentInvoice = _lst.Where(Function(i) i.IsDefault).FirstOrDefault
                If DefaultCustomerPaymentInvoice Is Nothing Then DefaultCustomerPaymentInvoice = _lst(0)
                If _lst.Count > 1 OrElse DefaultCustomerPaymentInvoice Is Nothing Then
                    For Each item In _lst
                        Dim a As New ToolStripMenuItem(item.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        ' The item's Name holds the template file name. The click handlers pass it
                        ' to Print, so the chosen template is used instead of the default.
                        a.Name = item.FileName
                        a.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(a)
                    Next
                End If
            End If
            ' Installment templates are read only when the template list is non-empty. Their
            ' entries go under the Installment menu.
            _lst = lst.Where(Function(i) i.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.InstallmentCustomerPayment).ToList
            If _lst IsNot Nothing AndAlso _lst.Count > 0 Then
                DefaultInstallmentInvoice = _lst.Where(Function(i) i.IsDefault).FirstOrDefault
                If DefaultInstallmentInvoice Is Nothing Then DefaultInstallmentInvoice = _lst(0)
                If _lst.Count > 1 OrElse DefaultInstallmentInvoice Is Nothing Then
                    For Each item In _lst
                        Dim a As New ToolStripMenuItem(item.ReportName, Nothing, AddressOf PreviewInstallmentFileNameClick)
                        a.Name = item.FileName
                        a.BackColor = MainForm.ThemeColor
                        InstallmentToolStripMenuItem.DropDownItems.Add(a)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prints with the installment print type using the file name kept in the clicked item's Name.
    ''' The payment number argument is left out.
    ''' </summary>
    Private Sub PreviewInstallmentFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, EnumPrintType.Installment, , item.Name)
    End Sub
    ''' <summary>
    ''' Same as the installment handler, but with the customer payment print type.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, EnumPrintType.CustomerPayment, , item.Name)
    End Sub
    ''' <summary>
    ''' Recalculates owing, discount date and term discount for one invoice row from the Sales
    ''' object held in the invoice ID cell's Tag. The sale's term picks the case: cash on delivery,
    ''' past the discount date, or within it. Outside Add, the row's stored CustomerPaymentDetail
    ''' (its Tag) is added back, so the owing includes what this payment already took.
    ''' </summary>
    Private Sub CalculateTerm(ByVal RowIdx As Integer)
        Dim eRow As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        Dim Sales As ZENTAVIO.Sales = CType(eRow.Cells(InvoiceIDColumn.Index).Tag, Sales)
        ' Rows with no sale in the Tag, such as rows cleared by UpdateRow, are left alone.
        If Sales Is Nothing Then Return
        ' Sales paid in more than one installment are skipped. Their owing comes from the
        ' installment (MustPay plus FineLeft) in UpdateRow.
        If Sales.TotalInstallment > 1 Then Return
        Dim t = SQL.SelectObject(Of ZENTAVIO.Term)(DbColumns.TermNo, Sales.TermNo)
        ' Cash on delivery never earns a term discount, so both discount cells are emptied.
        If t.IsCOD Then

            eRow.Cells(DiscountDateColumn.Index).Value = Nothing
            eRow.Cells(DiscountValueColumn.Index).Value = Nothing
            If _State = StatusForm.Add Then
                ' In Add, owing is MustPay as it stands. In other states, the row's stored payment
                ' amount is added back, so the owing shown includes what this payment covers.
                eRow.Cells(OwingColumn.Index).Value = Sales.MustPay
            Else
                ' Only the stored paid amount is added back. A COD row has no term discount to
                ' return.
                Dim overPaid = Decimal.Zero
                If TypeOf eRow.Tag Is CustomerPaymentDetail Then
                    overPaid = CType(eRow.Tag, CustomerPaymentDetail).Amount
                End If
                eRow.Cells(OwingColumn.Index).Value = Sales.MustPay + overPaid
            End If
        Else
            ' The discount date is the sale date plus the term's PaidWithin days. For example, a
            ' sale on the 1st with PaidWithin 10 has a due date of the 11th.
            Dim due = Sales.SalesDate.AddDays(t.PaidWithin).Date
            ' The comparison is strictly after, so paying on the due date itself still gets the
            ' discount. Paying on the 12th in the example above loses it.
            If Me.PaymentDateTimePicker.Value.Date > due.Date Then
                If _State = StatusForm.Add Then
                    eRow.Cells(OwingColumn.Index).Value = Sales.MustPay
                Else
                    If TypeOf eRow.Tag Is CustomerPaymentDetail Then
                        Dim PayDetail = CType(eRow.Tag, CustomerPaymentDetail)
                        ' When the discount is lost, both the stored amount and the stored term
                        ' discount go back into the owing. For example, Amount 300, discount 10
                        ' and MustPay 700 give an owing of 1010.
                        eRow.Cells(OwingColumn.Index).Value = (PayDetail.Amount + PayDetail.TermDiscountValue) + Sales.MustPay
                    Else
                        eRow.Cells(OwingColumn.Index).Value = Sales.MustPay
                    End If

                End If
                eRow.Cells(DiscountDateColumn.Index).Value = Nothing
                eRow.Cells(DiscountValueColumn.Index).Value = Nothing
            Else
                ' GetDiscountValue works the discount out from the term's PaymentDiscount and the
                ' sale's GrandTotal. The due date is shown as the last day the discount applies.
                Dim DiscValue = GetDiscountValue(t.PaymentDiscount, Sales.GrandTotal)
                eRow.Cells(DiscountDateColumn.Index).Value = due
                eRow.Cells(DiscountValueColumn.Index).Value = DiscValue
                ' In Add the owing is MustPay. The paid cell is then capped at it. For example, a
                ' paid value of 1200 against an owing of 1000 becomes 1000.
                If _State = StatusForm.Add Then
                    Dim paid = Decimal.Zero
                    eRow.Cells(OwingColumn.Index).Value = Sales.MustPay
                    paid = Decimal.Zero
                    If eRow.Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
                        paid = CDec(eRow.Cells(PaidAmountColumn.Index).Value)
                    End If

                    If paid > CDec(eRow.Cells(OwingColumn.Index).Value) Then
                        eRow.Cells(PaidAmountColumn.Index).Value = eRow.Cells(OwingColumn.Index).Value
                    End If
                Else
                    If TypeOf eRow.Tag Is CustomerPaymentDetail Then
                        Dim PayDetail = CType(eRow.Tag, CustomerPaymentDetail)
                        ' For a saved row, the owing is the stored amount plus the current MustPay
                        ' plus the discount, and the paid cell is capped at that total.
                        eRow.Cells(OwingColumn.Index).Value = (PayDetail.Amount + Sales.MustPay) + DiscValue
                        Dim paid = Decimal.Zero
                        paid = Decimal.Zero
                        If eRow.Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
                            paid = CDec(eRow.Cells(PaidAmountColumn.Index).Value)
                        End If

                        If paid > CDec(eRow.Cells(OwingColumn.Index).Value) Then
                            eRow.Cells(PaidAmountColumn.Index).Value = eRow.Cells(OwingColumn.Index).Value
                        End If
                    Else
                        Dim paid = Decimal.Zero
                        ' A row without a stored detail outside Add adds the discount to MustPay
                        ' before the same cap on the paid amount.
                        eRow.Cells(OwingColumn.Index).Value = Sales.MustPay + DiscValue
                        paid = Decimal.Zero
                        If eRow.Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
                            paid = CDec(eRow.Cells(PaidAmountColumn.Index).Value)
                        End If

                        If paid > CDec(eRow.Cells(OwingColumn.Index).Value) Then
                            eRow.Cells(PaidAmountColumn.Index).Value = eRow.Cells(OwingColumn.Index).Value
                        End If
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the per-row term calculation over every real row, for example after the payment date
    ''' changes. The new-row placeholder is skipped because it holds no sale.
    ''' </summary>
    Private Sub CalculateTerm()
        For Each eRow As DataGridViewRow In VDataGridView1.Rows
            If eRow.IsNewRow Then Continue For

            CalculateTerm(eRow.Index)
        Next
    End Sub
    ''' <summary>
    ''' Fills an invoice row from a DataRow, a DataRowView or a Sales object. DataRow and
    ''' DataRowView are converted through SQL.ConvertToObject. When an installment is given, the due
    ''' date, amount and owing come from it instead of the sale. Anything else clears the row.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, Optional SalesInstallment As ZENTAVIO.SalesInstallment = Nothing)
        Dim s As Sales = Nothing
        If TypeOf obj Is DataRow Then
            s = SQL.ConvertToObject(Of Sales)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            s = SQL.ConvertToObject(Of Sales)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Sales Then
            s = CType(obj, Sales)
        End If
        If s IsNot Nothing Then
            Dim eRow As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            eRow.Cells(InvoiceNoColumn.Index).Value = s.SalesNo
            eRow.Cells(InvoiceIDColumn.Index).Value = s.SalesID
            ' The sale is kept in the Tag because CalculateTerm and other handlers read it from
            ' there instead of querying again.
            eRow.Cells(InvoiceIDColumn.Index).Tag = s
            eRow.Cells(DPColumn.Index).Value = 0
            eRow.Cells(InvoiceDateColumn.Index).Value = s.SalesDate

            If SalesInstallment IsNot Nothing Then
                eRow.Cells(DueDateColumn.Index).Value = SalesInstallment.DueDate
                eRow.Cells(SalesInstallmentNoColumn.Index).Value = SalesInstallment.SalesInstallmentNo
                eRow.Cells(SalesInstallmentNoColumn.Index).Tag = SalesInstallment
                eRow.Cells(InstallmentNoColumn.Index).Value = SalesInstallment.No
                eRow.Cells(AmountColumn.Index).Value = SalesInstallment.Amount
                ' An installment's owing includes its unpaid fine. For example, MustPay 500 with
                ' FineLeft 25 shows 525.
                eRow.Cells(OwingColumn.Index).Value = SalesInstallment.MustPay + SalesInstallment.FineLeft
            Else
                eRow.Cells(DueDateColumn.Index).Value = s.DueDate

                eRow.Cells(AmountColumn.Index).Value = s.GrandTotal
                eRow.Cells(OwingColumn.Index).Value = s.MustPay
            End If

            ' CalculateTerm runs last so the term rules can overwrite the owing and discount just
            ' set. Installment sales keep the values set here.
            CalculateTerm(eRow.Index)

        Else
            ' Only the invoice, date, amount, owing and discount cells are emptied. The tick,
            ' paid, DP and installment cells keep their values.
            Dim eRow As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            eRow.Cells(InvoiceNoColumn.Index).Value = Nothing
            eRow.Cells(InvoiceIDColumn.Index).Value = Nothing
            eRow.Cells(InvoiceIDColumn.Index).Tag = Nothing
            eRow.Cells(InvoiceDateColumn.Index).Value = Nothing
            eRow.Cells(DueDateColumn.Index).Value = Nothing

            eRow.Cells(AmountColumn.Index).Value = Nothing
            eRow.Cells(OwingColumn.Index).Value = Nothing

            eRow.Cells(DiscountDateColumn.Index).Value = Nothing
            eRow.Cells(DiscountValueColumn.Index).Value = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Fills a return row in the second grid from the same three input shapes as UpdateRow, or
    ''' clears it when none applies.
    ''' </summary>
    Private Sub UpdateReturnRow(ByVal RowIdx As Integer, ByVal obj As Object)
        Dim s As SalesReturn = Nothing
        If TypeOf obj Is DataRow Then
            s = SQL.ConvertToObject(Of SalesReturn)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            s = SQL.ConvertToObject(Of SalesReturn)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is SalesReturn Then
            s = CType(obj, SalesReturn)
        End If
        If s IsNot Nothing Then
            Dim eRow As DataGridViewRow = VDataGridView2.Rows(RowIdx)
            eRow.Cells(ReturnNoDataGridViewTextBoxColumn.Index).Value = s.SalesReturnNo
            eRow.Cells(ReturnIDVDataGridViewTextboxButtonColumn.Index).Value = s.SalesReturnID
            ' The date and total are stored as text already formatted. Save reads the total back
            ' through CellDecimal.
            eRow.Cells(ReturnDateDataGridViewTextBoxColumn.Index).Value = s.SalesReturnDate.ToString(ZENTAVIO.AlriVio.MySettings.DateFormat)
            eRow.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value = s.TotalReturn.ToString(DecimalFormat)

        Else
            Dim eRow As DataGridViewRow = VDataGridView2.Rows(RowIdx)
            eRow.Cells(ReturnNoDataGridViewTextBoxColumn.Index).Value = Nothing
            eRow.Cells(ReturnIDVDataGridViewTextboxButtonColumn.Index).Value = Nothing
            eRow.Cells(ReturnDateDataGridViewTextBoxColumn.Index).Value = Nothing
            eRow.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the down payment figures through CalculateDP, then sums the paid amount of every
    ''' ticked invoice row. Unticked rows, blank paid cells and the new-row placeholder add nothing.
    ''' </summary>
    Private Sub CalculateTotal()
        CalculateDP()

        Dim TotalPaid = Decimal.Zero
        If VDataGridView1.Rows.Count > 0 Then
            For i = 0 To VDataGridView1.Rows.Count - 1
                If VDataGridView1.Rows(i).IsNewRow Then Continue For
                ' A check cell that was never set converts to False, so such rows count as
                ' unticked.
                If CBool(VDataGridView1.Rows(i).Cells(CheckedColumn.Index).Value) = False Then Continue For
                Dim PaidAmount As Decimal = Decimal.Zero
                Dim UsedDP As Decimal = Decimal.Zero

                If VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value.ToString.Trim <> "" Then
                    PaidAmount = CDec(VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value)
                    TotalPaid += PaidAmount
                End If

            Next
            Dim Rate As Decimal = 1
            If Me.RateMultiTypeTextBox.Text.Trim <> "" And Me.RateMultiTypeTextBox.Text.Trim <> "0" Then
                Rate = RateMultiTypeTextBox.TextToDecimal
            End If

            ' With only the new-row placeholder present, the count is 1 and the total shows zero
            ' formatted with DecimalFormat.
            Me.TotalPaymentMultiTypeTextBox.Text = TotalPaid.ToString(DecimalFormat)
        Else
            ' This branch runs only when the grid has no rows at all. It also sets the cheque
            ' amount field from whether a cheque number was typed.
            Me.TotalPaymentMultiTypeTextBox.Text = "0"
            If Me.ChequeNoMultiTypeTextBox.Text.Trim <> "" Then
                Me.ChequeAmountMultiTypeTextBox.Text = "1"
            Else
                Me.ChequeAmountMultiTypeTextBox.Text = ""

            End If
        End If

    End Sub
    ''' <summary>
    ''' Closing this way returns Cancel, so the caller can tell it apart from a successful save,
    ''' which returns OK.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows a saved payment with its invoices, returns and down payments. Save and Next follow
    ''' the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As CustomerPayment)
        ' Save and Next follow the update right only for an existing payment. View turns them off
        ' separately in Load.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.CustomerPayment, ObjectTypes.CustomerPayment)
        NextButton.Enabled = SaveButton.Enabled
        Dim cpNo As Object() = {obj.CustomerPaymentNo}
        ' The payment number is passed as a parameter in place of {0}. All three row tables are
        ' read with the same filter.
        Dim where As String = DbColumns.CustomerPaymentNo & "={0}"
        Dim all As New List(Of Object)(SQL.SelectTable(Of CustomerPaymentDetail)(where, cpNo))
        all.AddRange(SQL.SelectTable(Of CustomerPaymentDP)(where, cpNo))
        all.AddRange(SQL.SelectTable(Of CustomerPaymentDiscount)(where, cpNo))
        ' LoadLogData looks up the first CustomerPayment in the list, so the payment goes in front
        ' of its detail, DP and discount rows.
        all.Insert(0, obj)
        LoadLogData(all)
    End Sub

    ''' <summary>
    ''' Fills the form from a payment and its rows (from the database or a logged snapshot).
    ''' Nothing is shown if the list holds no CustomerPayment.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' A null or empty list, or a list without a payment, leaves the form as Load set it.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As CustomerPayment = Allobj.OfType(Of CustomerPayment).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        ' The customer's invoices are not listed afresh: the rows below are the payment's own.
        Dim wasLoaded As Boolean = IsFormLoad
        ' The previous flag is restored, not set to True, so during Load it stays False until Load
        ' finishes.
        IsFormLoad = False
        SupplierMultiColumnComboBox.SelectedValue = obj.CustomerNo
        IsFormLoad = wasLoaded
        InfoLabel.Visible = True
        ' Creation and last-edit users and times are shown on two lines in day-month-year order.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        PaymentIDMultiTypeTextBox.Text = obj.CustomerPaymentID
        PaymentDateTimePicker.Value = obj.CustomerPaymentDate
        ' Optional accounts are only selected when stored. A null value leaves the combo as it was
        ' after binding. The bank account and branch are always set.
        If obj.CollectorNo IsNot Nothing Then CollectorNoMultiColumnComboBox.SelectedValue = obj.CollectorNo
        BankAccountNoMultiColumnComboBox.SelectedValue = obj.AccountNo
        If obj.FineAccountNo IsNot Nothing Then FineAccountMultiColumnComboBox.SelectedValue = obj.FineAccountNo
        If obj.FineDiscountAccountNo IsNot Nothing Then FineDiscAccountMultiColumnComboBox.SelectedValue = obj.FineDiscountAccountNo
        If obj.SalesTermDiscountNo IsNot Nothing Then DiscountAccountMultiColumnComboBox.SelectedValue = obj.SalesTermDiscountNo
        If obj.RealizeAccountNo IsNot Nothing Then RealizeMultiColumnComboBox.SelectedValue = obj.RealizeAccountNo
        BranchMultiColumnComboBox.SelectedValue = obj.BranchNo
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString(DecimalFormat)
        ChequeNoMultiTypeTextBox.Text = obj.ChequeNo
        If obj.ChequeDate IsNot Nothing Then ChequeDateDateTimePicker.Value = obj.ChequeDate.Value
        ' A payment with no cheque amount shows an empty box. Save turns an empty box back into
        ' null.
        ChequeAmountMultiTypeTextBox.Text = If(obj.ChequeAmount Is Nothing, "", obj.ChequeAmount.Value.ToString(DecimalFormat))
        IsVoidChequeCheckBox.Checked = obj.IsChequeVoid
        DescriptionMultiTypeTextBox.Text = obj.Description

        Dim details As List(Of CustomerPaymentDetail) = Allobj.OfType(Of CustomerPaymentDetail).ToList
        Dim dps As List(Of CustomerPaymentDP) = Allobj.OfType(Of CustomerPaymentDP).ToList
        Dim discs As List(Of CustomerPaymentDiscount) = Allobj.OfType(Of CustomerPaymentDiscount).ToList

        ' The customer's down payments are the pool the DP dialog draws from; what this payment
        ' used stays taken off, as stored, and is given back only when its row is edited (the
        ' DP dialog and the used-amount cell do so).
        _GlobalDP.Clear()
        _GlobalDP.AddRange(CType(SQL, SQLFramework).SelectTable(Of CustomerDownPayment)(DbColumns.CustomerNo & "={0}", New Object() {obj.CustomerNo}))

        VDataGridView1.Rows.Clear()
        VDataGridView2.Rows.Clear()
        DPVDataGridView.Rows.Clear()
        For Each det In details
            Dim d As CustomerPaymentDetail = det
            ' A detail with a return number becomes a ticked row in the return grid with the
            ' detail as its Tag. It never reaches the invoice grid.
            If d.SalesReturnNo IsNot Nothing Then
                Dim ret As SalesReturn = SQL.SelectObject(Of SalesReturn)(DbColumns.SalesReturnNo, d.SalesReturnNo, "")
                Dim ridx As Integer = VDataGridView2.Rows.Add()
                UpdateReturnRow(ridx, ret)
                VDataGridView2.Rows(ridx).Cells(ReturnDataGridViewCheckBoxColumn.Index).Value = True
                VDataGridView2.Rows(ridx).Tag = d
                Continue For
            End If
            ' Details with neither a return nor a sales number have nowhere to go and are dropped.
            If d.SalesNo Is Nothing Then Continue For
            Dim s As Sales = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, d.SalesNo, "")
            Dim si As SalesInstallment = Nothing
            If d.SalesInstallmentNo IsNot Nothing Then si = SQL.SelectObject(Of SalesInstallment)(DbColumns.SalesInstallmentNo, d.SalesInstallmentNo, "")
            Dim idx As Integer = VDataGridView1.Rows.Add()
            Dim row As DataGridViewRow = VDataGridView1.Rows(idx)
            ' The stored detail is the row's Tag before UpdateRow, so CalculateTerm adds what this
            ' payment took back into the owing.
            row.Tag = d
            ' The paid amount and tick are set before UpdateRow, so the cap inside CalculateTerm
            ' works on the stored amount.
            row.Cells(PaidAmountColumn.Index).Value = d.Amount
            row.Cells(CheckedColumn.Index).Value = True
            UpdateRow(idx, s, si)
            ' These writes come after UpdateRow, so the stored discount and fines replace whatever
            ' CalculateTerm worked out from today's term rules.
            row.Cells(DiscountValueColumn.Index).Value = d.TermDiscountValue
            row.Cells(FinePercentageColumn.Index).Value = d.FinePercentage
            row.Cells(FineColumn.Index).Value = d.Fine
            row.Cells(FineDiscountPercentageColumn.Index).Value = d.FineDiscountPercentage
            row.Cells(FineDiscountColumn.Index).Value = d.FineDiscount
            row.Cells(DPColumn.Index).Value = d.TotalDP.ToString(DecimalFormat)
            ' The DP and other-discount cells keep their source rows in the Tag, and Save rebuilds
            ' them from there. Matching is by sales number alone, so rows for different
            ' installments of one sale receive the same lists.
            row.Cells(DPColumn.Index).Tag = dps.Where(Function(p) p.SalesNo = d.SalesNo).ToList
            row.Cells(Disc2Column.Index).Value = d.TotalOtherDiscount.ToString(DecimalFormat)
            row.Cells(Disc2Column.Index).Tag = discs.Where(Function(p) p.SalesNo = d.SalesNo).ToList
        Next
        ' Down payments used by the payment as a whole stand in the down payment grid.
        For Each d In dps.Where(Function(p) p.SalesNo Is Nothing)
            Dim used As CustomerPaymentDP = d
            ' The payment-level DP is shown only if it is still among this customer's down
            ' payments in _GlobalDP. Otherwise it is skipped.
            Dim cdp As CustomerDownPayment = _GlobalDP.FirstOrDefault(Function(c) c.CustomerDownPaymentNo = used.CustomerDownPaymentNo)
            If cdp Is Nothing Then Continue For
            Dim idx As Integer = DPVDataGridView.Rows.Add()
            UpdateDPRow(idx, cdp)
            ' UpdateDPRow fills the row from the customer down payment. The amount this payment
            ' used is then written from the stored record.
            DPVDataGridView.Rows(idx).Cells(DPUsedColumn.Index).Value = used.DPUsed.ToString(DecimalFormat)
        Next
        ' Totals are rebuilt from the grids just filled rather than taken from the stored header.
        CalculateReturn()
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' Checks and saves the payment from the ticked invoice and return rows and the down payment
    ''' grid. A new one takes a fresh number; an edited one is deleted and saved again in one
    ''' posting. IsNext offers a new entry afterwards, IsPrint prints the saved payment.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Committing pending cell edits first makes the values read below include whatever the
        ' user was still typing.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        DPVDataGridView.EndEdit()
        VDataGridView2.EndEdit()
        ' View and None never save, even if the buttons were enabled.
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        If PaymentIDMultiTypeTextBox.Text.Trim = "" Then
            ShowPaymentNoWarning()
            PaymentIDMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowCustomerWarning()
            SupplierMultiColumnComboBox.Focus()
            Exit Sub
        End If
        If BankAccountNoMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowBankAccountNoWarning()
            BankAccountNoMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim NewCP As New CustomerPayment
        If _State = StatusForm.Add Then
            ' In Add, a clashing ID can be replaced with a newly generated one, or the user
            ' returns to the field to change it.
            If SQL.CheckCode(DbTable.CustomerPayment, DbColumns.CustomerPaymentID, PaymentIDMultiTypeTextBox.Text) Then
                If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.CustomerPayment, DbColumns.CustomerPaymentID, PrimaryColumns.StrCustomerPaymentNo)
                Else
                    PaymentIDMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' The internal payment number is always generated in Add. Detail, DP and discount
            ' numbers below are built from it.
            NewCP.CustomerPaymentNo = SQL.GenerateNo(DbTable.CustomerPayment, DbColumns.CustomerPaymentNo, PrimaryColumns.StrCustomerPaymentNo, 10)
            NewCP.CreatedBy = SQL.LoginUser.UserName
            NewCP.CreatedOn = Now
        Else
            ' Edit reloads the payment from the database, so it is not saved over a record that no
            ' longer matches.
            Dim curobj As CustomerPayment = SQL.SelectObject(Of CustomerPayment)(DbColumns.CustomerPaymentNo, _EditedObject.CustomerPaymentNo, "")
            If curobj Is Nothing Then
                ' If the record has been deleted meanwhile, the user may save it again as new
                ' under its old number.
                If ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                NewCP.CustomerPaymentNo = _EditedObject.CustomerPaymentNo
                NewCP.CreatedBy = SQL.LoginUser.UserName
                NewCP.CreatedOn = Now
            Else
                ' The fresh database copy becomes the record to delete. NewCP reuses the loaded
                ' object, so fields the form doesn't set, such as CreatedBy and CreatedOn, keep
                ' their stored values.
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(curobj), CustomerPayment)
                NewCP = curobj
            End If
            ' The ID is checked for clashes only when it has changed, compared without regard to
            ' case. Keeping the same ID never counts as a clash with itself.
            If _EditedObject.CustomerPaymentID.ToUpper <> PaymentIDMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.CustomerPayment, DbColumns.CustomerPaymentID, PaymentIDMultiTypeTextBox.Text) Then
                ShowIDHasBeenUsed()
                PaymentIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewCP.CustomerPaymentID = PaymentIDMultiTypeTextBox.Text
        NewCP.CustomerPaymentDate = PaymentDateTimePicker.Value
        NewCP.CustomerNo = SupplierMultiColumnComboBox.SelectedValue.ToString
        NewCP.CollectorNo = If(CollectorNoMultiColumnComboBox.SelectedValue Is Nothing, Nothing, CollectorNoMultiColumnComboBox.SelectedValue.ToString)
        NewCP.AccountNo = BankAccountNoMultiColumnComboBox.SelectedValue.ToString
        NewCP.FineAccountNo = If(FineAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, FineAccountMultiColumnComboBox.SelectedValue.ToString)
        NewCP.FineDiscountAccountNo = If(FineDiscAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, FineDiscAccountMultiColumnComboBox.SelectedValue.ToString)
        NewCP.SalesTermDiscountNo = If(DiscountAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, DiscountAccountMultiColumnComboBox.SelectedValue.ToString)
        NewCP.RealizeAccountNo = If(RealizeMultiColumnComboBox.SelectedValue Is Nothing, Nothing, RealizeMultiColumnComboBox.SelectedValue.ToString)
        ' With no branch chosen, the branch keeps whatever NewCP already held: the stored value in
        ' Edit, the default in Add.
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then NewCP.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        ' A blank or zero rate is saved as 1.
        NewCP.CurrencyConvertion = If(RateMultiTypeTextBox.TextToDecimal = 0, 1, RateMultiTypeTextBox.TextToDecimal)
        NewCP.ChequeNo = ChequeNoMultiTypeTextBox.Text
        ' The cheque date is only kept when a cheque number is entered. The cheque amount is null
        ' when its box is blank.
        NewCP.ChequeDate = If(ChequeNoMultiTypeTextBox.Text.Trim = "", CType(Nothing, Date?), ChequeDateDateTimePicker.Value)
        NewCP.ChequeAmount = If(ChequeAmountMultiTypeTextBox.Text.Trim = "", CType(Nothing, Decimal?), ChequeAmountMultiTypeTextBox.TextToDecimal)
        NewCP.IsChequeVoid = IsVoidChequeCheckBox.Checked
        NewCP.Description = DescriptionMultiTypeTextBox.Text
        ' The header totals are taken from the total boxes as calculated on screen, not summed
        ' again from the rows.
        NewCP.TotalPaid = TotalPaymentMultiTypeTextBox.TextToDecimal
        NewCP.TotalDP = DPMultiTypeTextBox.TextToDecimal
        NewCP.TotalReturn = TotalReturnMultiTypeTextBox.TextToDecimal
        NewCP.UpdateBy = SQL.LoginUser.UserName
        NewCP.UpdateOn = Now

        Dim details As New List(Of CustomerPaymentDetail)
        Dim dps As New List(Of CustomerPaymentDP)
        Dim discs As New List(Of CustomerPaymentDiscount)
        Dim i As Integer = 0
        For Each row As DataGridViewRow In VDataGridView1.Rows
            ' Only ticked rows with an invoice number are saved. The counter i numbers them in
            ' grid order.
            If row.IsNewRow OrElse Not CBool(row.Cells(CheckedColumn.Index).Value) OrElse row.Cells(InvoiceNoColumn.Index).Value Is Nothing Then Continue For
            i += 1
            Dim d As New CustomerPaymentDetail
            ' Detail numbers are the payment number, a dash and a four-digit count. For example,
            ' the third saved row of payment P gets P-0003.
            d.CustomerPaymentDetailNo = NewCP.CustomerPaymentNo & "-" & i.ToString("0000")
            d.CustomerPaymentNo = NewCP.CustomerPaymentNo
            d.SalesNo = row.Cells(InvoiceNoColumn.Index).Value.ToString
            If row.Cells(SalesInstallmentNoColumn.Index).Value IsNot Nothing Then d.SalesInstallmentNo = row.Cells(SalesInstallmentNoColumn.Index).Value.ToString
            ' CellDecimal turns empty cells into 0, so a row without fines or discounts still
            ' saves.
            d.Amount = CellDecimal(row.Cells(PaidAmountColumn.Index).Value)
            d.TermDiscountValue = CellDecimal(row.Cells(DiscountValueColumn.Index).Value)
            d.TotalDP = CellDecimal(row.Cells(DPColumn.Index).Value)
            d.TotalOtherDiscount = CellDecimal(row.Cells(Disc2Column.Index).Value)
            d.FinePercentage = CellDecimal(row.Cells(FinePercentageColumn.Index).Value)
            d.Fine = CellDecimal(row.Cells(FineColumn.Index).Value)
            d.FineDiscountPercentage = CellDecimal(row.Cells(FineDiscountPercentageColumn.Index).Value)
            d.FineDiscount = CellDecimal(row.Cells(FineDiscountColumn.Index).Value)
            details.Add(d)
            ' Each DP taken from an invoice's DP cell is copied under the new payment number and
            ' the detail's sales number. DPInput is set equal to DPUsed.
            If TypeOf row.Cells(DPColumn.Index).Tag Is List(Of CustomerPaymentDP) Then
                For Each p In CType(row.Cells(DPColumn.Index).Tag, List(Of CustomerPaymentDP))
                    dps.Add(New CustomerPaymentDP With {.CustomerPaymentNo = NewCP.CustomerPaymentNo, .CustomerDownPaymentNo = p.CustomerDownPaymentNo,
                                                        .SalesNo = d.SalesNo, .DPUsed = p.DPUsed, .DPInput = p.DPUsed})
                Next
            End If
            If TypeOf row.Cells(Disc2Column.Index).Tag Is List(Of CustomerPaymentDiscount) Then
                For Each p In CType(row.Cells(Disc2Column.Index).Tag, List(Of CustomerPaymentDiscount))
                    discs.Add(New CustomerPaymentDiscount With {.CustomerPaymentNo = NewCP.CustomerPaymentNo, .SalesNo = d.SalesNo,
                                                                .Amount = p.Amount, .DiscountAccountNo = p.DiscountAccountNo})
                Next
            End If
        Next
        ' Ticked returns continue the same counter. Two invoices and one return give -0001, -0002
        ' and -0003, with the return amount taken from its total.
        For Each row As DataGridViewRow In VDataGridView2.Rows
            If row.IsNewRow OrElse Not CBool(row.Cells(ReturnDataGridViewCheckBoxColumn.Index).Value) OrElse row.Cells(ReturnNoDataGridViewTextBoxColumn.Index).Value Is Nothing Then Continue For
            i += 1
            details.Add(New CustomerPaymentDetail With {.CustomerPaymentDetailNo = NewCP.CustomerPaymentNo & "-" & i.ToString("0000"),
                                                        .CustomerPaymentNo = NewCP.CustomerPaymentNo,
                                                        .SalesReturnNo = row.Cells(ReturnNoDataGridViewTextBoxColumn.Index).Value.ToString,
                                                        .Amount = CellDecimal(row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value)})
        Next
        For Each row As DataGridViewRow In DPVDataGridView.Rows
            ' Payment-level down payments come from the DP grid. They carry no sales number, and
            ' rows with nothing used are not saved.
            If row.IsNewRow OrElse row.Cells(DPNoColumn.Index).Value Is Nothing Then Continue For
            Dim used As Decimal = CellDecimal(row.Cells(DPUsedColumn.Index).Value)
            If used = 0 Then Continue For
            dps.Add(New CustomerPaymentDP With {.CustomerPaymentNo = NewCP.CustomerPaymentNo, .CustomerDownPaymentNo = row.Cells(DPNoColumn.Index).Value.ToString,
                                                .DPUsed = used, .DPInput = used})
        Next
        ' A payment needs at least one detail or one used down payment. Other discounts alone are
        ' not enough.
        If details.Count = 0 AndAlso dps.Count = 0 Then
            ShowOrderPaymnetDetailWarning()
            Exit Sub
        End If
        ' DP and discount rows are numbered from 1 in their own sequences, after all rows are
        ' gathered. Invoice DPs come before those from the DP grid.
        For n As Integer = 0 To dps.Count - 1
            dps(n).CustomerPaymentDPNo = NewCP.CustomerPaymentNo & "-" & (n + 1).ToString("0000")
        Next
        For n As Integer = 0 To discs.Count - 1
            discs(n).CustomerPaymentDiscountDetailNo = NewCP.CustomerPaymentNo & "-" & (n + 1).ToString("0000")
        Next
        ' The header's term and other discount totals are summed from the details. Return details
        ' add nothing, since those fields stay unset.
        NewCP.TotalTermDiscountValue = details.Sum(Function(d) d.TermDiscountValue)
        NewCP.TotalOtherDiscountValue = details.Sum(Function(d) d.TotalOtherDiscount)

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' A new payment is saved directly. An edit first deletes the stored version and saves
        ' again only if that delete succeeds, with oldxml passed to both calls.
        If _State = StatusForm.Add Then
            result = SQL.SaveCustomerPaymentWithSP(NewCP, details, dps, discs, oldxml, True)
        ElseIf SQL.DeleteCustomerPaymentWithSP(New List(Of CustomerPayment) From {_EditedObject}, oldxml, False) Then
            result = SQL.SaveCustomerPaymentWithSP(NewCP, details, dps, discs, oldxml, False)
        End If
        ' A failed delete leaves result False, so both a failed delete and a failed save show the
        ' same message and keep the form open.
        If Not result Then
            ShowSaveFailed()
            Exit Sub
        End If
        If IsPrint Then Print(False, EnumPrintType.CustomerPayment, NewCP.CustomerPaymentNo)
        ' Next asks whether to continue. Yes clears the form for a new payment in Add; No closes
        ' it with OK, just like a plain save.
        If IsNext AndAlso ShowSaveAndContinue() = MsgBoxResult.Yes Then
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads a grid cell as a Decimal: Nothing or blank text gives 0, and anything else goes
    ''' through CDec, so "1500" becomes 1500. Text that isn't a number makes CDec throw.
    ''' </summary>
    Private Shared Function CellDecimal(ByVal value As Object) As Decimal
        If value Is Nothing OrElse value.ToString.Trim = "" Then Return 0
        Return CDec(value)
    End Function
End Class
