Imports ZENTAVIO.AlriVio
Imports IxroRel.Control

Partial Public Class POSSalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The percentage is recomputed from the amount only while the percentage box does not have
    ''' focus, so text being typed there is not overwritten from this handler.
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

            ' The percentage is rewritten only when the amount it currently implies differs from
            ' the typed amount; if they already agree, the percentage text is left as the user
            ' entered it.
            DvG = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, StL)
            If DvG <> DvL Then
                ' With a zero or blank subtotal there is no ratio to take, and decimal division by
                ' zero would throw, so the percentage is cleared instead.
                If StL = 0 Then
                    DiscountMultiTypeTextBox.Text = ""
                Else
                    ' For example, an amount of 15 on a subtotal of 150 gives 10. The result is
                    ' not rounded, so 10 on 30 shows many decimal places.
                    DiscountMultiTypeTextBox.Text = ((DvL / StL) * 100).ToString
                End If
            End If

            ' While the form is loading, totals are not recalculated on each field change. The
            ' other handlers that check _IsLoad follow the same rule.
            If _IsLoad = False Then CalculateTotal()
        End If
    End Sub

    Private Sub BrowseSupplierButton_Click(sender As Object, e As EventArgs) Handles BrowseSupplierButton.Click
        Dim MyBrowserForm As New BrowseForm
        MyBrowserForm.BrowseType = BrowseForm.BrowseTypes.Customer
        ' The selected object is expected to be a Customer, because the browser was opened with
        ' the Customer browse type.
        If MyBrowserForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            SupplierMultiColumnComboBox.SelectedValue = DirectCast(MyBrowserForm.SelectedObject, ZENTAVIO.Customer).CustomerNo
        End If
        ' The dialog is disposed whether or not a customer was picked.
        MyBrowserForm.Dispose()
    End Sub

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
    ''' Builds one print line per grid row and skips the placeholder new row. Values from the form
    ''' header are repeated on every line.
    ''' </summary>
    Public Sub Print(isPreview As Boolean)
        Dim MyPrintPurchaseInvoice As New List(Of PrintPurchaseInvoice)
        For Each Dgr As DataGridViewRow In VDataGridView1.Rows
            If Dgr.IsNewRow Then Continue For
            Dim PD As New PrintPurchaseInvoice
            ' Blank or missing cells default to "" or 0, so one empty cell does not make CDec
            ' throw and stop the whole invoice.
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
            ' CBool of an unset cell is False, so a row whose checkbox was never touched prints as
            ' "F".
            If CBool(Dgr.Cells(IsTaxableColumn.Index).Value) = False Then
                PD.IsTax = "F"
            Else
                PD.IsTax = "T"
            End If
            PD.Subtotal = SubTotalMultiTypeTextBox.TextToDecimal
            PD.PurchaseDate = SalesDateTimePicker.Value
            PD.Rate = RateMultiTypeTextBox.TextToDecimal
            ' TotalPrint is only available when an existing record is being edited. It stays unset
            ' for a new sale.
            If _EditedObject Is Nothing = False Then PD.TotalPrint = _EditedObject.TotalPrint
            MyPrintPurchaseInvoice.Add(PD)
        Next
        Dim ReportPath As String = ZENTAVIO.AlriVio.MySettings.ReportFolder & "\PurchaseInvoice.rpt"
        ' If the report file is missing, an error is shown and nothing else happens.
        If My.Computer.FileSystem.FileExists(ReportPath) = False Then
            MsgBox("Laporan tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
            Exit Sub
        End If
    End Sub

    Private Sub SplitButton1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        SaveAndPay(False, False, False)
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        Print(True)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        SaveAndPay(False, False, True)
    End Sub

    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            ' The product cell's Tag holds the chosen Product. When no product has been picked,
            ' clicking the button does nothing.
            Dim Prod As ZENTAVIO.Product = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag

            If Prod Is Nothing = False Then
                ' For combination products, the serial-number cell's Tag holds a DataTable. For
                ' other products it holds a list of serial numbers. The type of the Tag tells the
                ' two apart.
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
                        ' The line quantity is taken from the combination form's total, not from
                        ' what was typed, so the row and the grand total are recalculated right
                        ' after.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = COmbForm.Total
                        CalculateRow(e.RowIndex, Nothing)
                        CalculateTotal()
                    End If
                    COmbForm.Dispose()
                    Exit Sub
                ElseIf Prod.ProductControlTypeNo <> ZENTAVIO.AlriVio.Glob.BISEnum.ProductType.ProductSeries Then
                    Dim ProductNo As String

                    Dim SNform As New SerialNumberForm
                    SNform.Product = Prod
                    SNform.IsIn = False
                    ' The detail number comes from DetailNoColumn first and falls back to
                    ' RIDetailNoColumn. If both are empty it stays unset.
                    If VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value Is Nothing = False Then
                        SNform.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value.ToString
                    ElseIf VDataGridView1.Rows(e.RowIndex).Cells(RIDetailNoColumn.Index).Value Is Nothing = False Then
                        SNform.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(RIDetailNoColumn.Index).Value.ToString
                    End If

                    If VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing = False Then
                        ' A DataTable left from a combination choice is not passed on as a serial
                        ' list.
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable = False Then
                            SNform.RowSN = DirectCast(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))
                        End If
                    End If

                    ' ToList makes a copy, so AllRowSN stays unchanged if the dialog is cancelled.
                    Dim MyAllRowSN As List(Of ProductSerialNumberInherit) = AllRowSN.ToList

                    If SNform.RowSN Is Nothing = False Then
                        MyAllRowSN = MyAllRowSN.Where(Function(p) p.ProductNo = Prod.ProductNo And p.DetailNo = ProductNo).Select(Function(p) p).ToList
                    End If
                    SNform.AllRowSN = AllRowSN
                    If SNform.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = SNform.RowSN
                        ' The quantity becomes the sum of the chosen serials' Qty. For example,
                        ' three serials with Qty 1 each give 3.
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = SNform.RowSN.Sum(Function(x) x.Qty)
                        MyAllRowSN.AddRange(SNform.RowSN)
                        CalculateRow(e.RowIndex, Nothing)
                        ' The shared list is replaced only after the row has been updated.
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
    ''' This also runs when the salesman changes, and the fee is simply refreshed from the current
    ''' payment method.
    ''' </summary>
    Private Sub MultiColumnComboBox1_SelectedValueChanged(sender As Object, e As EventArgs) Handles MethodePaymenComboBox.SelectedValueChanged, SalesmanMultiColumnComboBox.SelectedValueChanged
        If MethodePaymenComboBox.SelectedValue Is Nothing = False Then
            Dim Q As ZENTAVIO.PaymentMethod = MethodePaymenComboBox.SelectedItem
            ' The fee is shown in DecimalFormat. When no payment method is selected, the box is
            ' cleared.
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
    ''' The change due is the paid amount minus the grand total. A blank box counts as 0.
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

        ' The result is negative when underpaid. For example, paying 100 on a total of 120 shows
        ' -20.
        ReturnMultiTypeTextBox.Text = (PL - GrandTotal).ToString(DecimalFormat)
    End Sub

    Private Sub PaidAmountMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles PaidAmountMultiTypeTextBox.TextChanged
    End Sub

    Private Sub TaxMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles TaxMultiTypeTextBox.TextChanged

    End Sub

    Private Sub TaxValueMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles TaxValueMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Save, Save and Print, and Next save the POS sale. No query in this program saves a POS sale.
    ''' </summary>
    Private Sub SaveAndPay(ByVal IsPay As Boolean, ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        Throw New NotSupportedException("Saving a POS sale: no query in this program holds it.")
    End Sub
End Class
