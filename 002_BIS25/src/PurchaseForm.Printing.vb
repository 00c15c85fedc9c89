' Handles grid row events, printing and saving for a purchase entry form. Print turns the form
' into one flat list of PrintPurchaseInvoice records: one per item row, then one per expense row
' that is not marked both apply-to-item and apply-to-supplier. It copies the header controls into
' every record, loads a .repx layout from the report folder, and either shows a ReportForm or
' prints it. SaveAndPay commits grid edits, checks the header and rows, and builds the purchase,
' details, serials, combinations, down payments and expenses. It may ask PaidForm for a payment,
' saves through the stored-procedure calls (delete then save when editing), and can then call
' Print with the saved number. _State decides between adding and editing, and _SelectedDP holds
' the down payment numbers already placed in the DP grid.
Imports BISFramework.Presentation
Imports BISFramework.ModuleEntity
Imports BISFramework.Kernel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.Windows.Forms

Partial Public Class PurchaseForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Only a button click in the account-ID column opens the account browser; button clicks in
    ''' other expense columns do nothing here.
    ''' </summary>
    Private Sub ExpenseVDataGridView_TextBoxButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles ExpenseVDataGridView.TextBoxButtonClicked
        If e.ColumnIndex = AccountIDColumn.Index Then
            Dim t As New BrowseForm
            t.BrowseType = BrowseForm.BrowseTypes.Account
            If t.ShowDialog() = DialogResult.OK Then
                ' Ending the edit first commits whatever is in the editing control, so
                ' UpdateExpenseRow works on committed cell values; the two dirty notifications
                ' bracket the row update.
                Me.ExpenseVDataGridView.EndEdit()
                Me.ExpenseVDataGridView.NotifyCurrentCellDirty(True)
                UpdateExpenseRow(e.RowIndex, t.SelectedObject)
                Me.ExpenseVDataGridView.NotifyCurrentCellDirty(False)
            End If
            ' The browser is disposed whether or not an account was chosen, because a form shown
            ' with ShowDialog is not disposed when it closes.
            t.Dispose()
        End If
    End Sub

    Private Sub RateMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles RateMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Removing item rows changes the sums, so the totals are recalculated after every removal,
    ''' including removals done in code.
    ''' </summary>
    Private Sub VDataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' With confirmation on, answering No cancels the delete and keeps the DP number reserved.
    ''' Otherwise the DP number in the row being deleted is removed from _SelectedDP so
    ''' it can be chosen again.
    ''' </summary>
    Private Sub DPVDataGridView_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DPVDataGridView.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            Else
                ' A DP row whose number cell is empty has nothing reserved, so _SelectedDP is left
                ' as it is.
                If e.Row.Cells(DPNoColumn.Index).Value IsNot Nothing Then
                    _SelectedDP.Remove(e.Row.Cells(DPNoColumn.Index).Value.ToString)
                End If
            End If
        ElseIf e.Row.Cells(DPNoColumn.Index).Value IsNot Nothing Then
            _SelectedDP.Remove(e.Row.Cells(DPNoColumn.Index).Value.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Expense rows reserve nothing, so only the optional confirmation applies before deleting one.
    ''' </summary>
    Private Sub ExpenseVDataGridView_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles ExpenseVDataGridView.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Purchase names the purchase to look up; without it the edited object's PurchaseNo is used,
    ''' and with neither the lookup runs with an empty string. InvoiceFileName replaces the default
    ''' layout file.
    ''' </summary>
    Public Sub Print(ByVal isPreview As Boolean, Optional ByVal Purchase As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)
        Dim purchaseName As String = ""
        If Purchase IsNot Nothing Then
            purchaseName = Purchase
        ElseIf _EditedObject IsNot Nothing Then
            purchaseName = _EditedObject.PurchaseNo
        End If

        Dim obj As Purchase
        ' obj serves only for the reprint check and to copy TotalPrint into each record; it is
        ' Nothing for a purchase that is not stored yet.
        obj = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, purchaseName)

        If Not isPreview Then
            ' With the print-indicator module present, a stored purchase that has been printed
            ' before (TotalPrint above 0) cannot be printed again; preview skips this check.
            If SQL.HasOtherModule(Query.OtherModuleItemTypes.PrintInvoiceSalesIndicator) Then
                If obj IsNot Nothing Then
                    If obj.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(obj.PurchaseID)
                        Return
                    End If
                End If
            End If
        End If

        ' Each record repeats the header values because the layout binds to this single flat list
        ' instead of a header and detail pair.
        Dim list As New List(Of PrintPurchaseInvoice)
        For Each Row As DataGridViewRow In VDataGridView1.Rows
            If Row.IsNewRow Then Continue For
            Dim inf As New PrintPurchaseInvoice
            ' RowIndex keeps the item's grid position; expense records continue the count from
            ' RowCount further down.
            inf.RowIndex = Row.Index
            inf.Username = SQL.LoginUser.UserName
            If Row.Cells(DiscountColumn.Index).Value Is Nothing Then
                inf.ItemsDiscount = ""
            Else
                inf.ItemsDiscount = Row.Cells(DiscountColumn.Index).Value.ToString
            End If
            ' An empty header discount becomes the text "0", while an empty DiscountValue becomes
            ' the number 0, so the two fall back to different types.
            If DiscountMultiTypeTextBox.Text.Trim = "" Then
                inf.Discount = "0"
            Else
                inf.Discount = DiscountMultiTypeTextBox.Text.Trim
            End If
            If DiscountValueMultiTypeTextBox.Text.Trim = "" Then
                inf.DiscountValue = 0
            Else
                inf.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
            End If
            inf.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal

            ' A missing cell and a blank cell both give 0 before CDec is tried; the same pattern
            ' repeats for subtotal and quantity.
            If Row.Cells(PriceColumn.Index).Value Is Nothing Then
                inf.Price = 0
            Else
                If Row.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                    inf.Price = 0
                Else
                    inf.Price = CDec(Row.Cells(PriceColumn.Index).Value)
                End If

            End If

            If Row.Cells(SubTotalColumn.Index).Value Is Nothing Then
                inf.ItemsTotal = 0
            Else
                If Row.Cells(SubTotalColumn.Index).Value.ToString.Trim = "" Then
                    inf.ItemsTotal = 0
                Else
                    inf.ItemsTotal = CDec(Row.Cells(SubTotalColumn.Index).Value)
                End If
            End If

            inf.Description = DescriptionMultiTypeTextBox.Text

            If Row.Cells(ProductNameColumn.Index).Value Is Nothing Then
                inf.ProductName = ""
            Else
                If Row.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    inf.ProductName = ""
                Else
                    inf.ProductName = Row.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If

            inf.SupplierName = SupplierMultiColumnComboBox.Text
            ' OtherDescription is read from the cell's Tag, not its Value, so it stays unset
            ' unless something stored a tag on that cell.
            If Not Row.Cells(DescriptionColumn.Index).Tag Is Nothing Then
                inf.OtherDescription = Row.Cells(DescriptionColumn.Index).Tag.ToString
            End If
            If Row.Cells(ProductIDColumn.Index).Value Is Nothing Then
                inf.ProductNo = ""
            Else
                If Row.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                    inf.ProductNo = ""
                Else
                    inf.ProductNo = Row.Cells(ProductIDColumn.Index).Value.ToString
                End If

            End If

            inf.InvoiceNo = InvoiceNoMultiTypeTextBox.Text

            If TaxMultiTypeTextBox.Text.Trim = "" Then
                inf.Tax = 0
            Else
                inf.Tax = TaxMultiTypeTextBox.TextToDecimal
            End If

            If TaxValueMultiTypeTextBox.Text.Trim = "" Then
                inf.TaxValue = 0
            Else
                inf.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
            End If

            If Row.Cells(QtyColumn.Index).Value Is Nothing Then
                inf.Qty = 0
            Else
                If Row.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                    inf.Qty = 0
                Else
                    inf.Qty = CDec(Row.Cells(QtyColumn.Index).Value)
                End If
            End If

            If Row.Cells(UnitColumn.Index).Value Is Nothing Then
                inf.UnitName = ""
            Else
                If Row.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    inf.UnitName = ""
                Else
                    inf.UnitName = Row.Cells(UnitColumn.Index).Value.ToString
                End If
            End If

            ' The layout receives the taxable flag as the letter T or F; an empty cell goes
            ' through CBool(Nothing), which is False, and so gives F.
            If CBool(Row.Cells(IsTaxableColumn.Index).Value) = False Then
                inf.IsTax = "F"
            Else
                inf.IsTax = "T"
            End If

            ' From here on the fields come from header controls and are the same in every record.
            inf.Subtotal = SubTotalMultiTypeTextBox.TextToDecimal
            inf.PurchaseDate = PurchaseDateTimePicker.Value
            inf.PurchaseID = PurchaseNoMultiTypeTextBox.Text
            inf.TermNo = TermsMultiColumnComboBox.Text
            inf.ShippingTypeName = FOBMultiColumnComboBox.Text
            inf.ShipmentNo = ShipViaMultiColumnComboBox.Text
            inf.ShipDate = ShipDateDateTimePicker.Value
            inf.DP = DPMultiTypeTextBox.TextToDecimal
            inf.Rate = RateMultiTypeTextBox.TextToDecimal
            inf.CurrencyConvertion = CurrencyMultiColumnComboBox.Text

            If obj IsNot Nothing Then
                inf.TotalPrint = obj.TotalPrint
            End If
            ' The serial IDs are joined with three trailing spaces each; for example, serials A
            ' and B give "A   B   ".
            If Row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                Dim ProductSerialNumber As List(Of ProductSerialNumberInherit) = CType(Row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                For Each PSN In ProductSerialNumber
                    inf.SerialNumber &= PSN.ProductSerialNumberID & "   "
                Next
            End If

            ' When no company profile is loaded, the company fields are left unset and the layout
            ' shows them empty.
            If SQL.TheCompanyProfile IsNot Nothing Then
                inf.CompanyName = SQL.TheCompanyProfile.CompanyName
                inf.CompanyPhoneNumber1 = SQL.TheCompanyProfile.FirstPhoneNumber
                inf.CompanyAddress = SQL.TheCompanyProfile.Address
                inf.Fax = SQL.TheCompanyProfile.FirstFaxNumber
            End If

            list.Add(inf)
        Next
        ' Expense records continue the index after the items; with 3 item records the first
        ' expense gets RowIndex 3, the next 4.
        Dim RowCount As Integer = list.Count
        For Each Row As DataGridViewRow In ExpenseVDataGridView.Rows
            If Row.IsNewRow Then Continue For
            ' Rows marked both apply-to-item and apply-to-supplier are costing rows, which
            ' SaveAndPay folds into item cost, so they get no line on the invoice.
            If CBool(Row.Cells(IsApplyToItemColumn.Index).Value) AndAlso CBool(Row.Cells(IsApplyToSupplierColumn.Index).Value) Then Continue For

            Dim inf As New PrintPurchaseInvoice
            inf.RowIndex = RowCount
            If SQL.TheCompanyProfile IsNot Nothing Then
                inf.CompanyName = SQL.TheCompanyProfile.CompanyName
                inf.CompanyPhoneNumber1 = SQL.TheCompanyProfile.FirstPhoneNumber
                inf.CompanyAddress = SQL.TheCompanyProfile.Address
                inf.Fax = SQL.TheCompanyProfile.FirstFaxNumber
            End If
            inf.Username = SQL.LoginUser.UserName
            inf.Subtotal = SubTotalMultiTypeTextBox.TextToDecimal
            inf.PurchaseDate = PurchaseDateTimePicker.Value
            inf.PurchaseID = PurchaseNoMultiTypeTextBox.Text
            inf.TermNo = TermsMultiColumnComboBox.Text
            inf.ShippingTypeName = FOBMultiColumnComboBox.Text
            inf.ShipmentNo = ShipViaMultiColumnComboBox.Text
            inf.ShipDate = ShipDateDateTimePicker.Value
            inf.DP = DPMultiTypeTextBox.TextToDecimal
            inf.Rate = RateMultiTypeTextBox.TextToDecimal
            inf.CurrencyConvertion = CurrencyMultiColumnComboBox.Text

            inf.SupplierName = SupplierMultiColumnComboBox.Text
            inf.Description = DescriptionMultiTypeTextBox.Text
            If obj IsNot Nothing Then
                inf.TotalPrint = obj.TotalPrint
            End If

            ' An expense record reuses ProductNo, ProductName and ItemsTotal for the account
            ' number, account name and amount, so the layout prints it like an item line.
            If Not Row.Cells(AccountNoColumn.Index).Value Is Nothing Then
                inf.ProductNo = CStr(Row.Cells(AccountIDColumn.Index).Value)
            End If
            If Not Row.Cells(ExpenseAmountColumn.Index).Value Is Nothing Then
                inf.ItemsTotal = CDec(Row.Cells(ExpenseAmountColumn.Index).Value)
            End If
            If Not Row.Cells(AccountNameColumn.Index).Value Is Nothing Then
                inf.ProductName = CStr(Row.Cells(AccountNameColumn.Index).Value)
            End If
            list.Add(inf)
            RowCount += 1
        Next

        Dim ReportName As String = ""
        If DefaultPurchaseInvoice IsNot Nothing Then
            ReportName = DefaultPurchaseInvoice.FileName
        End If

        ' The default layout name gets .repx appended when it lacks it, and the case-insensitive
        ' InStr keeps "Inv.REPX" as it is. The file must exist in the report folder, or the method
        ' stops with a message.
        If InvoiceFileName Is Nothing Then

            If InStr(ReportName, ".repx", CompareMethod.Text) <= 0 Then
                ReportName &= ".repx"
            End If
            ReportName = MySettings.ReportFolder & "\" & ReportName

            If Not My.Computer.FileSystem.FileExists(ReportName) Then
                MsgBox("Laporan tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
                Exit Sub
            End If
        Else
            ' An explicit file name is handled the same way; for example, "Inv" becomes
            ' ReportFolder\Inv.repx.
            ReportName = MySettings.ReportFolder & "\" & InvoiceFileName
            If InStr(InvoiceFileName, ".repx", CompareMethod.Text) <= 0 Then
                ReportName &= ".repx"
            End If
            If Not My.Computer.FileSystem.FileExists(ReportName) Then
                MsgBox("Laporan tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
                Exit Sub
            End If
        End If


        Dim TheReportForm As ReportForm

        ' An open ReportForm is matched by purchase number: the edited object's PurchaseNo, or the
        ' text box for a new entry.
        Dim TempPurchaseNo As String = PurchaseNoMultiTypeTextBox.Text
        If _EditedObject IsNot Nothing Then
            TempPurchaseNo = _EditedObject.PurchaseNo
        End If
        Dim cReportform = From v As ReportForm In My.Application.OpenForms.OfType(Of ReportForm)() Where v.InvoiceNo = TempPurchaseNo
        ' When a viewer for this purchase is already open, preview only brings that tab forward
        ' with its existing content, while printing builds a separate form.
        If cReportform.Count > 0 Then
            If isPreview Then

                TheReportForm = cReportform.ToList(0)
                MainForm.TabControl1.SelectForm(TheReportForm)
            Else
                TheReportForm = New ReportForm
                TheReportForm.InvoiceType = ReportForm.InvoiceTypes.Purchase
                TheReportForm.IsInvoice = True


                TheReportForm.InvoiceNo = purchaseName
                TheReportForm.ReportPath = ReportName

                ' The layout is loaded from the chosen path and bound to the in-memory list built
                ' above.
                Dim TheReport As New DevExpress.XtraReports.UI.XtraReport
                TheReport.LoadLayout(ReportName)
                TheReport.DataSource = list


                TheReportForm.DocumentViewer1.DocumentSource = TheReport

                If isPreview Then
                    ShowForm(TheReportForm)
                    BISGlobalFunction.SelectForm(TheReportForm)
                Else
                    ' A printed form is disposed right after printing, while a previewed one stays
                    ' open as a tab.
                    TheReportForm.PrintReport()
                    TheReportForm.Dispose()
                End If
            End If
        Else
            TheReportForm = New ReportForm
            TheReportForm.InvoiceType = ReportForm.InvoiceTypes.Purchase
            TheReportForm.IsInvoice = True


            TheReportForm.InvoiceNo = purchaseName
            TheReportForm.ReportPath = ReportName

            Dim TheReport As New DevExpress.XtraReports.UI.XtraReport
            TheReport.LoadLayout(ReportName)
            TheReport.DataSource = list


            TheReportForm.DocumentViewer1.DocumentSource = TheReport

            If isPreview Then
                ShowForm(TheReportForm)
                BISGlobalFunction.SelectForm(TheReportForm)
            Else
                ' Same ending as the branch above: preview keeps the form as a tab, and printing
                ' disposes it once PrintReport returns.
                TheReportForm.PrintReport()
                TheReportForm.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the last purchase line and the product's last purchase price in DescriptionLabel. With
    ''' no history value the purchase line is skipped and the price is still shown.
    ''' </summary>
    Private Sub ShowInfo(ByVal RowIndex As Integer)

        ' The text is built up step by step so that the catch can still show the lines built
        ' before a failure.
        Dim text As String = ""
        Try
            If VDataGridView1.Rows(RowIndex).Cells(PurchaseHistoryColumn.Index).Value IsNot Nothing Then
                ' The history cell holds a DataRow whose supplier name, purchase date and price
                ' columns make up the first line, with the date and price formatted by the app's
                ' settings.
                Dim dr As DataRow = VDataGridView1.Rows(RowIndex).Cells(PurchaseHistoryColumn.Index).Value
                text &= " Beli Trkhr: " & dr(DbColumns.SupplierName).ToString & " " & CDate(dr(DbColumns.PurchaseDate)).ToString(MySettings.DateFormat) & " " & CDec(dr(DbColumns.Price)).ToString(DecimalFormat) & vbNewLine

            End If


            ' The product object stored in the ID cell's Tag supplies the last purchase price for
            ' the second line.
            Dim TheProduct As Product = VDataGridView1.Rows(RowIndex).Cells(ProductIDColumn.Index).Tag
            If TheProduct IsNot Nothing Then
                text &= " HB: " & TheProduct.LastPurchasePrice.ToString(DecimalFormat) & vbNewLine
            End If

            DescriptionLabel.Text = text

        Catch ex As Exception
            DescriptionLabel.Text = text
        End Try
    End Sub

    Private Sub SplitButton1_Click(sender As Object, e As EventArgs) Handles SplitButton1.Click

    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' Saves without asking for payment, without printing, and without offering a new entry.
        SaveAndPay(False, False, False)
    End Sub

    Private Sub PaidButton_Click(sender As Object, e As EventArgs) Handles PaidButton.Click
        ' Same save, but PaidForm first asks for the account and the amount paid now.
        SaveAndPay(True, False, False)
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click


        ' While the split drop-down is open, the preview item runs Print only if it has no
        ' submenu, so opening its submenu does not also start a preview.
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
        Else
            Print(True)
        End If
    End Sub

    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        ' SplitExpand records whether the split button's drop-down is open, which the preview
        ' click reads.
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        ' Saves, then prints the saved purchase using the number it was saved under.
        SaveAndPay(False, False, True)
    End Sub

    ''' <summary>
    ''' Checks and saves the purchase with its lines, serial numbers, combinations, down payments and
    ''' expenses. IsPay first asks in PaidForm for the cash or bank account and the amount paid now.
    ''' A new purchase takes a fresh number; an edited one is deleted and saved again in one posting.
    ''' IsNext offers a new entry afterwards, IsPrint prints the saved purchase.
    ''' </summary>
    Public Sub SaveAndPay(ByVal IsPay As Boolean, ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Pending grid edits are committed first, so the rows read below hold what the user typed
        ' and not the previous values.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        DPVDataGridView.EndEdit()
        ExpenseVDataGridView.EndEdit()
        ' A form in View or None state is not in an editing state, so nothing is checked or saved.
        If _State = StatusForm.View Or _State = StatusForm.None Then Exit Sub
        If PurchaseNoMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowInputPurchaseNoWarning()
            PurchaseNoMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowSupplierWarning()
            SupplierMultiColumnComboBox.Focus()
            Exit Sub
        End If
        If APAccountMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowAPAccountNoWarning()
            APAccountMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim item As New Purchase
        If _State = StatusForm.Add Then
            ' When adding, a PurchaseID that is already taken can be swapped for a generated one
            ' after confirmation; otherwise the save stops.
            If SQL.CheckCode(DbTable.Purchase, DbColumns.PurchaseID, PurchaseNoMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Purchase, DbColumns.PurchaseID, PrimaryColumns.StrPurchaseNo)
                Else
                    PurchaseNoMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' PurchaseNo is the internal key and is generated separately from the PurchaseID the
            ' user sees; details, expenses and serials all hang from it.
            item.PurchaseNo = SQL.GenerateNo(DbTable.Purchase, DbColumns.PurchaseNo, PrimaryColumns.StrPurchaseNo, 10)
            item.CreatedBy = SQL.LoginUser.UserName
            item.CreatedOn = Now
        Else
            ' When editing, the stored record is reloaded. If it has gone, the user may save it
            ' again as a new one under the same PurchaseNo, and Status is switched to Add.
            Dim cur As Purchase = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, _EditedObject.PurchaseNo, "")
            If cur Is Nothing Then
                If MessageBox.ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                item.PurchaseNo = _EditedObject.PurchaseNo
                item.CreatedBy = SQL.LoginUser.UserName
                item.CreatedOn = Now
            Else
                ' _EditedObject becomes a clone of the stored record for the later delete, while
                ' item is the reloaded object itself and takes the new values.
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(cur), Purchase)
                item = cur
            End If
            ' The visible ID may be changed (compared without regard to case) only if the new one
            ' is not in use.
            If _EditedObject.PurchaseID.ToUpper <> PurchaseNoMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.Purchase, DbColumns.PurchaseID, PurchaseNoMultiTypeTextBox.Text) Then
                MessageBox.ShowIDHasBeenUsed()
                PurchaseNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        item.PurchaseID = PurchaseNoMultiTypeTextBox.Text
        item.PurchaseDate = PurchaseDateTimePicker.Value
        item.SupplierNo = SupplierMultiColumnComboBox.SelectedValue.ToString
        item.InvoiceNo = InvoiceNoMultiTypeTextBox.Text
        item.APAccountNo = APAccountMultiColumnComboBox.SelectedValue.ToString
        item.OtherAccountNo = If(OtherAccountNoMultiColumnComboBox.SelectedValue Is Nothing, Nothing, OtherAccountNoMultiColumnComboBox.SelectedValue.ToString)
        item.RealizeAccountNo = If(RealizeAccountMultiColumnComboBox.SelectedValue Is Nothing, Nothing, RealizeAccountMultiColumnComboBox.SelectedValue.ToString)
        item.FreightAccountNo = If(FreightMultiColumnComboBox.SelectedValue Is Nothing, Nothing, FreightMultiColumnComboBox.SelectedValue.ToString)
        ' A blank or zero rate is saved as 1, so the purchase is stored at face value.
        item.CurrencyConvertion = If(RateMultiTypeTextBox.Text.Trim = "" OrElse RateMultiTypeTextBox.TextToDecimal = 0, 1D, RateMultiTypeTextBox.TextToDecimal)
        ' CByte converts the term number, so a value above 255 raises an OverflowException.
        If TermsMultiColumnComboBox.SelectedValue IsNot Nothing Then item.TermNo = CByte(TermsMultiColumnComboBox.SelectedValue)
        ' Without a matching term, the due date is the purchase date itself; .Date drops the time
        ' part in both cases.
        Dim term As Term = SQL.SelectObject(Of Term)(DbColumns.TermNo, item.TermNo, "")
        ' The due date is the purchase date plus the term's days, as the supplier payment reads it.
        item.DueDate = If(term Is Nothing, item.PurchaseDate.Date, item.PurchaseDate.Date.AddDays(term.PaidWithin))
        item.ShippingTypeNo = If(FOBMultiColumnComboBox.SelectedValue Is Nothing, CType(Nothing, Integer?), CInt(FOBMultiColumnComboBox.SelectedValue))
        item.ShipmentNo = If(ShipViaMultiColumnComboBox.SelectedValue Is Nothing, CType(Nothing, Integer?), CInt(ShipViaMultiColumnComboBox.SelectedValue))
        item.ShipDate = ShipDateDateTimePicker.Value
        item.Discount = DiscountMultiTypeTextBox.Text
        item.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
        item.SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
        item.TotalExpense = TotalExpenseMultiTypeTextBox.TextToDecimal
        item.TotalShippingCost = TotalShippingCostMultiTypeTextBox.TextToDecimal
        item.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
        item.DP = DPMultiTypeTextBox.TextToDecimal
        item.IsTaxable = IsTaxableCheckBox.Checked
        Dim supplier As Supplier = TryCast(SupplierMultiColumnComboBox.SelectedItem, Supplier)
        ' Tax is kept only when the header is taxable and the chosen supplier has a TaxNo.
        ' Otherwise every tax field is cleared and IsTaxable is forced to False, which also makes
        ' each detail non-taxable below.
        If item.IsTaxable AndAlso supplier IsNot Nothing AndAlso supplier.TaxNo IsNot Nothing Then
            item.TaxNo = supplier.TaxNo
            item.PercentageTax = TaxMultiTypeTextBox.TextToDecimal
            item.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
        Else
            item.IsTaxable = False
            item.TaxNo = Nothing
            item.PercentageTax = Nothing
            item.TaxValue = Nothing
        End If
        item.IsUpdateQtyReceived = IsUpdateQtyShippedCheckBox.Checked
        item.Description = DescriptionMultiTypeTextBox.Text
        item.KodeFakturPajak = KodeFakturPajakMultiTypeTextBox.Text
        item.FakturPajakNo = NoFakturPajakMultiTypeTextBox.Text
        ' The tax invoice date is saved only when the picker's checkbox is ticked; otherwise it is
        ' stored as null.
        item.FakturPajakDate = If(FakturPajakDateTimePicker.Checked, FakturPajakDateTimePicker.Value, CType(Nothing, Date?))
        If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then item.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
        item.HasValidate = ValidateCheckBox.Checked
        ' While validated, the validating user and time are stamped again on every save.
        item.ValidateBy = If(item.HasValidate, SQL.LoginUser.UserName, Nothing)
        item.ValidateOn = If(item.HasValidate, Now, CType(Nothing, Date?))
        item.UpdateBy = SQL.LoginUser.UserName
        item.UpdateOn = Now

        Dim details As New List(Of PurchaseDetail)
        Dim serials As New List(Of ProductSerialNumberInherit)
        Dim combinations As New List(Of PurchaseDetailCombination)
        For Each row As DataGridViewRow In VDataGridView1.Rows
            ' Rows without a product number are skipped silently; every other row needs a numeric
            ' quantity above zero, or the whole save stops.
            If row.IsNewRow OrElse row.Cells(ProductNoColumn.Index).Value Is Nothing Then Continue For
            If Not IsNumeric(row.Cells(QtyColumn.Index).Value) Then
                MessageBox.ShowQtyWarning()
                Exit Sub
            ElseIf CDec(row.Cells(QtyColumn.Index).Value) <= 0 Then
                MessageBox.ShowQtyNegativeWarning()
                Exit Sub
            End If
            ' A warehouse is required only where the warehouse cell is editable.
            If row.Cells(WarehouseColumn.Index).Value Is Nothing AndAlso Not row.Cells(WarehouseColumn.Index).ReadOnly Then
                MessageBox.ShowSelectWarehouseWarning()
                Exit Sub
            End If
            Dim d As New PurchaseDetail
            ' Detail numbers count only the rows kept; for example, a purchase numbered P gets
            ' P-0001, P-0002 even if a blank row sits between them.
            d.PurchaseDetailNo = item.PurchaseNo & "-" & (details.Count + 1).ToString("0000")
            d.PurchaseNo = item.PurchaseNo
            d.ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString
            d.ProductName = If(row.Cells(ProductNameColumn.Index).Value Is Nothing, "", row.Cells(ProductNameColumn.Index).Value.ToString)
            d.Qty = CDec(row.Cells(QtyColumn.Index).Value)
            d.QtyReturn = If(IsNumeric(row.Cells(QtyReturnColumn.Index).Value), CDec(row.Cells(QtyReturnColumn.Index).Value), 0D)
            d.UnitName = If(row.Cells(UnitColumn.Index).Value Is Nothing, "", row.Cells(UnitColumn.Index).Value.ToString)
            d.Price = If(IsNumeric(row.Cells(PriceColumn.Index).Value), CDec(row.Cells(PriceColumn.Index).Value), 0D)
            d.Discount = If(row.Cells(DiscountColumn.Index).Value Is Nothing, "", row.Cells(DiscountColumn.Index).Value.ToString)
            d.DiscountValue = If(IsNumeric(row.Cells(DiscountValueColumn.Index).Value), CDec(row.Cells(DiscountValueColumn.Index).Value), 0D)
            d.Total = If(IsNumeric(row.Cells(SubTotalColumn.Index).Value), CDec(row.Cells(SubTotalColumn.Index).Value), 0D)
            ' A detail is taxable only when both the header and the row are taxable.
            d.IsTaxable = item.IsTaxable AndAlso CBool(row.Cells(IsTaxableColumn.Index).Value)
            d.WarehouseNo = If(row.Cells(WarehouseColumn.Index).Value Is Nothing, Nothing, row.Cells(WarehouseColumn.Index).Value.ToString)
            d.Weight = If(IsNumeric(row.Cells(WeightColumn.Index).Value), CDec(row.Cells(WeightColumn.Index).Value), 0D)
            d.ShippingCost = If(IsNumeric(row.Cells(ShippingCostColumn.Index).Value), CDec(row.Cells(ShippingCostColumn.Index).Value), 0D)
            d.TotalShippingCost = If(IsNumeric(row.Cells(TotalShippingCostColumn.Index).Value), CDec(row.Cells(TotalShippingCostColumn.Index).Value), 0D)
            d.IsApplyToItem = CBool(row.Cells(IsShippingCostApplyToItemColumn.Index).Value)
            d.IsApplyToSupplier = CBool(row.Cells(IsShippingCostApplyToSupplierColumn.Index).Value)
            d.Description = If(row.Cells(DescriptionColumn.Index).Value Is Nothing, Nothing, row.Cells(DescriptionColumn.Index).Value.ToString)
            ' Purchase order and receipt links are stored only when their number cell is not
            ' blank; the detail-number cells are read without a check.
            If row.Cells(PurchaseOrderNoColumn.Index).Value IsNot Nothing AndAlso row.Cells(PurchaseOrderNoColumn.Index).Value.ToString.Trim <> "" Then
                d.PurchaseOrderNo = row.Cells(PurchaseOrderNoColumn.Index).Value.ToString
                d.PurchaseOrderDetailNo = CStr(row.Cells(PurchaseOrderDetailNoColumn.Index).Value)
            End If
            If row.Cells(RINoColumn.Index).Value IsNot Nothing AndAlso row.Cells(RINoColumn.Index).Value.ToString.Trim <> "" Then
                d.ReceiptNo = row.Cells(RINoColumn.Index).Value.ToString
                d.ReceiptDetailNo = CStr(row.Cells(RIDetailNoColumn.Index).Value)
            End If
            Dim p As Product = TryCast(row.Cells(ProductIDColumn.Index).Tag, Product)
            If p IsNot Nothing AndAlso row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                ' A Combination product expects a DataTable tag, and each of its rows becomes a
                ' combination with its quantity. Other controlled products expect a serial list,
                ' whose entries are stamped with this detail and purchase. NoControl products, and
                ' tags of another type, store neither.
                If p.ProductControlTypeNo = EnumProductControlType.Combination AndAlso TypeOf row.Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                    For Each r As DataRow In CType(row.Cells(SerialNumberColumn.Index).Tag, DataTable).Rows
                        combinations.Add(New PurchaseDetailCombination With {.PurchaseNo = item.PurchaseNo, .PurchaseDetailNo = d.PurchaseDetailNo,
                                                                             .CombinationNo = CLng(r(DbColumns.CombinationNo)), .Qty = CDec(r(DbColumns.Qty))})
                    Next
                ElseIf p.ProductControlTypeNo <> EnumProductControlType.NoControl AndAlso TypeOf row.Cells(SerialNumberColumn.Index).Tag Is List(Of ProductSerialNumberInherit) Then
                    For Each sn In CType(row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        sn.DetailNo = d.PurchaseDetailNo
                        sn.RefNo = item.PurchaseNo
                        serials.Add(sn)
                    Next
                End If
            End If
            details.Add(d)
        Next
        ' With no usable item row there is nothing to post, so the save stops before any database
        ' call.
        If details.Count = 0 Then
            MessageBox.ShowPurchaseDetailWarning()
            Exit Sub
        End If

        Dim downpayments As New List(Of PurchaseDownPayment)
        For Each row As DataGridViewRow In DPVDataGridView.Rows
            If row.IsNewRow OrElse row.Cells(DPNoColumn.Index).Value Is Nothing Then Continue For
            ' DPUsed and DPInput are both set to the amount in the used column; a blank cell
            ' counts as 0.
            Dim used As Decimal = If(IsNumeric(row.Cells(DPUsedColumn.Index).Value), CDec(row.Cells(DPUsedColumn.Index).Value), 0D)
            downpayments.Add(New PurchaseDownPayment With {.PurchaseNo = item.PurchaseNo, .SupplierDownPaymentNo = row.Cells(DPNoColumn.Index).Value.ToString, .DPUsed = used, .DPInput = used})
        Next
        Dim expenses As New List(Of PurchaseExpense)
        For Each row As DataGridViewRow In ExpenseVDataGridView.Rows
            If row.IsNewRow OrElse row.Cells(AccountNoColumn.Index).Value Is Nothing Then Continue For
            Dim amount As Decimal = If(IsNumeric(row.Cells(ExpenseAmountColumn.Index).Value), CDec(row.Cells(ExpenseAmountColumn.Index).Value), 0D)
            ' The flags decide the expense kind: item only gives misc expense with TypeExpense
            ' Expense, both flags give costing, and supplier only or neither gives neither.
            ' Numbers follow the detail scheme, for example P-0001.
            Dim toItem As Boolean = CBool(row.Cells(IsApplyToItemColumn.Index).Value), toSupplier As Boolean = CBool(row.Cells(IsApplyToSupplierColumn.Index).Value)
            ' The purchase journal (CreatePurchaseAccountHistory) posts TotalPrice: misc expense (to items only) and costing
            ' (both flags, which the grand total leaves out and the journal adds to the payable) go into the items, as
            ' TypeExpense Expense and both flags do in the cost repost; other rows, in the grand total, go to their own
            ' account. None is DiskonExpense, which the journal would add to the payable a second time.
            expenses.Add(New PurchaseExpense With {.PurchaseExpenseNo = item.PurchaseNo & "-" & (expenses.Count + 1).ToString("0000"), .PurchaseNo = item.PurchaseNo,
                                                   .AccountNo = row.Cells(AccountNoColumn.Index).Value.ToString,
                                                   .Amount = amount, .TotalPrice = amount,
                                                   .IsApplyToItem = toItem, .IsApplyToSupplier = toSupplier,
                                                   .IsMiscExpense = toItem AndAlso Not toSupplier, .IsCosting = toItem AndAlso toSupplier,
                                                   .TypeExpense = If(toItem AndAlso Not toSupplier, Query.EnumTypeExpense.Expense, 0)})
        Next

        ' Paying now records the cash or bank account and the amount; what is left stays owed.
        If IsPay Then
            Dim paid As New PaidForm
            ' PaidForm opens with the remaining amount; for example, a grand total of 1,000 with a
            ' DP of 300 shows 700, which the user may change. Cancelling stops the save.
            paid.CategoryNameMultiTypeTextBox.Text = (item.GrandTotal - item.DP).ToString(DecimalFormat)
            If paid.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                paid.Dispose()
                Exit Sub
            End If
            item.BankAccountNo = paid.APAccountMultiColumnComboBox.SelectedValue.ToString
            item.CardNo = paid.CardNoMultiTypeTextBox.Text
            item.PaidAmount = paid.CategoryNameMultiTypeTextBox.TextToDecimal
            paid.Dispose()
        End If
        ' Without IsPay, PaidAmount keeps whatever item already holds, which is the stored value
        ' when editing.
        item.TotalPaid = item.PaidAmount
        ' For example, a grand total of 1,000 less a DP of 300, a payment of 700 and no returns
        ' leaves 0 to pay.
        item.MustPay = item.GrandTotal - item.DP - item.PaidAmount - item.TotalReturn

        ' The same oldxml and refs are handed to the delete call and then to the save call.
        Dim oldxml As XElement = Nothing
        Dim refs As New List(Of RefProcess)
        Dim result As Boolean
        If _State = StatusForm.Add Then
            result = SQL.SavePurchaseWithSP(item, details, serials, combinations, downpayments, expenses, refs, oldxml, True)
        Else
            ' AndAlso runs the save only after the delete succeeds; the delete works on the clone
            ' from the reload, and both run with the final flag False, unlike the add path.
            result = SQL.DeletePurchaseWithSP(New List(Of Purchase) From {_EditedObject}, details, refs, oldxml, False) AndAlso
                     SQL.SavePurchaseWithSP(item, details, serials, combinations, downpayments, expenses, refs, oldxml, False)
        End If
        If Not result Then
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If
        ' The print lookup uses the internal PurchaseNo, so it finds the record just saved;
        ' because it is not a preview, the reprint check applies.
        If IsPrint Then Print(False, item.PurchaseNo)
        ' A new entry is offered only when IsNext is set and the user agrees; otherwise the form
        ' closes with an OK result.
        If IsNext AndAlso MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
