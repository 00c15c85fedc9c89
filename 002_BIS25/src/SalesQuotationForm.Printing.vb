Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports GarvaRia
Imports DevExpress.XtraEditors
Imports IxroRel
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Parameters
Partial Public Class SalesQuotationForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "DataGridViewRelated"
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then IsTextButtonClicked = False : Exit Sub
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then IsTextButtonClicked = False : Exit Sub

            If Not IsTextButtonClicked Then
                Dim p As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper, "")
                If p Is Nothing OrElse p.ProductTypeNo <> EnumProductType.Service Then
                    VDataGridView1.NotifyCurrentCellDirty(True)
                    UpdateRow(e.RowIndex, p, Nothing, Nothing, Nothing)
                    VDataGridView1.NotifyCurrentCellDirty(False)
                Else
                    VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value = Nothing
                    Me.BeginInvoke(New Action(Of DataGridViewRow)(AddressOf VDataGridView1.Rows.Remove), VDataGridView1.CurrentRow)
                End If
            End If
            IsTextButtonClicked = False

        ElseIf e.ColumnIndex = QtyColumn.Index Or e.ColumnIndex = PriceColumn.Index Or _
        e.ColumnIndex = DiscountColumn.Index Or e.ColumnIndex = IsTaxableColumn.Index Then
            CalculateRow(e.RowIndex)
            CalculateTotal()
        End If
    End Sub

    Private Sub BrowseSupplierButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSupplierButton.Click
        Dim bf As New BrowseForm
        bf.BrowseType = BrowseForm.BrowseTypes.Customer
        If bf.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Binding.RebindingCustomerComboBox(bf.SelectedObject, CustomerMultiColumnComboBox)
            CustomerMultiColumnComboBox.SelectedValue = CType(bf.SelectedObject, Customer).CustomerNo
        End If
        bf.Dispose()
    End Sub

    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomerMultiColumnComboBox.SelectedValueChanged
        If Not CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            Dim c As Customer = CType(CustomerMultiColumnComboBox.SelectedItem, Customer)
            If c.TaxNo IsNot Nothing Then
                If IsTaxableCheckBox.Checked Then
                    Dim t As Tax = SQL.SelectObject(Of Tax)(DbColumns.TaxNo, c.TaxNo.Value, "")
                    If t IsNot Nothing Then
                        TaxMultiTypeTextBox.Text = t.TaxValue.ToString(DecimalFormat)
                    Else
                        TaxMultiTypeTextBox.Text = "0"
                    End If
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                TaxMultiTypeTextBox.Text = ""
            End If
            CalculateTotal()
        Else

        End If
    End Sub

    Private Sub IsTaxableCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsTaxableCheckBox.CheckedChanged
        IsTaxableColumn.ReadOnly = Not IsTaxableCheckBox.Checked
        If Not IsTaxableCheckBox.Checked Then
            TaxValueMultiTypeTextBox.Text = ""
            TaxMultiTypeTextBox.Text = ""
        Else
            SupplierMultiColumnComboBox_SelectedValueChanged(Nothing, Nothing)
        End If
        CalculateTotal()
    End Sub

    Private Sub DiscountMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscountMultiTypeTextBox.TextChanged
        If DiscountValueMultiTypeTextBox.Focused Then Exit Sub
        Dim SubTotal As Decimal = Decimal.Zero
        If SubTotalMultiTypeTextBox.Text.Trim <> "" Then SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
        DiscountValueMultiTypeTextBox.Text = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, SubTotal).ToString(DecimalFormat)
        CalculateTotal()
    End Sub

    Private Sub DiscountValueMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscountValueMultiTypeTextBox.TextChanged
        If DiscountMultiTypeTextBox.Focused Then Exit Sub
        Dim Discount As Decimal = Decimal.Zero
        Dim SubTotal As Decimal = Decimal.Zero
        Dim DiscValue As Decimal

        If DiscountValueMultiTypeTextBox.Text.Trim <> "" Then Discount = DiscountValueMultiTypeTextBox.TextToDecimal
        If SubTotalMultiTypeTextBox.Text.Trim <> "" Then SubTotal = SubTotalMultiTypeTextBox.TextToDecimal

        DiscValue = BISGlobalFunction.GetDiscountValue(DiscountMultiTypeTextBox, SubTotal)

        If DiscValue = Discount Then

        ElseIf SubTotal = Decimal.Zero Then
            DiscountMultiTypeTextBox.Text = ""
        Else
            DiscountMultiTypeTextBox.Text = ((Discount / SubTotal) * 100).ToString(DecimalFormat)
        End If

        CalculateTotal()
    End Sub

    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.SalesQuotationID.ToUpper.Trim = SalesQuotationNoMultiTypeTextBox.Text.Trim.ToUpper Then Exit Sub
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then Exit Sub
        End If

        Dim list As SalesQuotation = SQL.SelectObject(Of SalesQuotation)(DbColumns.SalesQuotationID, SalesQuotationNoMultiTypeTextBox.Text, "")
        If list IsNot Nothing Then
            Status = StatusForm.Edit
            _EditedObject = list
            LoadData(list)
        Else

        End If
    End Sub

    Private Sub SalesQuotationNoMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SalesQuotationNoMultiTypeTextBox.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            FindData()
        End If
    End Sub

    Private Sub SalesQuotationNoMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalesQuotationNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub FreightMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FreightMultiTypeTextBox.TextChanged
        CalculateTotal()
    End Sub

    Private Sub VDataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView1.RowsRemoved
        CalculateTotal()
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(False, False)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
            Exit Sub
        End If
        Dim BarcodeNo As String
        BarcodeNo = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")
        Dim Query As String = DbTable.Product & "." & DbColumns.ProductID & "='" & BarcodeNo & "' OR " & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & BarcodeNo & "'"
        Query = SQL.ProductInQuery(Query)

        Dim Table As DataTable = SQL.SelectProduct(EnumProductType.Inventory, False, Query, Nothing, Nothing, False)
        If Table.Rows.Count > 0 Then
            Dim NewIndex As Integer = VDataGridView1.Rows.Add()
            UpdateRow(NewIndex, Table.Rows(0), Nothing, Nothing, Nothing)
        End If
        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()
    End Sub

    Public Sub Print(ByVal isPreview As Boolean, Optional ByVal SQ As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)
        Dim SalesQuotationItem As Integer = OtherModuleItemTypes.PrintSalesQuotation
        Const InvoiceType As ReportForm.InvoiceTypes = ReportForm.InvoiceTypes.SalesQuotationInvoice

        '1. Barang2 yang mau di print
        Dim thisList As New List(Of PrintSalesQuotation)
        Dim SQNo As String = ""

        If SQ IsNot Nothing Then SQNo = SQ
        If _EditedObject IsNot Nothing Then SQNo = _EditedObject.SalesQuotationNo

        If Not isPreview Then
            If SQL.HasOtherModule(SalesQuotationItem, ObjectTypes.Sales) Then
                Dim thsSq As SalesQuotation = SQL.SelectObject(Of SalesQuotation)(DbColumns.SalesQuotationNo, SQNo, "")
                If thsSq IsNot Nothing Then
                    If thsSq.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(thsSq.SalesQuotationID)
                        Exit Sub
                    End If
                End If
            End If
        End If

        For Each q As DataGridViewRow In VDataGridView1.Rows
            If q.IsNewRow Then Continue For
            Dim item As New PrintSalesQuotation
            If q.Cells(DiscountColumn.Index).Value Is Nothing Then
                item.ItemsDiscount = "0"
            Else
                item.ItemsDiscount = q.Cells(DiscountColumn.Index).Value.ToString
            End If
            If DiscountMultiTypeTextBox.Text.Trim = "" Then
                item.Discount = "0"
            Else
                item.Discount = DiscountMultiTypeTextBox.Text.Trim
            End If

            If DiscountValueMultiTypeTextBox.Text Is Nothing Then
                item.DiscountValue = 0
            Else
                If DiscountValueMultiTypeTextBox.Text.Trim = "" Then
                    item.DiscountValue = Decimal.Zero
                Else
                    item.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
                End If
            End If

            item.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
            If q.Cells(PriceColumn.Index).Value Is Nothing Then
                item.Price = 0
            Else
                If q.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                    item.Price = Decimal.Zero
                Else
                    item.Price = CDec(q.Cells(PriceColumn.Index).Value)
                End If
            End If

            If q.Cells(SubTotalColumn.Index).Value Is Nothing Then
                item.Total = Decimal.Zero
            Else
                If q.Cells(SubTotalColumn.Index).Value.ToString.Trim = "" Then
                    item.Total = 0
                Else
                    item.Total = CDec(q.Cells(SubTotalColumn.Index).Value)
                End If
            End If
            item.Description = DescriptionMultiTypeTextBox.Text
            If q.Cells(ProductNameColumn.Index).Value Is Nothing Then
                item.ProductName = ""
            Else
                If q.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    item.ProductName = ""
                Else
                    item.ProductName = q.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If
            item.CustomerName = CustomerMultiColumnComboBox.Text
            If q.Cells(ProductIDColumn.Index).Value Is Nothing Then
                item.ProductNo = ""
            Else
                If q.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                    item.ProductNo = ""
                Else
                    item.ProductNo = q.Cells(ProductIDColumn.Index).Value.ToString
                End If
            End If

            If TaxMultiTypeTextBox.Text.Trim = "" Then
                item.Tax = Decimal.Zero
            Else
                item.Tax = TaxMultiTypeTextBox.TextToDecimal
            End If
            item.TaxValue = If(TaxValueMultiTypeTextBox.Text.Trim = "", Decimal.Zero, TaxValueMultiTypeTextBox.TextToDecimal)
            If q.Cells(QtyColumn.Index).Value Is Nothing Then
                item.Qty = Decimal.Zero
            Else
                If q.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                    item.Qty = Decimal.Zero
                Else
                    item.Qty = CDec(q.Cells(QtyColumn.Index).Value)
                End If
            End If
            If q.Cells(UnitColumn.Index).Value Is Nothing Then
                item.UnitName = ""
            Else
                If q.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    item.UnitName = ""
                Else
                    item.UnitName = q.Cells(UnitColumn.Index).Value.ToString
                End If
            End If
            If CBool(q.Cells(IsTaxableColumn.Index).Value) = False Then
                item.IsTaxable = "F"
            Else
                item.IsTaxable = "T"
            End If
            If QuoteToMultiTypeTextBox.Text.Trim <> "" Then
                item.QuoteTo = QuoteToMultiTypeTextBox.Text
            Else
                item.QuoteTo = ""
            End If

            Dim Deskripsi As String = ""
            If q.Cells(ProductNoColumn.Index).Value IsNot Nothing AndAlso q.Cells(ProductNoColumn.Index).Value.ToString.Trim <> "" Then
                Dim prd As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, q.Cells(ProductNoColumn.Index).Value, "")
                If prd IsNot Nothing Then
                    Deskripsi = prd.Description
                End If
            End If

            Dim Cst As Customer = Nothing

            If CustomerMultiColumnComboBox.SelectedItem IsNot Nothing Then Cst = CType(CustomerMultiColumnComboBox.SelectedItem, Customer)
            If Cst IsNot Nothing Then
                Dim Cur As Currency = SQL.SelectObject(Of Currency)(DbColumns.CurrencyNo, Cst.CurrencyNo, "")

                If Cur IsNot Nothing Then item.Currency = Cur.CurrencyName
            End If

            item.SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
            item.Quotedate = QuoteDateTimePicker.Value
            item.SalesQuotationID = SalesQuotationNoMultiTypeTextBox.Text

            item.Rate = RateMultiTypeTextBox.TextToDecimal

            item.Freight = FreightMultiTypeTextBox.TextToDecimal

            item.CompleteProductDescription = item.ProductName
            If Deskripsi.Trim <> "" Then item.CompleteProductDescription &= vbCrLf & Deskripsi

            If _EditedObject IsNot Nothing Then item.TotalPrint = _EditedObject.TotalPrint
            thisList.Add(item)
        Next
        Dim ReportLocation As String = ""

        If DefaultSQInvoice IsNot Nothing Then ReportLocation = DefaultSQInvoice.FileName
        If InvoiceFileName IsNot Nothing Then ReportLocation = InvoiceFileName

        If InStr(ReportLocation, ".repx", CompareMethod.Text) <= 0 Then ReportLocation &= ".repx"
        ReportLocation = MySettings.ReportFolder & "\" & ReportLocation
        If Not My.Computer.FileSystem.FileExists(ReportLocation) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If
        Dim thsSalesNo As String = SalesQuotationNoMultiTypeTextBox.Text
        If _EditedObject IsNot Nothing Then thsSalesNo = _EditedObject.SalesQuotationNo

        Dim reportforms = From ReportForm In My.Application.OpenForms.OfType(Of ReportForm)() _
                         Where ReportForm.IsInvoice = True AndAlso ReportForm.InvoiceType = InvoiceType AndAlso ReportForm.InvoiceNo = thsSalesNo

        If reportforms.Count > 0 Then
            If isPreview Then
                Dim form As ReportForm = reportforms.ToList()(0)
                MainForm.TabControl1.SelectForm(form)
            Else
                Dim InvoiceTable As New ReportForm With {
                     .InvoiceType = InvoiceType,
                     .IsInvoice = True,
                     .InvoiceNo = SQNo,
                     .ReportPath = ReportLocation
                     }
                Dim Rpt As New XtraReport
                Rpt.LoadLayout(ReportLocation)
                Rpt.DataSource = thisList
                InvoiceTable.DocumentViewer1.DocumentSource = Rpt
                If isPreview Then
                    ShowForm(InvoiceTable, Nothing)
                    SelectForm(InvoiceTable)
                Else
                    InvoiceTable.PrintReport()
                    InvoiceTable.Dispose()
                End If
            End If
        Else
            Dim InvoiceTable As New ReportForm With {
                 .InvoiceType = InvoiceType,
                 .IsInvoice = True,
                 .InvoiceNo = SQNo,
                 .ReportPath = ReportLocation
                 }
            Dim Rpt As New XtraReport
            Rpt.LoadLayout(ReportLocation)
            Rpt.DataSource = thisList
            InvoiceTable.DocumentViewer1.DocumentSource = Rpt
            If isPreview Then
                ShowForm(InvoiceTable, Nothing)
                SelectForm(InvoiceTable)
            Else
                InvoiceTable.PrintReport()
                InvoiceTable.Dispose()
            End If
        End If
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        If Me.SplitExpand Then
            Dim Item As Integer = If(PreviewToolStripMenuItem.DropDownItems IsNot Nothing AndAlso PreviewToolStripMenuItem.DropDownItems.Count <> 0, 0, 1)
            If Item = 0 Then Exit Sub
        End If
        Print(True, Nothing, Nothing)
    End Sub

    Private Sub SplitButton2_DropDownClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False, Nothing, Nothing)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SavePrintToolStripMenuItem.Click
        Save(False, True)
    End Sub
#End Region

    Private Sub InsertClipboardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertClipboardButton.Click
        Dim CBoard As String = Windows.Forms.Clipboard.GetText
        Dim CTable As String() = CBoard.Split(New Char() {Chr(13), Chr(10)})
        Dim plist As List(Of Product) = SQL.SelectTable(Of Product)(Nothing)
        Dim pdlist As List(Of ProductDetail) = SQL.SelectTable(Of ProductDetail)(Nothing)
        Dim pulist As List(Of ProductUnit) = SQL.SelectTable(Of ProductUnit)(Nothing)
        Dim newIndex As Integer
        For i As Integer = 0 To CTable.Length - 1
            If CTable(i).Trim = "" Then Continue For
            Dim CRow As String() = CTable(i).Split(vbTab)
            Dim thsItem As Product = (From j In plist
                                      Where j.ProductNo = CRow(0) OrElse j.SupplierNo = CRow(0) OrElse j.Serial = CRow(0)
                                      Select j).FirstOrDefault

            If thsItem Is Nothing Then
                Continue For
            End If

            newIndex = VDataGridView1.Rows.Add()
            Dim up As DataGridViewRow = VDataGridView1.Rows(newIndex)
            up.Cells(ProductIDColumn.Index).Value = CRow(0)
            UpdateRow(newIndex, thsItem, plist, pdlist, pulist)

            If CRow.Length > 1 Then
                up.Cells(ProductNameColumn.Index).Value = thsItem.ProductName
                If CRow.Length > 2 Then
                    up.Cells(QtyColumn.Index).Value = CRow(2)
                    If CRow.Length > 3 Then
                        Dim uomCell As DataGridViewComboBoxCell = up.Cells(UnitColumn.Index)
                        Dim UomSource As List(Of ProductUnit) = CType(uomCell.DataSource, List(Of ProductUnit))

                        Dim UomQuery = From b In UomSource
                                   Where b.UnitName = CRow(3)
                                   Select b

                        If UomQuery.Count = 0 Then
                            Dim newPU As New ProductUnit
                            With newPU
                                .ProductNo = thsItem.ProductNo
                                .UnitName = CRow(3)
                                .ConvertionValue = 1
                            End With
                            UomSource.Insert(0, newPU)
                            uomCell.Value = newPU.UnitName
                            uomCell.DataSource = UomSource
                        Else
                            uomCell.Value = UomQuery(0).UnitName
                            uomCell.DataSource = UomSource
                        End If
                        If CRow.Length > 4 Then
                            If CRow(4).Trim = "" Then
                                up.Cells(PriceColumn.Index).Value = 0
                            Else
                                up.Cells(PriceColumn.Index).Value = CRow(4)
                            End If

                            If CRow.Length > 5 Then
                                If CRow(5).Trim = "" Then
                                    up.Cells(DiscountColumn.Index).Value = 0
                                Else
                                    up.Cells(DiscountColumn.Index).Value = CRow(5)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            CalculateRow(newIndex)
            CalculateTotal()
            Erase CRow
        Next
        Erase CTable
    End Sub
End Class
