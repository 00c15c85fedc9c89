Imports System.Data.Common
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Control
Imports ZENTAVIO.AlriVio.Query
Imports System.ComponentModel
Imports ZENTAVIO.AlriVio.Methods


Imports System.Drawing.Printing
Imports IxroRel.AdoNetOOP


Partial Public Class SalesOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Print"

    Public Sub Print(isPreview As Boolean, Optional ByVal SO As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)
        Dim ItemSource As New List(Of PrintSelesOrderInvoice)

        Dim FileName As String
        Dim InvNo As String = ""

        If Not SO Is Nothing Then
            InvNo = SO
        End If


        If Not _EditedObject Is Nothing Then
            InvNo = _EditedObject.SalesOrderNo
        End If

        If Not isPreview Then
            If SQL.HasOtherModule(OtherModuleItemTypes.CentralizePrint, ObjectTypes.Module) Then
                Dim s = SQL.SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, InvNo, "")
                If Not s Is Nothing Then
                    If s.TotalPrint > 0 Then
                        ShowDonotHaveReprintSalesAuthorize(s.SalesOrderID)
                        Return
                    End If
                End If
            End If
        End If

        For Each i As DataGridViewRow In VDataGridView1.Rows
            If i.IsNewRow Then
                Continue For
            End If
            Dim _Item As New PrintSelesOrderInvoice


            If i.Cells(DiscountColumn.Index).Value Is Nothing Then
                _Item.ItemsDiscount = "0"
            Else
                _Item.ItemsDiscount = i.Cells(DiscountColumn.Index).Value.ToString
            End If

            If DiscountMultiTypeTextBox.Text.Trim = "" Then
                _Item.Discount = "0"
            Else
                _Item.Discount = DiscountMultiTypeTextBox.Text.Trim

            End If


            If DiscountValueMultiTypeTextBox.Text Is Nothing Then
                _Item.DiscountValue = 0
            Else
                If DiscountValueMultiTypeTextBox.Text.Trim = "" Then
                    _Item.DiscountValue = 0
                Else
                    _Item.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal

                End If
            End If

            _Item.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal

            If i.Cells(PriceColumn.Index).Value Is Nothing Then
                _Item.Price = 0
            Else
                If i.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                    _Item.Price = 0
                Else
                    _Item.Price = i.Cells(PriceColumn.Index).Value
                End If
            End If


            If i.Cells(SubTotalColumn.Index).Value Is Nothing Then
                _Item.Total = 0
            Else
                If i.Cells(SubTotalColumn.Index).Value.ToString.Trim = "" Then
                    _Item.Total = 0
                Else
                    _Item.Total = CDec(i.Cells(SubTotalColumn.Index).Value)
                End If
            End If
            _Item.Description = DescriptionMultiTypeTextBox.Text


            If i.Cells(ProductNameColumn.Index).Value Is Nothing Then
                _Item.ProductName = ""
            Else
                If i.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                    _Item.ProductName = ""
                Else
                    _Item.ProductName = i.Cells(ProductNameColumn.Index).Value.ToString
                End If
            End If

            _Item.CustomerName = CustomerMultiColumnComboBox.Text

            If i.Cells(ProductIDColumn.Index).Value Is Nothing Then
                _Item.ProductNo = ""
            Else
                If i.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                    _Item.ProductNo = ""
                Else
                    _Item.ProductNo = i.Cells(ProductIDColumn.Index).Value.ToString
                End If
            End If

            If TaxMultiTypeTextBox.Text.Trim = "" Then
                _Item.Tax = 0
            Else
                _Item.Tax = TaxMultiTypeTextBox.TextToDecimal

            End If

            If TaxValueMultiTypeTextBox.Text.Trim = "" Then
                _Item.TaxValue = 0
            Else
                _Item.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal

            End If

            If i.Cells(QtyColumn.Index).Value Is Nothing Then
                _Item.Qty = 0
            Else
                If i.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                    _Item.Qty = 0
                Else
                    _Item.Qty = i.Cells(QtyColumn.Index).Value
                End If
            End If


            If i.Cells(UnitColumn.Index).Value Is Nothing Then
                _Item.UnitName = ""
            Else
                If i.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                    _Item.UnitName = ""
                Else
                    _Item.UnitName = i.Cells(UnitColumn.Index).Value.ToString
                End If
            End If

            If CBool(i.Cells(IsTaxableColumn.Index).Value) = False Then
                _Item.IsTaxable = "F"
            Else
                _Item.IsTaxable = "T"
            End If

            _Item.SubTotal = SubTotalMultiTypeTextBox.TextToDecimal



            _Item.OrderDate = PurchaseDateTimePicker.Value
            _Item.SalesOrderID = PurchaseNoMultiTypeTextBox.Text
            _Item.Terms = TermsMultiColumnComboBox.Text
            _Item.ShippingTypeNo = FOBMultiColumnComboBox.Text
            _Item.ShipmentNo = ShipViaMultiColumnComboBox.Text
            _Item.ExpectedDate = ExpectedDateDateDateTimePicker.Value
            _Item.Rate = RateMultiTypeTextBox.TextToDecimal
            _Item.Currency = CurrencyMultiColumnComboBox.Text
            _Item.Freght = FreightMultiTypeTextBox.TextToDecimal
            If Not _EditedObject Is Nothing Then
                _Item.TotalPrint = _EditedObject.TotalPrint
            End If

            ItemSource.Add(_Item)
        Next

        FileName = ""
        If Not DefaultSOInvoice Is Nothing Then
            FileName = DefaultSOInvoice.FileName
        End If

        If Not InvoiceFileName Is Nothing Then
            FileName = InvoiceFileName
        End If

        If InStr(FileName, ".repx", CompareMethod.Text) <= 0 Then
            FileName = FileName & ".repx"
        End If

        FileName = MySettings.ReportFolder & "\" & FileName

        If Not My.Computer.FileSystem.FileExists(FileName) Then
            ShowReportNotFindWarning()
            Return
        End If
        Dim s1 As String = PurchaseNoMultiTypeTextBox.Text

        If Not _EditedObject Is Nothing Then
            s1 = _EditedObject.SalesOrderNo
        End If


        Dim v = From item In My.Application.OpenForms.OfType(Of ReportForm)()
                Where item.InvoiceNo = s1 AndAlso item.InvoiceType = ReportForm.InvoiceTypes.SalesOrderInvoice

        If v.Count > 0 Then
            If isPreview Then
                My.Forms.MainForm.TabControl1.SelectForm(v.ToList(0))
            Else
                Dim s = New ReportForm
                s.InvoiceType = ReportForm.InvoiceTypes.SalesOrderInvoice
                s.IsInvoice = True
                s.InvoiceNo = InvNo
                s.ReportPath = FileName

                Dim rpt = New DevExpress.XtraReports.UI.XtraReport()
                rpt.LoadLayout(FileName)

                rpt.DataSource = ItemSource

                s.DocumentViewer1.DocumentSource = rpt

                If isPreview Then
                    ShowForm(s, Nothing)
                    SelectForm(s)
                Else
                    s.PrintReport()
                    s.Dispose()
                End If

            End If

            Exit Sub
        End If


        Dim Newf = New ReportForm
        Newf.InvoiceType = ReportForm.InvoiceTypes.SalesOrderInvoice
        Newf.IsInvoice = True
        Newf.InvoiceNo = InvNo
        Newf.ReportPath = FileName

        Dim NewRpt = New DevExpress.XtraReports.UI.XtraReport()
        NewRpt.LoadLayout(FileName)

        NewRpt.DataSource = ItemSource
        Newf.DocumentViewer1.DocumentSource = NewRpt

        If isPreview Then
            ShowForm(Newf, Nothing)
            SelectForm(Newf)
        Else
            Newf.PrintReport()
            Newf.Dispose()
        End If

    End Sub


#End Region


#Region "Print"

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If Not PreviewToolStripMenuItem.DropDownItems Is Nothing AndAlso PreviewToolStripMenuItem.DropDownItems.Count <> 0 Then 'Expandable
                Exit Sub
            End If
        End If

        Print(True)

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
        Save(False, True)
    End Sub

#End Region

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

#Region "SQ"

    Private Sub BrowseSQToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowseSQToolStripMenuItem.Click
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            ShowChoiceCustomerWarning()

            Exit Sub
        End If
        Dim f As New MultiSelectForm
        f.WhereNo = CustomerMultiColumnComboBox.SelectedValue.ToString
        f.BrowseType = MultiSelectForm.BrowseTypes.SQ
        f.Source = _SelectedSQ

        If f.ShowDialog = DialogResult.OK Then


            _SelectedSQ.Clear()
            _SelectedSQ.AddRange(f.CheckedObjects().ToArray())
            For i = 0 To _SelectedSQ.Count - 1
                Dim _SQNo As String = _SelectedSQ(i)
                Dim _obj = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.SPSelectLoadSalesOrderBySQNo, _SQNo, "")
                Dim _SQDetails As List(Of SalesQuotationDetail) = _obj.OfType(Of SalesQuotationDetail)().ToList
                ' Each quotation line takes the order that holds it (the edited one first), joined on SalesOrderDetail.SalesQuotationDetailNo.
                Dim _OrderLines = SQL.SelectTable(Of SalesOrderDetail)(DbColumns.SalesQuotationNo, _SQNo).OrderBy(Function(o) _EditedObject Is Nothing OrElse o.SalesOrderNo <> _EditedObject.SalesOrderNo).ToList
                _SQDetails.ForEach(Sub(d) d.SalesOrderNo = _OrderLines.Where(Function(o) o.SalesQuotationDetailNo = d.SalesQuotationDetailNo).Select(Function(o) o.SalesOrderNo).FirstOrDefault)
                _SQDetails = (From i1 In _SQDetails Where (_EditedObject Is Nothing OrElse _EditedObject.SalesOrderNo Is Nothing OrElse Not _EditedObject.SalesOrderNo.Equals(i1.SalesOrderNo)) Select i1).ToList

                Dim _ProductList As List(Of Product) = _obj.OfType(Of Product)().ToList
                Dim UnitList As List(Of ProductUnit) = _obj.OfType(Of ProductUnit)().ToList
                Dim ProductDetailList As List(Of ProductDetail) = _obj.OfType(Of ProductDetail)().ToList

                For Each i1 In _SQDetails
                    Dim _index As Integer = VDataGridView1.Rows.Add
                    Dim Row As DataGridViewRow = VDataGridView1.Rows(_index)
                    Dim _product = (From it In _ProductList Where it.ProductNo = i1.ProductNo Select it).FirstOrDefault


                    UpdateRow(_index, _product, _ProductList, UnitList, ProductDetailList, True)

                    Dim _SQ = _obj.OfType(Of SalesQuotation)().FirstOrDefault
                    Row.Cells(SalesQuotationNoColumn.Index).Value = i1.SalesQuotationNo
                    Row.Cells(SalesQuotationDetailNoColumn.Index).Value = i1.SalesQuotationDetailNo

                    Row.Cells(QtyColumn.Index).Value = i1.Qty
                    Row.Cells(PriceColumn.Index).Value = i1.Price


                    Row.Cells(UnitColumn.Index).Value = i1.UnitName
                    Row.Cells(DiscountColumn.Index).Value = i1.Discount
                    Row.Cells(IsTaxableColumn.Index).Value = i1.IsTaxable
                    CalculateRow(Row.Index)
                Next
            Next

            CalculateTotal()

        End If


        f.Dispose()
    End Sub


#End Region

#Region "Grid"

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
            Exit Sub
        End If

        Dim BarcodeList As String
        Dim ProductNumberList As String
        BarcodeList = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")


        ProductNumberList = "" & DbTable.Product & "." & DbColumns.ProductID & "='" & BarcodeList & "' OR " & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & BarcodeList & "'"

        ProductNumberList = SQL.ProductInQuery(ProductNumberList)


        Dim dt = SQL.SelectProduct(EnumProductType.SQ, False, ProductNumberList, Nothing, Nothing, False)

        If dt.Rows.Count > 0 Then
            Dim _index As Integer = VDataGridView1.Rows.Add
            UpdateRow(_index, dt.Rows(0), Nothing, Nothing, Nothing, True)
        End If

        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()
    End Sub

    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        e.Cancel = True
    End Sub

    Private Sub AddCustomerButton_Click(sender As Object, e As EventArgs) Handles AddCustomerButton.Click
        Dim c = CreateNewCustomerDialog()
        If c Is Nothing Then
            Exit Sub
        End If
        Binding.BindCustomerToComboBox(CustomerMultiColumnComboBox, "")
        CustomerMultiColumnComboBox.SelectedValue = c.CustomerNo

    End Sub


    Private Sub VDataGridView1_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles VDataGridView1.UserDeletedRow
        DeleteChildRow(e.Row)
    End Sub


#End Region

    Private Sub PurchaseNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles PurchaseNoMultiTypeTextBox.TextChanged

    End Sub


    Private Sub InsertClipboardButton_Click(sender As Object, e As EventArgs) Handles InsertClipboardButton.Click
        Dim s1() As Char = {ControlChars.Cr, ControlChars.Lf}

        Dim Rows() As String = Clipboard.GetText().Split(s1)

        Dim _ProductList = SQL.SelectTable(Of Product)(Nothing)
        Dim UnitList = SQL.SelectTable(Of ProductUnit)(Nothing)
        Dim ProductDetailList = SQL.SelectTable(Of ProductDetail)(Nothing)


        For i = 0 To Rows.Length - 1
            If Rows(i).Trim = "" Then
                Continue For
            End If
            Dim rowValues() As String = Rows(i).Split(ControlChars.Tab)

            Dim v = (From i1 In _ProductList Where i1.ProductNo = rowValues(0) Select i1).FirstOrDefault
            If v Is Nothing Then
                Continue For
            End If

            Dim index As Integer = VDataGridView1.Rows.Add
            Dim r = VDataGridView1.Rows(index)

            r.Cells(ProductIDColumn.Index).Value = rowValues(0)
            UpdateRow(index, v, _ProductList, UnitList, ProductDetailList, True)

            If rowValues.Length > 1 Then
                r.Cells(ProductNameColumn.Index).Value = v.ProductName

                If rowValues.Length > 2 Then


                    r.Cells(QtyColumn.Index).Value = rowValues(2)

                    If rowValues.Length > 3 Then


                        Dim c As DataGridViewComboBoxCell = r.Cells(UnitColumn.Index)
                        Dim lst = CType(c.DataSource, List(Of ProductUnit))
                        Dim DefaultUnit = From i1 In lst Where i1.UnitName = rowValues(3) Select i1


                        If DefaultUnit.Count = 0 Then
                            Dim newunit = New ProductUnit
                            newunit.ProductNo = v.ProductNo
                            newunit.UnitName = rowValues(3)
                            newunit.ConvertionValue = 1

                            lst.Insert(0, newunit)
                            c.Value = newunit.UnitName
                            c.DataSource = lst
                        Else


                            c.Value = DefaultUnit(0).UnitName
                            c.DataSource = lst
                        End If

                        If rowValues.Length > 4 Then

                            If rowValues(4).Trim = "" Then
                                r.Cells(PriceColumn.Index).Value = 0
                            Else
                                r.Cells(PriceColumn.Index).Value = rowValues(4)
                            End If


                            If rowValues.Length > 5 Then

                                If rowValues(5).Trim = "" Then
                                    r.Cells(DiscountColumn.Index).Value = 0
                                Else
                                    r.Cells(DiscountColumn.Index).Value = rowValues(5)
                                End If
                            End If
                        End If
                    End If
                End If
            End If


            CalculateRow(index)

            CalculateTotal()
            rowValues = Nothing
        Next

        Rows = Nothing
    End Sub

    Private Sub VDataGridView1_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellValidated
        If e.ColumnIndex = UnitColumn.Index Then
            Dim r = VDataGridView1.Rows(e.RowIndex)
            Dim product = (SQL.SelectObject(Of Product)(DbColumns.ProductNo, r.Cells(ProductNoColumn.Index).Value, ""))

            If product Is Nothing Then
                Exit Sub
            End If

            Dim d = CType(r.Cells(UnitColumn.Index), DataGridViewComboBoxCell)

            If Not d.Value Is Nothing Then


                If product.Unit <> d.Value.ToString Then
                    Dim UnitList = CType(d.DataSource, List(Of ProductUnit))
                    Dim vq = From i1 In UnitList Where i1.UnitName = d.Value.ToString Select i1


                    Dim foundconvertion As Decimal = 1

                    If vq.Count > 0 Then
                        foundconvertion = vq(0).ConvertionValue
                    End If

                    r.Cells(PriceColumn.Index).Value = (product.SalesPrice * foundconvertion) / RateMultiTypeTextBox.TextToDecimal

                Else
                    r.Cells(PriceColumn.Index).Value = product.SalesPrice / RateMultiTypeTextBox.TextToDecimal
                End If
            Else
                r.Cells(PriceColumn.Index).Value = product.SalesPrice / RateMultiTypeTextBox.TextToDecimal
            End If

            CalculateRow(r.Index)
        End If


    End Sub


End Class
