' Gives the sales form several supporting behaviours: a price-history label for the selected grid
' line, pasting tab-separated clipboard lines into the line grid, adding down payments and
' customers, printing, and choosing which size and weight columns are shown.
' ImportExcelButton_Click creates one grid row per matched product and calls UpdateRow on it. It
' then overwrites the price, discount, unit and quantity from the pasted columns and recalculates
' the row, the totals and the recurring values. The ShowType and SplitExpand fields are shared
' state. Menu clicks set ShowType before DatagridviewShowColumn saves it, and the split button's
' drop-down events set the SplitExpand flag that the faktur pajak preview checks.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Description"
    ''' <summary>
    ''' The text comes from three cells of the row: a DataRow in the sales history cell, a Product
    ''' in the ProductID cell's Tag, and a DataRow in the purchase history cell. The label is set on
    ''' every path, including the Catch, so the lines built before a failure are still shown.
    ''' </summary>
    Private Sub ShowInfo(RowIndex As Integer)
        Dim Description As String = ""
        Try
            ' Without a sales history row the last sales line is skipped, and the product's prices
            ' are still shown.
            If VDataGridView1.Rows(RowIndex).Cells(SalesHistoryColumn.Index).Value IsNot Nothing Then
                Dim Row As DataRow = VDataGridView1.Rows(RowIndex).Cells(SalesHistoryColumn.Index).Value
                ' The sales DataRow must have SalesDate and Price. A row dated in
                ' MySettings.DateFormat produces " Jual Trkhr: <date> <price>" followed by a line
                ' break.
                Description &= " Jual Trkhr: " & CType(Row(DbColumns.SalesDate), Date).ToString(MySettings.DateFormat) & " " & CType(Row(DbColumns.Price), Decimal).ToString(DecimalFormat) & vbCrLf
            End If
            ' Tag is Object. Anything other than a Product or Nothing makes this assignment throw,
            ' and the Catch then shows the lines built so far.
            Dim p As Product = VDataGridView1.Rows(RowIndex).Cells(ProductIDColumn.Index).Tag
            If p IsNot Nothing Then
                Description &= " HJ: " & p.LastSalesPrice.ToString(DecimalFormat) & vbCrLf
                ' The purchase price and the average cost lines are added only when the
                ' HideSalesCOGSInfoLabel module is absent. The last sales price line is always
                ' added when a product is present.
                If Not SQL.HasOtherModule(OtherModuleItemTypes.HideSalesCOGSInfoLabel, Query.ObjectTypes.Module) Then
                    Description &= " HB: " & p.LastPurchasePrice.ToString(DecimalFormat) & vbCrLf
                    Description &= " Modal: " & p.AVGPrice.ToString(DecimalFormat) & vbCrLf
                End If
            End If
            If VDataGridView1.Rows(RowIndex).Cells(PurchaseHistoryColumn.Index).Value IsNot Nothing Then
                Dim Row As DataRow = VDataGridView1.Rows(RowIndex).Cells(PurchaseHistoryColumn.Index).Value
                Description &= " Beli Trkhr: " & CType(Row(DbColumns.PurchaseDate), Date).ToString(MySettings.DateFormat) & " " & CType(Row(DbColumns.Price), Decimal).ToString(DecimalFormat) & vbCrLf
                Description &= " Supplier: " & CType(Row(DbColumns.SupplierName), String) & vbCrLf
            Else
                ' Without purchase history, the label gets the text built so far and the method
                ' returns early.
                DescriptionLabel.Text = Description
                Exit Sub
            End If


            DescriptionLabel.Text = Description
        Catch ex As Exception
            ' A DBNull or wrongly typed value in a history DataRow ends up here. The label keeps
            ' only the lines appended before the failing one.
            DescriptionLabel.Text = Description
        End Try
    End Sub
    Private Sub VDataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles VDataGridView1.SelectionChanged
        ' CurrentRow is Nothing when the grid has no current cell, so no refresh happens then.
        If VDataGridView1.CurrentRow IsNot Nothing Then
            ShowInfo(VDataGridView1.CurrentRow.Index)
        End If
    End Sub
#End Region


#Region "Print"

    Private Sub PrintDOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintDOToolStripMenuItem.Click
        Print(False, InvoiceType.DeliveryOrder, Nothing, Nothing, Nothing)
    End Sub
#End Region

    ''' <summary>
    ''' Because this handler is attached, even though empty, DataGridView does not show its default
    ''' data-error dialog for cell formatting or parsing failures.
    ''' </summary>
    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError

    End Sub

#Region "DP"

    Private Sub AddDPButton_Click(sender As Object, e As EventArgs) Handles AddDPButton.Click
        ' A down payment needs a customer. The selected customer number is passed to the dialog as
        ' text.
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowChoiceCustomerWarning()
            Exit Sub
        End If
        Dim x As CustomerDownPayment = CreateNewCustomerDownPaymentDialog(CustomerMultiColumnComboBox.SelectedValue.ToString())
        ' A cancelled dialog returns Nothing, and then no list, row or total changes.
        If x IsNot Nothing Then
            ' The new down-payment number is recorded in _SelectedDP before its grid row is filled
            ' by UpdateDPRow and the totals are recalculated to include it.
            _SelectedDP.Add(x.CustomerDownPaymentNo)
            Dim iRow = DPVDataGridView.Rows.Add()
            UpdateDPRow(iRow, x)
            CalculateTotal()
        End If
    End Sub

#End Region

    Private Sub AddCustomerButton_Click(sender As Object, e As EventArgs) Handles AddCustomerButton.Click
        Dim Customer = CreateNewCustomerDialog()
        If Customer IsNot Nothing Then
            ' The combo is rebound first so that the new customer number is among its items when
            ' SelectedValue is set on the next line.
            BindCustomerToComboBox(CustomerMultiColumnComboBox, "")
            CustomerMultiColumnComboBox.SelectedValue = Customer.CustomerNo
        End If
    End Sub

    Private Sub VDataGridView1_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles VDataGridView1.UserDeletedRow
        DeleteChildRow(e.Row)
    End Sub

    Private Sub TaxMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles TaxMultiTypeTextBox.TextChanged

    End Sub

    Private Sub TaxValueMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles TaxValueMultiTypeTextBox.TextChanged

    End Sub


#Region "DataGridView"

#Region "Validated"
    Private Sub VDataGridView1_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellValidated
        If e.ColumnIndex = UnitColumn.Index Then
            Dim r = VDataGridView1.Rows(e.RowIndex)
            ' The product is looked up by the ProductNo cell each time the unit cell validates. An
            ' unknown number leaves the price untouched.
            Dim p = SQL.SelectObject(Of Product)(DbColumns.ProductNo, r.Cells(ProductNoColumn.Index).Value)
            If p Is Nothing Then Exit Sub
            Dim UnitCbo As DataGridViewComboBoxCell
            UnitCbo = r.Cells(UnitColumn.Index)
            If UnitCbo.Value IsNot Nothing Then
                ' The product's own unit uses the plain sales price. Any other unit multiplies it
                ' by that unit's ConvertionValue. For example, SalesPrice 10,000 with a unit of
                ' ConvertionValue 12 and rate 2 gives 10,000 × 12 / 2 = 60,000.
                If p.Unit <> UnitCbo.Value.ToString Then
                    Dim UnitList = CType(UnitCbo.DataSource, List(Of ProductUnit))
                    Dim qpu = From b In UnitList Where b.UnitName = UnitCbo.Value.ToString Let c = b.ConvertionValue Select b
                    Dim pu = qpu.First

                    r.Cells(PriceColumn.Index).Value = (p.SalesPrice * pu.ConvertionValue) / RateMultiTypeTextBox.TextToDecimal
                Else
                    r.Cells(PriceColumn.Index).Value = p.SalesPrice / RateMultiTypeTextBox.TextToDecimal
                End If
            Else
                r.Cells(PriceColumn.Index).Value = p.SalesPrice / RateMultiTypeTextBox.TextToDecimal
            End If
            ' Recalculating the row keeps its derived amounts in line with the new price.
            CalculateRow(r.Index)
        End If
    End Sub
#End Region

    Private Sub ImportExcelButton_Click(sender As Object, e As EventArgs) Handles ImportExcelButton.Click

        ' Splitting on CR and LF separately turns each CRLF into an empty entry, which the Trim
        ' check below skips. For example, "A01\t\t5\r\nB02" yields "A01\t\t5", "" and "B02".
        Dim clipboardLines As String() = Clipboard.GetText().Split(New Char() {vbCr, vbLf})
        ' The product, detail and unit tables are loaded once and passed to UpdateRow for every
        ' pasted line.
        Dim c = SQL.SelectTable(Of Product)()
        Dim d = SQL.SelectTable(Of ProductDetail)()
        Dim Unit = SQL.SelectTable(Of ProductUnit)()
        For i = 0 To clipboardLines.Length - 1
            'Perform processing
            If Not clipboardLines(i).Trim = "" Then
                ' The expected columns are: 0 product number, 1 any text, 2 quantity, 3 unit name,
                ' 4 price, 5 discount. Missing trailing columns keep the defaults set below.
                Dim ClipboardRow = clipboardLines(i).Split(vbTab)
                Dim dbProduct = (From Q In c Where Q.ProductNo = ClipboardRow(0) Select Q).FirstOrDefault
                ' Lines whose first column matches no ProductNo are dropped without any message.
                If dbProduct Is Nothing Then Continue For
                Dim r As Integer = VDataGridView1.Rows.Add()
                Dim vRow = VDataGridView1.Rows(r)
                vRow.Cells(ProductIDColumn.Index).Value = ClipboardRow(0)
                UpdateRow(r, dbProduct, c, d, Unit)
                ' Price and discount are reset to 0 after UpdateRow. A line with fewer than five
                ' columns therefore ends with a price of 0, whatever UpdateRow put there.
                vRow.Cells(PriceColumn.Index).Value = 0
                vRow.Cells(DiscountColumn.Index).Value = 0

                If ClipboardRow.Length > 1 Then
                    ' Column 1's text is ignored. Its presence only causes the database product
                    ' name to be written.
                    vRow.Cells(ProductNameColumn.Index).Value = dbProduct.ProductName
                    If ClipboardRow.Length > 2 Then
                        ' The quantity is stored as the raw pasted string.
                        vRow.Cells(QtyColumn.Index).Value = ClipboardRow(2)
                        If ClipboardRow.Length > 3 Then
                            Dim UnitCbo As DataGridViewComboBoxCell
                            UnitCbo = vRow.Cells(UnitColumn.Index)
                            Dim UnitList = CType(UnitCbo.DataSource, List(Of ProductUnit))
                            Dim qpu = From b In UnitList Where b.UnitName = ClipboardRow(3) Select b
                            ' A unit name not in the list is inserted at its front with
                            ' ConvertionValue 1, so the pasted unit can be selected and priced
                            ' like the base unit.
                            If qpu.Count = 0 Then
                                Dim pu As New ProductUnit
                                pu.ProductNo = dbProduct.ProductNo
                                pu.UnitName = ClipboardRow(3)
                                pu.ConvertionValue = 1
                                UnitList.Insert(0, pu)
                                UnitCbo.Value = pu.UnitName
                                UnitCbo.DataSource = UnitList
                            Else
                                UnitCbo.Value = qpu(0).UnitName
                                UnitCbo.DataSource = UnitList
                            End If
                            If ClipboardRow.Length > 4 Then
                                ' A blank price or discount becomes 0. Otherwise the raw pasted
                                ' text is stored.
                                If ClipboardRow(4).Trim = "" Then
                                    vRow.Cells(PriceColumn.Index).Value = 0
                                Else
                                    vRow.Cells(PriceColumn.Index).Value = ClipboardRow(4)
                                End If

                                If ClipboardRow.Length > 5 Then
                                    If ClipboardRow(5).Trim = "" Then
                                        vRow.Cells(DiscountColumn.Index).Value = 0
                                    Else
                                        vRow.Cells(DiscountColumn.Index).Value = ClipboardRow(5)
                                    End If

                                End If
                            End If

                        End If
                    End If
                End If
                ' The row, the totals and the recurring values are recalculated after each pasted
                ' line, not once at the end.
                CalculateRow(r)
                CalculateTotal()
                CalculateRecurring()
                ClipboardRow = Nothing
            End If
        Next
        clipboardLines = Nothing
    End Sub


#End Region

#Region "browse customer"
    Private Sub BrowseCustomerDetailButton_Click(sender As Object, e As EventArgs) Handles BrowseCustomerDetailButton.Click
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowChoiceCustomerWarning()
            Exit Sub
        End If
        ' BrowseForm lists the details of the selected customer. On OK, the chosen detail's first
        ' and last names fill the name box. The form is disposed whatever the result.
        Dim Browse As New BrowseForm
        Browse.BrowseType = BrowseForm.BrowseTypes.CustomerDetail
        Browse.whereno = CustomerMultiColumnComboBox.SelectedValue
        If Browse.ShowDialog = DialogResult.OK Then
            Dim cd As CustomerDetail = Browse.SelectedObject
            CustomerNameMultiTypeTextBox.Text = cd.FirstName & " " & cd.LastName
        End If
        Browse.Dispose()
    End Sub

#End Region

#Region "Preview faktur pajak"
    Private Sub PreviewFakturPajakToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewFakturPajakToolStripMenuItem.Click
        ' While the split button's drop-down is open, this item previews only if it has no
        ' sub-items. When it has sub-items, the click does nothing. When the drop-down is closed,
        ' it always previews.
        If SplitExpand = True Then
            If PreviewFakturPajakToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewFakturPajakToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True, InvoiceType.FakturPajak, Nothing, Nothing, Nothing)
            End If
        Else
            Print(True, InvoiceType.FakturPajak, Nothing, Nothing, Nothing)
        End If
    End Sub
#End Region

    Private Sub PrintFakturPajakToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintFakturPajakToolStripMenuItem.Click
        Print(False, InvoiceType.FakturPajak, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each recognised type sets which of the four size and weight columns are visible and checks
    ''' exactly one of the four menu items. Any other value changes neither but is still saved.
    ''' </summary>
    Private Sub DatagridviewShowColumn(ByVal type As Byte)

        If type = EnumShowItemDetailType.TypeDefault Then
            WeightColumn.Visible = False
            LengthColumn.Visible = False
            WidthColumn.Visible = False
            HeightColumn.Visible = False
            DefaultToolStripMenuItem.Checked = True
            TampilkanBeratToolStripMenuItem.Checked = False
            TampilkanDimensiToolStripMenuItem.Checked = False
            TampilkanBeratDanDimensiToolStripMenuItem.Checked = False
        ElseIf type = EnumShowItemDetailType.TypeWeight Then
            WeightColumn.Visible = True
            LengthColumn.Visible = False
            WidthColumn.Visible = False
            HeightColumn.Visible = False
            DefaultToolStripMenuItem.Checked = False
            TampilkanBeratToolStripMenuItem.Checked = True
            TampilkanDimensiToolStripMenuItem.Checked = False
            TampilkanBeratDanDimensiToolStripMenuItem.Checked = False
        ElseIf type = EnumShowItemDetailType.TypeDimension Then
            WeightColumn.Visible = False
            LengthColumn.Visible = True
            WidthColumn.Visible = True
            HeightColumn.Visible = True
            DefaultToolStripMenuItem.Checked = False
            TampilkanBeratToolStripMenuItem.Checked = False
            TampilkanDimensiToolStripMenuItem.Checked = True
            TampilkanBeratDanDimensiToolStripMenuItem.Checked = False
        ElseIf type = EnumShowItemDetailType.TypeWeightAndDimension Then
            WeightColumn.Visible = True
            LengthColumn.Visible = True
            WidthColumn.Visible = True
            HeightColumn.Visible = True
            DefaultToolStripMenuItem.Checked = False
            TampilkanBeratToolStripMenuItem.Checked = False
            TampilkanDimensiToolStripMenuItem.Checked = False
            TampilkanBeratDanDimensiToolStripMenuItem.Checked = True
        End If
        ' This saves the ShowType field, not the type parameter. The four menu handlers set
        ' ShowType before calling, so both hold the same value.
        MySettings.ShowItemDetailType = ShowType
        MyConfig.SaveSettings()
    End Sub

    Private Sub DefaultToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefaultToolStripMenuItem.Click
        ShowType = EnumShowItemDetailType.TypeDefault
        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub TampilkanBeratToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TampilkanBeratToolStripMenuItem.Click
        ShowType = EnumShowItemDetailType.TypeWeight
        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub TampilkanDimensiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TampilkanDimensiToolStripMenuItem.Click
        ShowType = EnumShowItemDetailType.TypeDimension
        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub TampilkanBeratDanDimensiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TampilkanBeratDanDimensiToolStripMenuItem.Click
        ShowType = EnumShowItemDetailType.TypeWeightAndDimension
        DatagridviewShowColumn(ShowType)

    End Sub


    Private Sub VDataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles VDataGridView1.MouseDown
        ' A right-click whose hit test gives a negative row but a valid column (the column header
        ' area) opens ContextMenuStrip1 at the mouse position.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim iColumn As Integer = Me.VDataGridView1.HitTest(e.X, e.Y).ColumnIndex
            Dim iRow As Integer = Me.VDataGridView1.HitTest(e.X, e.Y).RowIndex
            If iRow < 0 AndAlso iColumn >= 0 Then
                ContextMenuStrip1.Show(VDataGridView1, e.Location)
            End If

        End If
    End Sub

    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        ' SplitExpand tracks whether the split button's drop-down is open, for the faktur pajak
        ' preview check.
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub
End Class
