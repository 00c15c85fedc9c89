' Loads a sales quotation into the form and resets it for a new entry. ClearField prepares a blank
' quotation. LoadData fetches one quotation, with its details, products, units and product
' details, in a single stored-procedure call. LoadlogData fills the form the same way from an
' object list it is given, and fetches the products with a separate batched query. Both loaders
' fill each grid row in the same order: UpdateRow for product and units, then the stored detail
' values, then CalculateRow, and finally CalculateTotal. LoadData reads _State, which the Status
' property keeps, to decide whether the customer may still change.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Utility
Imports IxroRel.Database
Imports IxroRel.AdoNetOOP
Partial Public Class SalesQuotationForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Every listed button takes MainForm's theme color. The transparency setting is treated as a
    ''' percentage, so a value of 85 gives an Opacity of 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        InsertClipboardButton.BackColor = MainForm.ThemeColor

        Opacity = MySettings.Transparancy / 100
    End Sub
    Public Property EditedObject As SalesQuotation
        Set(value As SalesQuotation)
            _EditedObject = value
        End Set
        Get
            Return _EditedObject
        End Get
    End Property

    Public Property EditedUserLog As UserLog
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
        Get
            Return _EditedUserLog
        End Get
    End Property

#Region "Khusus Add News / EDIT"
    Public Event StatusFormChanged As StatusFormChangedEventHandler
    ''' <summary>
    ''' Setting the status raises StatusFormChanged only when the value actually differs.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return Me._State
        End Get

        Set(value As StatusForm)
            ' The event fires before _State is assigned, so a handler that reads Status still sees
            ' the old state and gets the new one from the event argument.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region

    Private Sub SalesQuotationForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub SalesQuotationForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The quotation list is refreshed only when the form is closing with an OK result;
        ' cancelling or using the close box leaves it as it was.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshSalesQuotation()
        End If
    End Sub

    ''' <summary>
    ''' Resets every header field and the grid for entering a new quotation.
    ''' </summary>
    Private Sub ClearField()
        InfoLabel.Visible = False
        InfoLabel.Text = ""
        SalesQuotationNoMultiTypeTextBox.Text = ""
        QuoteDateTimePicker.Value = Now
        CustomerMultiColumnComboBox.SelectedIndex = -1
        RateMultiTypeTextBox.Text = ""
        QuoteToMultiTypeTextBox.Text = ""
        IsTaxableCheckBox.Checked = False
        GrandTotalMultiTypeTextBox.Text = "0"
        SubTotalMultiTypeTextBox.Text = "0"
        DiscountMultiTypeTextBox.Text = ""
        DiscountValueMultiTypeTextBox.Text = ""
        TaxMultiTypeTextBox.Text = ""
        TaxValueMultiTypeTextBox.Text = ""
        FreightMultiTypeTextBox.Text = "0"

        'Fast Input
        QtyProceededColumn.Visible = False
        ' The grid is emptied and given one blank row so that input can start at once.
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()

        ' The number box is seeded from SQL.GenerateID for the sales quotation table, and focus is
        ' placed there.
        SalesQuotationNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesQuotation, DbColumns.SalesQuotationID, PrimaryColumns.StrSalesQuotationNo)
        SalesQuotationNoMultiTypeTextBox.Focus()
    End Sub
    ''' <summary>
    ''' Only obj.SalesQuotationNo is used from the argument. The object is replaced by the one the
    ''' stored procedure returns, and that result also carries the detail, product, unit and
    ''' product-detail rows used below.
    ''' </summary>
    Private Sub LoadData(obj As SalesQuotation)
        Dim ALLObj = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.SelectSalesQuotationAndDetail, obj.SalesQuotationNo, "")
        obj = ALLObj.OfType(Of SalesQuotation)().FirstOrDefault
        If obj IsNot Nothing Then
            '' sukses mengambil data dari DB berdasarkan nilai parameter yang diberikan
            ' Set Edited Object
            _EditedObject = obj
        Else
            ' When no quotation comes back, the method returns before touching any field, so the
            ' form and _EditedObject keep their earlier contents.
            Return
        End If

        Dim dg As Double
        ' Saving needs update rights on the form. A validated quotation stays editable only for
        ' the user who validated it, compared without regard to case, or for a user for whom
        ' HasOtherModule is true.
        If SQL.CanUpdate(ModuleItemTypes.SalesQuotation, ObjectTypes.Form) Then
            If obj.HasValidate Then
                If obj.ValidateBy.ToUpper = SQL.LoginUser.UserName.ToUpper Then
                    SaveButton.Enabled = True
                ElseIf SQL.HasOtherModule(ModuleItemTypes.SalesQuotation, ObjectTypes.Form) Then
                    SaveButton.Enabled = True
                Else
                    SaveButton.Enabled = False
                End If
            Else
                SaveButton.Enabled = True
            End If
        Else
            SaveButton.Enabled = False
        End If
        ' Next and Save & Print follow the Save button, so all three are enabled or disabled
        ' together.
        NextButton.Enabled = SaveButton.Enabled
        SavePrintToolStripMenuItem.Enabled = SaveButton.Enabled


        ValidateCheckBox.Checked = obj.HasValidate
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        ' vbCr puts the edit information on a second line under the creation information.
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
        SalesQuotationNoMultiTypeTextBox.Text = obj.SalesQuotationID

        If _State = StatusForm.Edit Then
            ' Counts sales order detail rows that refer to this quotation number. In Edit state,
            ' any count above zero locks the customer, because the quotation is already used by a
            ' sales order.
            dg = SQL.SelectRecord("Count", DbTable.SalesOrderDetail, DbColumns.SalesOrderDetailNo, DbColumns.SalesQuotationNo, obj.SalesQuotationNo)
            Debug.Print(dg.ToString)
            If dg > 0 Then
                CustomerMultiColumnComboBox.Enabled = False
                BrowseSupplierButton.Enabled = False
            End If
        End If

        'Fast Input
        QtyProceededColumn.Visible = True
        ' The rate must be in place before the row loop, because UpdateRow divides the product's
        ' sales price by it.
        RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString(DecimalFormat)
        QuoteToMultiTypeTextBox.Text = obj.QuoteTo
        QuoteDateTimePicker.Value = obj.QuoteDate
        ClosePOCheckBox.Checked = obj.IsClosed
        ' The taxable flag is also set before the loop, because CalculateRow computes row tax only
        ' when this box is checked.
        IsTaxableCheckBox.Checked = obj.IsTaxable

        GrandTotalMultiTypeTextBox.Text = obj.GrandTotal.ToString(DecimalFormat)
        FreightMultiTypeTextBox.Text = obj.Freight.ToString(DecimalFormat)

        DescriptionMultiTypeTextBox.Text = obj.Description

        VDataGridView1.Rows.Clear()

        ' The one mixed result list is split by type, so each row can find its product without
        ' another database call.
        Dim ListDetail As List(Of SalesQuotationDetail) = ALLObj.OfType(Of SalesQuotationDetail).ToList
        Dim ListProduct As List(Of Product) = ALLObj.OfType(Of Product).ToList
        Dim ListUnit As List(Of ProductUnit) = ALLObj.OfType(Of ProductUnit).ToList
        Dim ListDetailProduct As List(Of ProductDetail) = ALLObj.OfType(Of ProductDetail).ToList
        '  refil table pertama kali
        For i As Integer = 0 To ListDetail.Count - 1
            ' Rows.Add returns the new row's index, which UpdateRow and CalculateRow then use.
            Dim rowindex As Integer = VDataGridView1.Rows.Add

            Dim row As DataGridViewRow = VDataGridView1.Rows(rowindex)
            Dim detail As SalesQuotationDetail = ListDetail(i)
            row.Tag = detail
            '' Set nilai atas selain rumus
            Dim objProduct As Product = (From Pr As Product In ListProduct Where Pr.ProductNo = detail.ProductNo Select Pr).FirstOrDefault
            ' UpdateRow runs first and sets the product, the unit list and a list price. The
            ' stored detail values that follow then overwrite unit, name and price with what was
            ' saved on the quotation.
            UpdateRow(rowindex, objProduct, ListProduct, ListDetailProduct, ListUnit)
            row.Cells(IsTaxableColumn.Index).Value = detail.IsTaxable

            row.Cells(UnitColumn.Index).Value = detail.UnitName
            row.Cells(ProductNameColumn.Index).Value = detail.ProductName

            row.Cells(PriceColumn.Index).Value = detail.Price
            row.Cells(DiscountColumn.Index).Value = detail.Discount
            row.Cells(SubTotalColumn.Index).Value = detail.Total
            row.Cells(DiscountValueColumn.Index).Value = detail.DiscountValue
            row.Cells(QtyColumn.Index).Value = detail.Qty

            row.Cells(QtyProceededColumn.Index).Value = detail.QtyProceeded
            row.Cells(IsClosedColumn.Index).Value = detail.IsClosed
            ' CalculateRow recomputes the discount value and subtotal from price, discount and
            ' quantity, replacing the stored DiscountValue and Total just written to the row.
            CalculateRow(rowindex)
        Next

        SubTotalMultiTypeTextBox.Text = obj.SubTotal.ToString(DecimalFormat)
        DiscountMultiTypeTextBox.Text = obj.Discount
        ' DiscountValue is nullable, so the box keeps its cleared text when no value was stored.
        If obj.DiscountValue IsNot Nothing Then
            DiscountValueMultiTypeTextBox.Text = obj.DiscountValue.Value.ToString(DecimalFormat)
        End If

        FreightMultiTypeTextBox.Text = obj.Freight.ToString(DecimalFormat)
        ' Tax percentage and tax value are shown only for a taxable quotation. Otherwise the tax
        ' boxes keep their earlier text.
        If obj.IsTaxable Then
            TaxMultiTypeTextBox.Text = obj.PercentageTax.Value.ToString(DecimalFormat)
            TaxValueMultiTypeTextBox.Text = obj.TaxValue.Value.ToString(DecimalFormat)
        End If

        'refresh tax, total, dsb
        CalculateTotal()

    End Sub
    ''' <summary>
    ''' Fills the form from an object list that is already loaded, such as a user-log snapshot. A
    ''' null or empty list, or a list without a SalesQuotation, leaves the form unchanged.
    ''' </summary>
    Private Sub LoadlogData(ALLobj As List(Of Object))
        If ALLobj IsNot Nothing AndAlso ALLobj.Count > 0 Then
            '' sukses mengambil data dari DB berdasarkan nilai parameter yang diberikan
            ' buka form
            Dim obj As SalesQuotation = Nothing
            obj = ALLobj.OfType(Of SalesQuotation).FirstOrDefault
            If obj IsNot Nothing Then
                ' pastikan ada data pada class
            Else
                Return
            End If

            '' isikan semua field yang ada pada form dengan data yang terdapat pada object
            ValidateCheckBox.Checked = obj.HasValidate
            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

            CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
            SalesQuotationNoMultiTypeTextBox.Text = obj.SalesQuotationID

            ' Unlike LoadData, this always locks the customer and its browse button, whatever the
            ' state. Save-button rights are not touched here.
            CustomerMultiColumnComboBox.Enabled = False
            BrowseSupplierButton.Enabled = False

            'Fast Input
            QtyProceededColumn.Visible = True
            RateMultiTypeTextBox.Text = obj.CurrencyConvertion.ToString(DecimalFormat)
            QuoteToMultiTypeTextBox.Text = obj.QuoteTo
            QuoteDateTimePicker.Value = obj.QuoteDate
            ClosePOCheckBox.Checked = obj.IsClosed
            IsTaxableCheckBox.Checked = obj.IsTaxable


            GrandTotalMultiTypeTextBox.Text = obj.GrandTotal.ToString(DecimalFormat)
            FreightMultiTypeTextBox.Text = obj.Freight.ToString(DecimalFormat)

            DescriptionMultiTypeTextBox.Text = obj.Description

            VDataGridView1.Rows.Clear()

            Dim ListDetail As List(Of SalesQuotationDetail) = ALLobj.OfType(Of SalesQuotationDetail).ToList

            Dim GetProduct As String = ""
            If ListDetail IsNot Nothing AndAlso ListDetail.Count > 0 Then
                ' Builds the IN list from the detail product numbers. Nulls become empty strings
                ' and single quotes are doubled, so P1 and O'K become P1','O''K, which the format
                ' below wraps as 'P1','O''K'.
                Dim listofproduct = From item In ListDetail Select If(item.ProductNo, "").Replace("'", "''")
                GetProduct = String.Join("','", listofproduct.ToArray)
            End If
            ' With no details, GetProduct stays empty and each query asks for IN (''), which
            ' matches only an empty product number.
            Dim QueryProduct As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Product, DbColumns.ProductNo, GetProduct)
            Dim QueryProductUnit As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductUnit, DbColumns.ProductNo, GetProduct)
            Dim QueryProductDetail As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductDetail, DbColumns.ProductNo, GetProduct)
            ' The three SELECTs are sent as one batch, and SelectTable is given the three types,
            ' so a single call returns products, units and product details together.
            Dim AllObjProduct As List(Of Object) = SQL.SelectTable(Of Product, ProductUnit, ProductDetail)(QueryProduct & QueryProductUnit & QueryProductDetail)
            Dim ListProduct As List(Of Product) = AllObjProduct.OfType(Of Product).ToList
            Dim ListUnit As List(Of ProductUnit) = AllObjProduct.OfType(Of ProductUnit).ToList
            Dim ListDetailProduct As List(Of ProductDetail) = AllObjProduct.OfType(Of ProductDetail).ToList

            '  refil table pertama kali
            For i As Integer = 0 To ListDetail.Count - 1
                Dim rowindex As Integer = VDataGridView1.Rows.Add

                Dim row As DataGridViewRow = VDataGridView1.Rows(rowindex)
                Dim detail As SalesQuotationDetail = ListDetail(i)
                row.Tag = detail
                '' Set nilai atas selain rumus
                Dim objProduct As Product = (From Pr As Product In ListProduct Where Pr.ProductNo = detail.ProductNo Select Pr).FirstOrDefault
                UpdateRow(rowindex, objProduct, ListProduct, ListDetailProduct, ListUnit)
                row.Cells(IsTaxableColumn.Index).Value = detail.IsTaxable

                row.Cells(UnitColumn.Index).Value = detail.UnitName
                row.Cells(ProductNameColumn.Index).Value = detail.ProductName

                row.Cells(PriceColumn.Index).Value = detail.Price
                row.Cells(DiscountColumn.Index).Value = detail.Discount
                row.Cells(SubTotalColumn.Index).Value = detail.Total
                row.Cells(DiscountValueColumn.Index).Value = detail.DiscountValue
                row.Cells(QtyColumn.Index).Value = detail.Qty

                row.Cells(QtyProceededColumn.Index).Value = detail.QtyProceeded
                row.Cells(IsClosedColumn.Index).Value = detail.IsClosed
                CalculateRow(rowindex)
            Next

            SubTotalMultiTypeTextBox.Text = obj.SubTotal.ToString(DecimalFormat)
            DiscountMultiTypeTextBox.Text = obj.Discount
            If obj.DiscountValue IsNot Nothing Then
                DiscountValueMultiTypeTextBox.Text = obj.DiscountValue.Value.ToString(DecimalFormat)
            End If

            FreightMultiTypeTextBox.Text = obj.Freight.ToString(DecimalFormat)
            If obj.IsTaxable Then
                TaxMultiTypeTextBox.Text = obj.PercentageTax.Value.ToString(DecimalFormat)
                TaxValueMultiTypeTextBox.Text = obj.TaxValue.Value.ToString(DecimalFormat)
            End If

            'refresh tax, total, dsb
            CalculateTotal()
        End If

    End Sub
    ''' <summary>
    ''' Recomputes one row's discount value, subtotal and, when the quotation is taxable, its tax
    ''' from the cells' current contents.
    ''' </summary>
    Private Sub CalculateRow(ByVal RowIndex As Integer)
        Dim row As DataGridViewRow = VDataGridView1.Rows(RowIndex)

        Dim Disc As String = ""
        Dim Price As Decimal = 0
        Dim Qty As Decimal = 0

        ' Empty or Nothing cells count as an empty discount, a price of 0 and a quantity of 0
        ' instead of failing conversion.
        If row.Cells(DiscountColumn.Index).Value IsNot Nothing Then
            Disc = row.Cells(DiscountColumn.Index).Value.ToString()
        End If

        If row.Cells(PriceColumn.Index).Value IsNot Nothing Then
            If row.Cells(PriceColumn.Index).Value.ToString <> "" Then
                Price = CDec(row.Cells(PriceColumn.Index).Value)
            End If
        End If

        If row.Cells(QtyColumn.Index).Value IsNot Nothing Then
            If row.Cells(QtyColumn.Index).Value.ToString <> "" Then
                Qty = CDec(row.Cells(QtyColumn.Index).Value)
            End If
        End If

        ' The discount is subtracted from the unit price before multiplying by quantity, so
        ' GetDiscountValue's result acts per unit. With price 100, a discount value of 10 and
        ' quantity 3, the subtotal is 3 × 90 = 270.
        Dim DiscVal = (GetDiscountValue(Disc, Price))
        row.Cells(DiscountValueColumn.Index).Value = DiscVal
        Dim subtotal = Qty * (Price - DiscVal)
        row.Cells(SubTotalColumn.Index).Value = subtotal

        ' When the quotation is not taxable, TaxValueColumn is left as it was rather than being
        ' zeroed.
        If IsTaxableCheckBox.Checked Then
            Dim PercentTax As Decimal = 0
            ' A blank tax box means 0 percent. Continuing the example at 10 percent, a taxable row
            ' gets 270 × 10 / 100 = 27, and a non-taxable row gets 0.
            If TaxMultiTypeTextBox.Text.Trim = "" Then
            Else
                PercentTax = TaxMultiTypeTextBox.TextToDecimal
            End If
            If row.Cells(IsTaxableColumn.Index).Value Then
                row.Cells(TaxValueColumn.Index).Value = subtotal * PercentTax / 100
            Else
                row.Cells(TaxValueColumn.Index).Value = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills a grid row from a product (an object, a DataRow or a DataRowView) at the product's
    ''' sales price in the form's currency; Nothing clears the row. The grid has no component
    ''' rows, so a bundle stays one line.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object, ByVal productlist As List(Of Product),
                          ByVal productdet As List(Of ProductDetail), ByVal productunit As List(Of ProductUnit))
        ' A DataRow or DataRowView is converted into a Product. Any other type, including Nothing,
        ' leaves p empty, so the row is cleared.
        Dim p As Product = Nothing
        If TypeOf obj Is DataRow Then
            p = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            p = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            p = CType(obj, Product)
        End If

        Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        Dim cellunit As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
        ' Clearing also detaches the unit list, so the combo cell keeps no units from the previous
        ' product.
        If p Is Nothing Then
            row.Cells(ProductNoColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Value = Nothing
            row.Cells(ProductIDColumn.Index).Tag = Nothing
            row.Cells(ProductNameColumn.Index).Value = Nothing
            cellunit.Value = Nothing
            cellunit.DataSource = Nothing
            Return
        End If

        row.Cells(ProductNoColumn.Index).Value = p.ProductNo
        row.Cells(ProductIDColumn.Index).Value = p.ProductID
        ' The Product object itself is kept in the ID cell's Tag, so later code can read it
        ' without another lookup.
        row.Cells(ProductIDColumn.Index).Tag = p
        row.Cells(ProductNameColumn.Index).Value = p.ProductName

        ' The product's own unit is offered first with conversion 1, ahead of its extra units.
        If p.Unit Is Nothing Then p.Unit = ""
        Dim units As List(Of ProductUnit)
        ' Without a preloaded unit list, units are fetched for this one product. The loaders
        ' always pass their lists, which avoids a query per row.
        If productunit Is Nothing Then
            units = SQL.SelectProductUnitByProductNo(p.ProductNo, "")
        Else
            units = (From u In productunit Where u.ProductNo = p.ProductNo Select u).ToList
        End If
        ' A product without its own unit gets a three-space placeholder, so the inserted base
        ' entry still has a non-empty name for the combo to display.
        units.Insert(0, New ProductUnit With {.ProductNo = p.ProductNo, .UnitName = If(p.Unit.Trim = "", Space(3), p.Unit), .ConvertionValue = 1})
        cellunit.DisplayMember = DbColumns.UnitName
        cellunit.ValueMember = DbColumns.UnitName
        cellunit.DataSource = units
        ' With no own unit, the cell value stays Nothing and the cell is read-only, so no unit can
        ' be picked for that product.
        cellunit.Value = If(p.Unit.Trim = "", Nothing, p.Unit)
        cellunit.ReadOnly = p.Unit.Trim = ""
        ' The price of the product's own unit, as CellValidated sets it when the unit changes.
        If RateMultiTypeTextBox.TextToDecimal <> 0 Then row.Cells(PriceColumn.Index).Value = p.SalesPrice / RateMultiTypeTextBox.TextToDecimal
    End Sub
End Class
