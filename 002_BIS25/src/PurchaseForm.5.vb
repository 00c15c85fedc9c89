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
    ''' Only an OK from the account browser updates the row. The browser is disposed either way.
    ''' </summary>
    Private Sub ExpenseVDataGridView_TextBoxButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles ExpenseVDataGridView.TextBoxButtonClicked
        If e.ColumnIndex = AccountIDColumn.Index Then
            Dim t As New BrowseForm
            t.BrowseType = BrowseForm.BrowseTypes.Account
            If t.ShowDialog() = DialogResult.OK Then
                ' The pending edit is committed before the chosen account is written into the row.
                ' The update runs while the current cell is marked dirty, and the mark is cleared
                ' afterwards.
                Me.ExpenseVDataGridView.EndEdit()
                Me.ExpenseVDataGridView.NotifyCurrentCellDirty(True)
                UpdateExpenseRow(e.RowIndex, t.SelectedObject)
                Me.ExpenseVDataGridView.NotifyCurrentCellDirty(False)
            End If
            t.Dispose()
        End If
    End Sub

    Private Sub RateMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles RateMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Totals are recalculated after any removal of item rows, not just user deletes.
    ''' </summary>
    Private Sub VDataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' With confirmation on, answering No cancels the delete and keeps the DP number reserved.
    ''' Otherwise the DP number in the current row of VDataGridView1 is removed from _SelectedDP so
    ''' it can be chosen again.
    ''' </summary>
    Private Sub DPVDataGridView_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DPVDataGridView.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            Else
                If VDataGridView1.CurrentRow.Cells(DPNoColumn.Index).Value IsNot Nothing Then
                    _SelectedDP.Remove(VDataGridView1.CurrentRow.Cells(DPNoColumn.Index).Value.ToString)
                End If
            End If
        ElseIf VDataGridView1.CurrentRow.Cells(DPNoColumn.Index).Value IsNot Nothing Then
            _SelectedDP.Remove(VDataGridView1.CurrentRow.Cells(DPNoColumn.Index).Value.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Expense rows only need confirmation. No reserved numbers are involved.
    ''' </summary>
    Private Sub ExpenseVDataGridView_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles ExpenseVDataGridView.UserDeletingRow
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the report data from the grids and fields currently on the form, not from the stored
    ''' record. Purchase only changes which number is looked up and stamped on the report form.
    ''' InvoiceFileName replaces the default template.
    ''' </summary>
    Public Sub Print(ByVal isPreview As Boolean, Optional ByVal Purchase As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)
        ' An explicit Purchase argument wins, then the edited object's number, else the name stays
        ' empty.
        Dim purchaseName As String = ""
        If Purchase IsNot Nothing Then
            purchaseName = Purchase
        ElseIf _EditedObject IsNot Nothing Then
            purchaseName = _EditedObject.PurchaseNo
        End If

        ' obj is used only for TotalPrint and the reprint check. It may be Nothing when no saved
        ' purchase matches.
        Dim obj As Purchase
        obj = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, purchaseName)

        ' The reprint guard applies only to real printing, never to preview. When the module is on
        ' and the stored purchase has already been printed (TotalPrint > 0), printing stops here.
        ' An unsaved purchase (obj is Nothing) passes the guard.
        If Not isPreview Then
            If SQL.HasOtherModule(Query.OtherModuleItemTypes.PrintInvoiceSalesIndicator) Then
                If obj IsNot Nothing Then
                    If obj.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(obj.PurchaseID)
                        Return
                    End If
                End If
            End If
        End If

        ' Each item row becomes one record. The grid's new-row placeholder is skipped.
        Dim list As New List(Of PrintPurchaseInvoice)
        For Each Row As DataGridViewRow In VDataGridView1.Rows
            If Row.IsNewRow Then Continue For
            Dim inf As New PrintPurchaseInvoice
            inf.RowIndex = Row.Index
            inf.Username = SQL.LoginUser.UserName
            If Row.Cells(DiscountColumn.Index).Value Is Nothing Then
                inf.ItemsDiscount = ""
            Else
                inf.ItemsDiscount = Row.Cells(DiscountColumn.Index).Value.ToString
            End If
            ' Header values such as discount, tax and totals are repeated on every record because
            ' the report reads one flat list. A blank discount prints as "0", and a blank discount
            ' value, tax or tax value prints as 0.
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

            ' Missing or blank numeric cells print as 0 rather than failing the conversion.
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

            ' An empty or unchecked taxable cell prints "F". Only a true value prints "T".
            If CBool(Row.Cells(IsTaxableColumn.Index).Value) = False Then
                inf.IsTax = "F"
            Else
                inf.IsTax = "T"
            End If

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
            If Row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                ' Serial numbers are joined with three spaces after each one, including the last.
                Dim ProductSerialNumber As List(Of ProductSerialNumberInherit) = CType(Row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                For Each PSN In ProductSerialNumber
                    inf.SerialNumber &= PSN.ProductSerialNumberID & "   "
                Next
            End If

            ' Company fields are filled only when a company profile is loaded. Otherwise they keep
            ' their defaults.
            If SQL.TheCompanyProfile IsNot Nothing Then
                inf.CompanyName = SQL.TheCompanyProfile.CompanyName
                inf.CompanyPhoneNumber1 = SQL.TheCompanyProfile.FirstPhoneNumber
                inf.CompanyAddress = SQL.TheCompanyProfile.Address
                inf.Fax = SQL.TheCompanyProfile.FirstFaxNumber
            End If

            list.Add(inf)
        Next
        ' Expense lines continue the RowIndex numbering after the item lines. For example, three
        ' item rows get 0 to 2, so the first printed expense row gets 3, the next 4.
        Dim RowCount As Integer = list.Count
        For Each Row As DataGridViewRow In ExpenseVDataGridView.Rows
            If Row.IsNewRow Then Continue For
            ' Expense rows flagged both apply-to-item and apply-to-supplier are left off the
            ' printed invoice. Rows with one flag or neither print as extra lines after the items.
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

        ' If the file name does not contain ".repx" anywhere (case-insensitive), the extension is
        ' added. For example, "Invoice" becomes ReportFolder\Invoice.repx. With no default
        ' template the name starts empty, so only ".repx" is looked for.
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
            ' The folder is joined before the extension check here, but the resulting path is the
            ' same as in the default branch.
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

        ' Open report tabs are matched by this number: the edited object's number if there is one,
        ' otherwise the text box.
        Dim TempPurchaseNo As String = PurchaseNoMultiTypeTextBox.Text
        If _EditedObject IsNot Nothing Then
            TempPurchaseNo = _EditedObject.PurchaseNo
        End If
        Dim cReportform = From v As ReportForm In My.Application.OpenForms.OfType(Of ReportForm)() Where v.InvoiceNo = TempPurchaseNo
        If cReportform.Count > 0 Then
            ' Preview reuses the report tab already open for this purchase instead of building a
            ' new one.
            If isPreview Then

                TheReportForm = cReportform.ToList(0)
                MainForm.TabControl1.SelectForm(TheReportForm)
            Else
                ' Printing always builds a fresh report from the current rows, leaving any open
                ' preview tab untouched.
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
                    ' The printing form is never shown and is disposed straight after printing.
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
                TheReportForm.PrintReport()
                TheReportForm.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the last purchase line and the product's last purchase price in DescriptionLabel. With
    ''' no history value the label is cleared and the price is not shown, even if the product is
    ''' known.
    ''' </summary>
    Private Sub ShowInfo(ByVal RowIndex As Integer)

        Dim text As String = ""
        Try
            If VDataGridView1.Rows(RowIndex).Cells(PurchaseHistoryColumn.Index).Value IsNot Nothing Then
                Dim dr As DataRow = VDataGridView1.Rows(RowIndex).Cells(PurchaseHistoryColumn.Index).Value
                text &= " Beli Trkhr: " & dr(DbColumns.SupplierName).ToString & " " & CDate(dr(DbColumns.PurchaseDate)).ToString(MySettings.DateFormat) & " " & CDec(dr(DbColumns.Price)).ToString(DecimalFormat) & vbNewLine

            Else
                DescriptionLabel.Text = text
                Exit Sub
            End If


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

    ''' <summary>
    ''' SaveButton passes False for every argument. PaidButton differs only in the first argument,
    ''' and save-and-print only in the third.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        SaveAndPay(False, False, False)
    End Sub

    Private Sub PaidButton_Click(sender As Object, e As EventArgs) Handles PaidButton.Click
        SaveAndPay(True, False, False)
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click


        ' While the drop-down is open, a preview click prints only when the menu item has no
        ' sub-items of its own.
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
        Else
            Print(True)
        End If
    End Sub

    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        SaveAndPay(False, False, True)
    End Sub

End Class
