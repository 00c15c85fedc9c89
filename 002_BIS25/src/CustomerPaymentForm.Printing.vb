' Turns the payment on screen into a printable customer-payment invoice, and fills the payment
' grids when a customer is picked. Print reads three grids (checked invoice or installment rows,
' every down-payment row, checked return rows) into one list of PrintCustomerPaymentInvoice
' records. It binds that list to an XtraReport layout loaded from the report folder, then either
' previews it in a ReportForm tab or prints it straight away. When a customer is chosen in Add
' state, the grids are rebuilt from owing sales, pending returns and down payments, and the totals
' are recalculated. CalculateDP and CalculateReturn write the sums into the total text boxes that
' Print copies into every record.
Imports ZENTAVIO
Imports BIS.Framework
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Business

Imports ZENTAVIO.AlriVio.Control
Imports IxroRel.Control
Imports IxroRel.AdoNetOOP

Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel


Partial Public Class CustomerPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm
    ''' <summary>
    ''' isPreview False means print directly. Type picks the default layout, and InvoiceFileName,
    ''' when given, replaces it. CustomerPayment supplies the payment number when no object is being
    ''' edited.
    ''' </summary>
    Public Sub Print(ByVal isPreview As Boolean, ByVal Type As EnumPrintType, Optional ByVal CustomerPayment As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)
        Dim CustomerPayFullNo As String = ""

        If CustomerPayment IsNot Nothing Then
            CustomerPayFullNo = CustomerPayment
        End If

        ' When both are present, the edited object's number overrides the CustomerPayment
        ' argument.
        If _EditedObject IsNot Nothing Then
            CustomerPayFullNo = _EditedObject.CustomerPaymentNo
        End If

        ' Only a direct print is guarded; a preview is never blocked. If the print-total module is
        ' active for customer payments and the saved payment already has TotalPrint above zero,
        ' the no-reprint message is shown and nothing is printed.
        If isPreview = False Then
            If GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.TotalPrintinInvoice, ObjectTypes.CustomerPayment) = True Then
                Dim CP As CustomerPayment
                CP = (CType(SQL, SQLFramework)).SelectObject(Of CustomerPayment)(DbColumns.CustomerPaymentNo, CustomerPayFullNo, "")
                If CP IsNot Nothing Then
                    If CP.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(CP.CustomerPaymentID)
                        Return
                    End If

                End If
            End If

        End If

        ' Tracks the last invoice number written, so repeated consecutive invoice numbers print
        ' only once.
        Dim PrevSalesNo As String = ""
        ' Sums AmountColumn over every row, checked or not, so TotalHutang on each record is the
        ' grid-wide total rather than the selected total. For example, a checked row of 100 and an
        ' unchecked row of 250 give 350.
        Dim NewDP As Decimal = 0
        For Each Row As DataGridViewRow In VDataGridView1.Rows
            NewDP = NewDP + CDec(Row.Cells(AmountColumn.Index).Value)
        Next

        ' Records are added in a fixed order: checked invoice rows, then down-payment rows, then
        ' checked return rows. The report receives them in that order.
        Dim TempList As New List(Of PrintCustomerPaymentInvoice)
        For Each Row As DataGridViewRow In VDataGridView1.Rows

            If Row.IsNewRow Then
                Continue For
            End If

            Dim p As New PrintCustomerPaymentInvoice
            ' Only checked invoice rows are printed. A numeric cell that is missing or blank
            ' becomes 0, so conversion never sees an empty value.
            If CBool(Row.Cells(CheckedColumn.Index).Value) = True Then
                If Row.Cells(DPColumn.Index).Value Is Nothing Then
                    p.DP = 0
                Else
                    If Row.Cells(DPColumn.Index).Value.ToString.Trim = "" Then
                        p.DP = 0
                    Else
                        p.DP = Row.Cells(DPColumn.Index).Value
                    End If
                End If

                If Row.Cells(OwingColumn.Index).Value Is Nothing Then
                    p.Jumlah = 0
                Else
                    If Row.Cells(OwingColumn.Index).Value.ToString.Trim = "" Then
                        p.Jumlah = 0
                    Else
                        p.Jumlah = Row.Cells(OwingColumn.Index).Value
                    End If
                End If

                p.SalesDate = Row.Cells(InvoiceDateColumn.Index).Value
                p.JatuhTempo = Row.Cells(DueDateColumn.Index).Value
                p.TotalHutang = NewDP
                p.Description = DescriptionMultiTypeTextBox.Text
                p.CustomerName = SupplierMultiColumnComboBox.Text

                If Row.Cells(InvoiceIDColumn.Index).Value Is Nothing Then
                    p.SalesNo = ""
                Else
                    If Row.Cells(InvoiceIDColumn.Index).Value.ToString.Trim = "" Then
                        p.SalesNo = ""
                    Else
                        ' SalesNo is set only when the invoice number differs from the previous
                        ' printed row; otherwise it is left unset. Installment rows S1, S1, S2
                        ' therefore print S1, blank, S2. A non-adjacent repeat such as S1, S2, S1
                        ' prints S1 again.
                        If Row.Cells(InvoiceIDColumn.Index).Value.ToString <> PrevSalesNo Then
                            p.SalesNo = Row.Cells(InvoiceIDColumn.Index).Value.ToString
                            PrevSalesNo = p.SalesNo
                        End If

                    End If
                End If

                If Row.Cells(InstallmentNoColumn.Index).Value Is Nothing Then
                    p.CicilanKe = 0
                Else
                    If Row.Cells(InstallmentNoColumn.Index).Value.ToString.Trim = "" Then
                        p.CicilanKe = 0
                    Else
                        p.CicilanKe = Row.Cells(InstallmentNoColumn.Index).Value
                    End If
                End If

                If Row.Cells(PaidAmountColumn.Index).Value Is Nothing Then
                    p.JumlahBayar = 0
                Else
                    If Row.Cells(PaidAmountColumn.Index).Value.ToString.Trim = "" Then
                        p.JumlahBayar = 0
                    Else
                        p.JumlahBayar = Row.Cells(PaidAmountColumn.Index).Value
                    End If
                End If

                ' Header values (totals, date, payment ID, bank, collector, cheque, rate) are
                ' copied into every invoice record, so the layout can read them from any row.
                p.TotalReturn = Me.TotalReturnMultiTypeTextBox.TextToDecimal
                p.TotalDP = Me.DPMultiTypeTextBox.TextToDecimal
                p.TotalPaid = Me.TotalPaymentMultiTypeTextBox.TextToDecimal
                p.CustomerPaymentDate = Me.PaymentDateTimePicker.Value
                p.CustomerPaymentID = PaymentIDMultiTypeTextBox.Text
                p.BankAccountName = BankAccountNoMultiColumnComboBox.Text
                p.CollectorName = CollectorNoMultiColumnComboBox.Text
                p.ChequeNo = ChequeNoMultiTypeTextBox.Text
                p.ChequeAmount = ChequeAmountMultiTypeTextBox.TextToDecimal

                ' An unchecked date picker means no cheque date, stored as an empty string;
                ' otherwise the date is formatted with the configured date format.
                If ChequeDateDateTimePicker.Checked = False Then
                    p.ChequeDate = ""
                Else
                    p.ChequeDate = ChequeDateDateTimePicker.Value.ToString(MySettings.DateFormat)
                End If

                p.CurrencyConvertion = RateMultiTypeTextBox.TextToDecimal

                ' A print count exists only for a saved payment. For a new payment TotalPrint
                ' keeps its default.
                If _EditedObject IsNot Nothing Then
                    p.TotalPrint = _EditedObject.TotalPrint
                End If

                TempList.Add(p)
            End If
        Next

        ' Every down-payment row is printed, with no checkbox filter. These records get only the
        ' number, date, amounts and the three totals, not the customer, cheque or bank fields.
        For Each Row As DataGridViewRow In DPVDataGridView.Rows

            If Row.IsNewRow Then
                Continue For
            End If

            Dim p As New PrintCustomerPaymentInvoice

            If Row.Cells(DPIDColumn.Index).Value Is Nothing Then
                p.SalesNo = ""
            Else
                If Row.Cells(DPIDColumn.Index).Value.ToString.Trim = "" Then
                    p.SalesNo = ""
                Else
                    p.SalesNo = Row.Cells(DPIDColumn.Index).Value.ToString
                End If
            End If

            p.SalesDate = Row.Cells(DPDateColumn.Index).Value

            If Row.Cells(DPAmountColumn.Index).Value Is Nothing Then
                p.Jumlah = 0
            Else
                If Row.Cells(DPAmountColumn.Index).Value.ToString.Trim = "" Then
                    p.Jumlah = 0
                Else
                    p.Jumlah = Row.Cells(DPAmountColumn.Index).Value
                End If
            End If

            If Row.Cells(DPUsedColumn.Index).Value Is Nothing Then
                p.JumlahBayar = 0
            Else
                If Row.Cells(DPUsedColumn.Index).Value.ToString.Trim = "" Then
                    p.JumlahBayar = 0
                Else
                    ' The used amount is negated so it reduces the paid column; a down payment
                    ' used for 500 prints as -500.
                    p.JumlahBayar = -CDec(Row.Cells(DPUsedColumn.Index).Value)
                End If
            End If

            p.TotalReturn = Me.TotalReturnMultiTypeTextBox.TextToDecimal
            p.TotalDP = Me.DPMultiTypeTextBox.TextToDecimal
            p.TotalPaid = Me.TotalPaymentMultiTypeTextBox.TextToDecimal

            TempList.Add(p)
        Next

        For Each Row As DataGridViewRow In VDataGridView2.Rows

            If Row.IsNewRow Then
                Continue For
            End If

            ' Only checked return rows are printed. Like down payments, their total is stored
            ' negated in JumlahBayar, so a return of 75 prints as -75.
            If CBool(Row.Cells(ReturnDataGridViewCheckBoxColumn.Index).Value) = False Then
                Continue For
            End If

            Dim p As New PrintCustomerPaymentInvoice

            If Row.Cells(ReturnIDVDataGridViewTextboxButtonColumn.Index).Value Is Nothing Then
                p.SalesNo = ""
            Else
                If Row.Cells(ReturnIDVDataGridViewTextboxButtonColumn.Index).Value.ToString.Trim = "" Then
                    p.SalesNo = ""
                Else
                    p.SalesNo = Row.Cells(ReturnIDVDataGridViewTextboxButtonColumn.Index).Value.ToString
                End If
            End If

            p.SalesDate = Row.Cells(ReturnDateDataGridViewTextBoxColumn.Index).Value

            If Row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value Is Nothing Then
                p.JumlahBayar = 0
            Else
                If Row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value.ToString.Trim = "" Then
                    p.JumlahBayar = 0
                Else
                    p.JumlahBayar = -CDec(Row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value)
                End If
            End If

            p.TotalReturn = Me.TotalReturnMultiTypeTextBox.TextToDecimal
            p.TotalDP = Me.DPMultiTypeTextBox.TextToDecimal
            p.TotalPaid = Me.TotalPaymentMultiTypeTextBox.TextToDecimal

            TempList.Add(p)
        Next
        ' The layout comes from the default invoice for Type. Any other Type value leaves the name
        ' empty unless InvoiceFileName is supplied.
        Dim ReportFileName As String = ""

        If Type = EnumPrintType.CustomerPayment Then
            If DefaultCustomerPaymentInvoice IsNot Nothing Then
                ReportFileName = DefaultCustomerPaymentInvoice.FileName
            End If
        ElseIf Type = EnumPrintType.Installment Then
            If DefaultInstallmentInvoice IsNot Nothing Then
                ReportFileName = DefaultInstallmentInvoice.FileName
            End If
        End If

        If InvoiceFileName IsNot Nothing Then

            ReportFileName = InvoiceFileName
        End If

        ' ".repx" is appended unless the name already contains it anywhere, ignoring case; the
        ' report folder is then prefixed. For example, "Pay" becomes ReportFolder\Pay.repx. An
        ' empty name becomes ReportFolder\.repx, which normally fails the existence check below.
        If InStr(ReportFileName, ".repx", CompareMethod.Text) <= 0 Then
            ReportFileName = ReportFileName & ".repx"
        End If
        ReportFileName = MySettings.ReportFolder & "\" & ReportFileName

        If My.Computer.FileSystem.FileExists(ReportFileName) = False Then
            MessageBox.ShowReportNotFindWarning()
            Return
        End If

        ' This number is the key for finding an already open report form. The edited object's
        ' number is preferred over the text box.
        Dim InvoiceNo As String = PaymentIDMultiTypeTextBox.Text

        If _EditedObject IsNot Nothing Then
            InvoiceNo = _EditedObject.CustomerPaymentNo
        End If

        Dim R = From ReportForm In My.Application.OpenForms.OfType(Of ReportForm)() _
                              Where (ReportForm.InvoiceNo = InvoiceNo)

        ' If a report for the same number is already open, a preview just brings that tab forward
        ' instead of building another. A direct print still builds a fresh report from the current
        ' grid data.
        If R.Count > 0 Then
            If isPreview Then
                Dim f = R.ToList()(0)
                MainForm.TabControl1.SelectForm(f)
            Else
                ' Inside this branch isPreview is always False, so only the print path below can
                ' run.
                Dim frm As New ReportForm
                frm.InvoiceType = ReportForm.InvoiceTypes.CustomerPayment
                If Me.InstallmentToolStripMenuItem.Pressed Then
                    frm.InvoiceType = ReportForm.InvoiceTypes.InstallmentCustomerPaymentInvoice
                End If
                frm.ReportPath = ReportFileName
                frm.IsInvoice = True
                ' The print path records the payment number taken from the argument or the edited
                ' object, not the text box value used for the lookup.
                frm.InvoiceNo = CustomerPayFullNo
                ' The layout file defines the report; the in-memory record list replaces its data
                ' source before it is handed to the viewer.
                Dim F As New XtraReport
                F.LoadLayout(ReportFileName)
                F.DataSource = TempList
                frm.DocumentViewer1.DocumentSource = F
                If isPreview Then
                    ShowForm(frm, Nothing)
                    SelectForm(frm)
                Else
                    frm.PrintReport()
                    frm.Dispose()
                End If
            End If

        Else
            ' No matching report is open, so a new one is built. The pressed Installment menu item
            ' switches the invoice type.
            Dim frm As New ReportForm
            frm.InvoiceType = ReportForm.InvoiceTypes.CustomerPayment
            If Me.InstallmentToolStripMenuItem.Pressed Then
                frm.InvoiceType = ReportForm.InvoiceTypes.InstallmentCustomerPaymentInvoice
            End If
            frm.ReportPath = ReportFileName
            frm.IsInvoice = True
            ' A preview keeps the number the lookup above compares; a print keeps the saved payment's
            ' number, which PrintReport counts against.
            frm.InvoiceNo = If(isPreview, InvoiceNo, CustomerPayFullNo)
            ' Same loading as above: layout from file, data from TempList.
            Dim F As New XtraReport
            F.LoadLayout(ReportFileName)
            F.DataSource = TempList
            frm.DocumentViewer1.DocumentSource = F
            ' A preview opens as a main-window tab and is selected. A print is sent immediately
            ' and the form is disposed without being shown.
            If isPreview Then
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                frm.PrintReport()
                frm.Dispose()
            End If
        End If

    End Sub
    ''' <summary>
    ''' On OK, the combo is rebound with the chosen customer and its CustomerNo is then selected.
    ''' That selection can raise SelectedValueChanged, which reloads the grids in Add state.
    ''' </summary>
    Private Sub BrowseCustomerButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowseSupplierButton.Click
        Dim f As New BrowseForm
        f.BrowseType = BrowseForm.BrowseTypes.Customer
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Binding.RebindingCustomerComboBox(f.SelectedObject, SupplierMultiColumnComboBox)
            SupplierMultiColumnComboBox.SelectedValue = CType(f.SelectedObject, Customer).CustomerNo
        End If
        f.Dispose()
    End Sub
    Private Sub CustomerMultiColumnComboBox_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedIndexChanged

    End Sub

    Private Sub CustomerMultiColumnComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        ' Grids are rebuilt only while adding and after loading has finished. This keeps an edited
        ' payment or the initial binding from wiping the rows.
        If _State <> StatusForm.Add Then
            Return
        End If
        If IsFormLoad = False Then
            Return
        End If
        ' All three grids and the down-payment list are cleared even when no customer ends up
        ' selected.
        VDataGridView1.Rows.Clear()
        DPVDataGridView.Rows.Clear()
        VDataGridView2.Rows.Clear()
        _GlobalDP.Clear()
        If SupplierMultiColumnComboBox.SelectedValue IsNot Nothing Then
            Dim cust As Customer = CType(SupplierMultiColumnComboBox.SelectedItem, Customer)

            ' Each default account is copied only when the customer has one; otherwise the current
            ' selection stays.
            If cust.PaymentDiscountAccountNo IsNot Nothing Then
                DiscountAccountMultiColumnComboBox.SelectedValue = cust.PaymentDiscountAccountNo
            End If
            If cust.ForeignExchangeAccountNo IsNot Nothing Then
                RealizeMultiColumnComboBox.SelectedValue = cust.ForeignExchangeAccountNo
            End If
            If cust.FineDiscountAccountNo IsNot Nothing Then
                FineDiscAccountMultiColumnComboBox.SelectedValue = cust.FineDiscountAccountNo
            End If


            ' An invoice with more than one installment expands into one row per installment,
            ' skipping installments with nothing left to pay and no fine left. Each of those rows
            ' then has its fine recalculated. An invoice with one installment gets a single row
            ' with no installment object. For example, three installments with the first fully
            ' settled give two rows.
            Dim vList As List(Of Sales) = SQL.SelectOwingSales(cust.CustomerNo)

            For i As Integer = 0 To vList.Count - 1

                Dim v As Sales = vList(i)
                If v.TotalInstallment > 1 Then
                    ' The filter is built as text, with single quotes doubled inside the sales
                    ' number.
                    Dim d = (CType(SQL, SQLFramework)).SelectTable(Of SalesInstallment)(DbColumns.SalesNo + "='" + Replace(v.SalesNo, "'", "''") + "'", -1, "")
                    For Each c As SalesInstallment In d
                        If c.MustPay = 0 AndAlso c.FineLeft = 0 Then
                            Continue For
                        End If
                        Dim RowIdx = VDataGridView1.Rows.Add()
                        Dim row = VDataGridView1.Rows(RowIdx)
                        UpdateRow(RowIdx, v, c)
                        RecalcDenda(RowIdx)
                    Next
                Else
                    Dim RowIdx = VDataGridView1.Rows.Add()
                    Dim row = VDataGridView1.Rows(RowIdx)
                    UpdateRow(RowIdx, v, Nothing)
                End If

            Next

            ' Only returns for this customer that are pending and not yet processed are listed.
            Dim Ret As List(Of SalesReturn) = (CType(SQL, SQLFramework)).SelectTable(Of SalesReturn)(DbColumns.CustomerNo + "='" + Replace(cust.CustomerNo, "'", "''") + "' AND " + DbColumns.IsPending + "=1 AND " + DbColumns.IsProcess + "=0", -1, "")

            For i As Integer = 0 To Ret.Count - 1
                Dim s As SalesReturn = Ret(i)
                Dim RowIdx = VDataGridView2.Rows.Add()
                Dim row = VDataGridView2.Rows(RowIdx)


                UpdateReturnRow(RowIdx, s)
            Next

            ' Down payments are only collected into _GlobalDP; no DPVDataGridView rows are added
            ' here. The return total is refreshed before CalculateTotal runs.
            Dim PurDPList As List(Of CustomerDownPayment) = (CType(SQL, SQLFramework)).SelectTable(Of CustomerDownPayment)(DbColumns.CustomerNo + "='" + Replace(SupplierMultiColumnComboBox.SelectedValue.ToString, "'", "''") + "'", -1, "")
            _GlobalDP.AddRange(PurDPList)
            CalculateReturn()
            CalculateTotal()

        End If

    End Sub
    ''' <summary>
    ''' Sums DPUsedColumn over all non-new rows, skipping blank cells, and writes the result in the
    ''' decimal format. Print later copies this text box into TotalDP. Rows using 200 and 300 give
    ''' 500.
    ''' </summary>
    Private Sub CalculateDP()
        Dim NewDP As Decimal = 0
        For Each Row As DataGridViewRow In DPVDataGridView.Rows

            If Row.IsNewRow Then
                Continue For
            End If

            If Row.Cells(DPUsedColumn.Index).Value IsNot Nothing Then
                If Row.Cells(DPUsedColumn.Index).Value.ToString.Trim <> "" Then
                    NewDP = NewDP + CDec(Row.Cells(DPUsedColumn.Index).Value)
                End If
            End If
        Next
        DPMultiTypeTextBox.Text = NewDP.ToString(GlobalModule.DecimalFormat)
    End Sub
    ''' <summary>
    ''' Sums the return totals of checked rows only, so unchecking a return drops it from both the
    ''' total and the printout.
    ''' </summary>
    Private Sub CalculateReturn()
        Dim NewReturn As Decimal = 0
        For Each Row As DataGridViewRow In VDataGridView2.Rows

            If Row.IsNewRow Then
                Continue For
            End If

            If CBool(Row.Cells(ReturnDataGridViewCheckBoxColumn.Index).Value) = True Then
                If Row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value IsNot Nothing Then
                    If Row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value.ToString.Trim <> "" Then
                        NewReturn = NewReturn + CDec(Row.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value)
                    End If
                End If
            End If
        Next
        TotalReturnMultiTypeTextBox.Text = NewReturn.ToString(GlobalModule.DecimalFormat)
    End Sub
    ''' <summary>
    ''' A null down payment leaves the row untouched. The used amount starts at the full remaining
    ''' balance, so a new row consumes all of it until edited. The object is kept in Tag for later
    ''' lookups.
    ''' </summary>
    Private Sub UpdateDPRow(ByVal RowIdx As Integer, ByVal PurDP As CustomerDownPayment)
        Dim pdp As CustomerDownPayment = PurDP
        If pdp IsNot Nothing Then
            Dim Row As DataGridViewRow = DPVDataGridView.Rows(RowIdx)
            Row.Cells(DPIDColumn.Index).Value = pdp.CustomerDownPaymentID
            Row.Cells(DPNoColumn.Index).Value = pdp.CustomerDownPaymentNo
            Row.Cells(DPDateColumn.Index).Value = pdp.DownPaymentDate.ToString(MySettings.DateFormat)
            Row.Cells(DPAmountColumn.Index).Value = pdp.TotalDP.ToString(GlobalModule.DecimalFormat)
            Row.Cells(DPLeftColumn.Index).Value = pdp.DPLeft.ToString(GlobalModule.DecimalFormat)
            Row.Cells(DPUsedColumn.Index).Value = pdp.DPLeft.ToString(GlobalModule.DecimalFormat)
            Row.Tag = pdp
        End If

    End Sub

    Private Sub VDataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles VDataGridView1.CellBeginEdit

    End Sub

End Class
