Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Imports IxroRel.AdoNetOOP.VQuery

Partial Public Class CustomerPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub CustomerPaymentQForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        DistributeChequeButton.BackgroundImage = GetSysImage(SysFileName.DistributeCheque)
        DistributeChequeButton.BackgroundImageLayout = ImageLayout.Stretch
        PaymentDateTimePicker.Enabled = Not SQL.HasOtherModule(20)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(45)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        ' One query loads customers, collectors and accounts together. Each combo box then takes
        ' only its own type from the list.
        Dim lst = SQL.SelectTable(Of Customer, Collector, Account)()
        Binding.BindCustomerToComboBox(Me.SupplierMultiColumnComboBox, lst.OfType(Of Customer).ToList, If(_EditedObject Is Nothing, "", _EditedObject.CustomerNo))
        Binding.BindCollectorToComboBox(Me.CollectorNoMultiColumnComboBox, lst.OfType(Of Collector).ToList)
        Binding.BindAccountToComboBox(BankAccountNoMultiColumnComboBox, lst.OfType(Of Account).ToList, EnumAccountType.KasBank)
        Binding.BindAccountToComboBox(RealizeMultiColumnComboBox, lst.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)

        ' The discount, fine and fine-discount account lists all draw on Realize-type accounts.
        Binding.BindAccountToComboBox(DiscountAccountMultiColumnComboBox, lst.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)

        Binding.BindAccountToComboBox(FineAccountMultiColumnComboBox, lst.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)

        Binding.BindAccountToComboBox(FineDiscAccountMultiColumnComboBox, lst.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)

        Binding.BindBranchToComboBox(Me.BranchMultiColumnComboBox)
        ' New payments start at the login user's branch. Edit and View keep the branch of the
        ' stored record.
        If _State = StatusForm.Add Then
            Me.BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo
        End If
        Me.BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(139)
        ' A Decimal ValueType makes the grid parse typed values as numbers rather than text, and
        ' DecimalFormat controls how they are displayed.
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
        ' The exchange rate starts at 1.
        RateMultiTypeTextBox.Text = "1"
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' View mode shows the old object from a user-log entry. It is rebuilt from
                    ' XML, and saving is turned off.
                    Dim _list = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(_list)
                End If
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton1.Enabled = False
        Else
            ' A new payment number is generated only in Add. Edit and View keep the stored number.
            PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.CustomerPayment, DbColumns.CustomerPaymentID, PrimaryColumns.StrCustomerPaymentNo)
        End If
        AddPriviewFileName()
        IsFormLoad = True
        If Not IsInitializing Then
            SetStatusReady()
        End If

    End Sub

    Private Sub AddPriviewFileName()
        Dim lst = SQL.AllInvoiceTemplate
        If lst IsNot Nothing AndAlso lst.Count > 0 Then
            Dim _lst = lst.Where(Function(i) i.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.CustomerPayment).ToList
            If _lst IsNot Nothing AndAlso _lst.Count > 0 Then
                ' A template marked IsDefault is used first. If none is marked, the first template
                ' of this type becomes the default.
                DefaultCustomerPaymentInvoice = _lst.Where(Function(i) i.IsDefault).FirstOrDefault
                If DefaultCustomerPaymentInvoice Is Nothing Then DefaultCustomerPaymentInvoice = _lst(0)
                ' The default is never Nothing by this point, so submenu items are only added when
                ' there is more than one template.
                If _lst.Count > 1 OrElse DefaultCustomerPaymentInvoice Is Nothing Then
                    For Each item In _lst
                        Dim a As New ToolStripMenuItem(item.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        ' The template file name is kept in Name so the click handler can print
                        ' with that template.
                        a.Name = item.FileName
                        a.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(a)
                    Next
                End If
            End If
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
    ''' Prints with the installment template chosen from the submenu, found by its file name in
    ''' item.Name.
    ''' </summary>
    Private Sub PreviewInstallmentFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, EnumPrintType.Installment, , item.Name)
    End Sub
    ''' <summary>
    ''' Prints with the customer payment template chosen from the submenu, found by its file name in
    ''' item.Name.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, EnumPrintType.CustomerPayment, , item.Name)
    End Sub
    ''' <summary>
    ''' Works out what one invoice row still owes under its payment term. It reads the Sales object
    ''' from the InvoiceID cell's Tag, so UpdateRow must set that Tag first. Invoices paid in
    ''' installments are left alone.
    ''' </summary>
    Private Sub CalculateTerm(ByVal RowIdx As Integer)
        Dim eRow As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        Dim Sales As ZENTAVIO.Sales = CType(eRow.Cells(InvoiceIDColumn.Index).Tag, Sales)
        ' Installment rows keep the owing set by UpdateRow, which is the installment's MustPay
        ' plus FineLeft.
        If Sales.TotalInstallment > 1 Then Return
        Dim t = SQL.SelectObject(Of ZENTAVIO.Term)(DbColumns.TermNo, Sales.TermNo)
        If t.IsCOD Then

            eRow.Cells(DiscountDateColumn.Index).Value = Nothing
            eRow.Cells(DiscountValueColumn.Index).Value = Nothing
            If _State = StatusForm.Add Then
                ' In Add, owing is MustPay as it stands. In other states, the row's paid amount is
                ' added back, so the owing shown includes what this payment covers.
                eRow.Cells(OwingColumn.Index).Value = Sales.MustPay
            Else
                Dim overPaid = Decimal.Zero
                If eRow.Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
                    overPaid = CDec(eRow.Cells(PaidAmountColumn.Index).Value)
                End If
                eRow.Cells(OwingColumn.Index).Value = Sales.MustPay + overPaid
            End If
        Else
            ' The discount window ends PaidWithin days after the sale date. For example, a sale on
            ' 10 Jan with PaidWithin 30 has a due date of 9 Feb. A payment on 9 Feb still gets the
            ' discount, but one on 10 Feb does not.
            Dim due = Sales.SalesDate.AddDays(t.PaidWithin).Date
            If Me.PaymentDateTimePicker.Value.Date > due.Date Then
                If _State = StatusForm.Add Then
                    eRow.Cells(OwingColumn.Index).Value = Sales.MustPay
                Else
                    If TypeOf eRow.Tag Is CustomerPaymentDetail Then
                        Dim PayDetail = CType(eRow.Tag, CustomerPaymentDetail)
                        ' Outside Add, this payment's Amount and its TermDiscountValue are added
                        ' back to MustPay. With Amount 400, discount 20 and MustPay 580, the row
                        ' shows 1000 owing.
                        eRow.Cells(OwingColumn.Index).Value = (PayDetail.Amount + PayDetail.TermDiscountValue) + Sales.MustPay
                    Else
                        eRow.Cells(OwingColumn.Index).Value = Sales.MustPay
                    End If

                End If
                eRow.Cells(DiscountDateColumn.Index).Value = Nothing
                eRow.Cells(DiscountValueColumn.Index).Value = Nothing
            Else
                Dim DiscValue = GetDiscountValue(t.PaymentDiscount, Sales.GrandTotal)
                eRow.Cells(DiscountDateColumn.Index).Value = due
                eRow.Cells(DiscountValueColumn.Index).Value = DiscValue
                If _State = StatusForm.Add Then
                    Dim paid = Decimal.Zero
                    eRow.Cells(OwingColumn.Index).Value = Sales.MustPay
                    paid = Decimal.Zero
                    If eRow.Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
                        paid = CDec(eRow.Cells(PaidAmountColumn.Index).Value)
                    End If

                    ' The paid amount is capped at owing, so a row never pays more than the
                    ' invoice shows as owing.
                    If paid > CDec(eRow.Cells(OwingColumn.Index).Value) Then
                        eRow.Cells(PaidAmountColumn.Index).Value = eRow.Cells(OwingColumn.Index).Value
                    End If
                Else
                    If TypeOf eRow.Tag Is CustomerPaymentDetail Then
                        Dim PayDetail = CType(eRow.Tag, CustomerPaymentDetail)
                        ' Outside Add, the row's Amount and DiscValue are added back to MustPay.
                        ' The owing then covers what this stored payment has already taken off the
                        ' invoice.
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

    Private Sub CalculateTerm()
        For Each eRow As DataGridViewRow In VDataGridView1.Rows
            ' The new-row placeholder holds no Sales Tag, so CalculateTerm(Integer) would fail on
            ' it.
            If eRow.IsNewRow Then Continue For

            CalculateTerm(eRow.Index)
        Next
    End Sub
    ''' <summary>
    ''' Fills an invoice row from a DataRow, DataRowView or Sales. Any other object, or Nothing,
    ''' clears the row's invoice, date, amount and discount cells.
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
            ' CalculateTerm reads this Tag, so it has to be set before the call at the end of this
            ' branch.
            eRow.Cells(InvoiceIDColumn.Index).Tag = s
            eRow.Cells(DPColumn.Index).Value = 0
            eRow.Cells(InvoiceDateColumn.Index).Value = s.SalesDate

            If SalesInstallment IsNot Nothing Then
                eRow.Cells(DueDateColumn.Index).Value = SalesInstallment.DueDate
                eRow.Cells(SalesInstallmentNoColumn.Index).Value = SalesInstallment.SalesInstallmentNo
                eRow.Cells(SalesInstallmentNoColumn.Index).Tag = SalesInstallment
                eRow.Cells(InstallmentNoColumn.Index).Value = SalesInstallment.No
                eRow.Cells(AmountColumn.Index).Value = SalesInstallment.Amount
                ' Installment rows owe the installment's remaining amount plus any fine still left
                ' on it.
                eRow.Cells(OwingColumn.Index).Value = SalesInstallment.MustPay + SalesInstallment.FineLeft
            Else
                eRow.Cells(DueDateColumn.Index).Value = s.DueDate

                eRow.Cells(AmountColumn.Index).Value = s.GrandTotal
                eRow.Cells(OwingColumn.Index).Value = s.MustPay
            End If

            CalculateTerm(eRow.Index)

        Else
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
            ' Return date and total are stored as formatted text, unlike the typed invoice grid.
            ' Reading them back needs the same formats.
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
    Private Sub CalculateTotal()
        CalculateDP()

        Dim TotalPaid = Decimal.Zero
        If VDataGridView1.Rows.Count > 0 Then
            For i = 0 To VDataGridView1.Rows.Count - 1
                If VDataGridView1.Rows(i).IsNewRow Then Continue For
                ' Only ticked rows count toward the payment total.
                If CBool(VDataGridView1.Rows(i).Cells(CheckedColumn.Index).Value) = False Then Continue For
                Dim PaidAmount As Decimal = Decimal.Zero
                Dim UsedDP As Decimal = Decimal.Zero

                ' A blank paid cell counts as zero, because CDec would throw on empty text.
                If VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value IsNot Nothing AndAlso VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value.ToString.Trim <> "" Then
                    PaidAmount = CDec(VDataGridView1.Rows(i).Cells(PaidAmountColumn.Index).Value)
                    TotalPaid += PaidAmount
                End If

            Next
            Dim Rate As Decimal = 1
            If Me.RateMultiTypeTextBox.Text.Trim <> "" And Me.RateMultiTypeTextBox.Text.Trim <> "0" Then
                Rate = RateMultiTypeTextBox.TextToDecimal
            End If

            Me.TotalPaymentMultiTypeTextBox.Text = TotalPaid.ToString(DecimalFormat)
        Else
            ' With no rows, the total is zero. The cheque amount becomes 1 when a cheque number is
            ' filled in, and is blanked otherwise.
            Me.TotalPaymentMultiTypeTextBox.Text = "0"
            If Me.ChequeNoMultiTypeTextBox.Text.Trim <> "" Then
                Me.ChequeAmountMultiTypeTextBox.Text = "1"
            Else
                Me.ChequeAmountMultiTypeTextBox.Text = ""

            End If
        End If

    End Sub
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
