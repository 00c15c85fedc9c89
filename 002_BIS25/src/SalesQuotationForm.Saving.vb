' Edits one sales quotation: it totals the grid rows into the summary text boxes, prepares the
' form on load for add, edit or view mode, builds the print-template menu, and saves the header
' with its detail rows. Save reads subtotal, tax and grand total back from the summary boxes that
' CalculateTotal fills, so the stored totals are whatever was last displayed. Mode is held in
' _State and changed through Status; _EditedObject holds the record being edited. Editing saves by
' deleting the stored quotation and then saving it again, and the XElement handed to the delete
' call is passed on to that save.
Imports ZENTAVIO
Imports BIS.SQLFramework
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio
Imports BIS25.BISGlobalFunction
Imports BIS25.GlobalModule
Partial Public Class SalesQuotationForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Sums the SubTotal cell of each real row into vTotal and adds up per-row tax. Tax percent and
    ''' freight are read from their boxes and stay 0 when those boxes are blank. Example, assuming
    ''' GetDiscountValue gives 0: rows of 100 (taxable) and 50 (not taxable), tax 10, freight 5 give
    ''' subtotal 150, tax 10 and grand total 150 - 0 + 10 + 5 = 165.
    ''' </summary>
    Private Sub CalculateTotal()
        Dim vTotal As Decimal = 0
        Dim vTaxValue As Decimal = 0
        Dim vFreight As Decimal = 0
        Dim vTaxPercent As Decimal = 0
        Dim vSubTotalPerRow As Decimal = 0
        Dim vSubTotalAfterDiscount As Decimal = 0
        Dim vTaxPerRow As Decimal = 0
        If TaxMultiTypeTextBox.Text.Trim <> "" Then
            vTaxPercent = TaxMultiTypeTextBox.TextToDecimal
        End If
        If FreightMultiTypeTextBox.Text.Trim <> "" Then
            vFreight = FreightMultiTypeTextBox.TextToDecimal
        End If
        ' With no rows only the else branch runs, so subtotal shows 0 and grand total is the
        ' freight alone.
        If VDataGridView1.Rows.Count > 0 Then
            For Each row As DataGridViewRow In VDataGridView1.Rows
                ' The grid's placeholder row holds no data and would otherwise add empty values.
                If row.IsNewRow Then
                    Continue For
                End If
                ' Reset on each row, so a row with an empty subtotal adds no tax instead of
                ' reusing the previous row's amount.
                vSubTotalPerRow = 0
                vTaxPerRow = 0
                If row.Cells(SubTotalColumn.Index).Value IsNot Nothing Then
                    If row.Cells(SubTotalColumn.Index).Value.ToString.Trim <> "" Then
                        vSubTotalPerRow = CDec(row.Cells(SubTotalColumn.Index).Value)
                        vTotal += vSubTotalPerRow
                    End If
                End If
                ' The header discount is taken off each row before its tax is worked out, so tax
                ' is charged on the discounted amount.
                vSubTotalAfterDiscount = vSubTotalPerRow - GetDiscountValue(DiscountMultiTypeTextBox, vSubTotalPerRow)
                ' CBool(Nothing) is False, so a row whose taxable cell was never set counts as not
                ' taxable.
                If CBool(row.Cells(IsTaxableColumn.Index).Value) Then
                    vTaxPerRow = (vSubTotalAfterDiscount * vTaxPercent) / 100
                Else
                    vTaxPerRow = 0
                End If
                vTaxValue += vTaxPerRow
            Next
            SubTotalMultiTypeTextBox.Text = vTotal.ToString(DecimalFormat)
            ' The header checkbox overrides the per-row flags: when it is unchecked, the computed
            ' tax is dropped and left out of the grand total.
            If IsTaxableCheckBox.Checked Then
                ' A zero tax with no percentage entered shows a blank box rather than a formatted
                ' zero.
                If vTaxValue = 0 And TaxMultiTypeTextBox.Text.Trim = "" Then
                    TaxValueMultiTypeTextBox.Text = ""
                    vTaxValue = 0
                Else
                    TaxValueMultiTypeTextBox.Text = vTaxValue.ToString(DecimalFormat)
                End If
            Else
                TaxValueMultiTypeTextBox.Text = ""
                vTaxValue = 0
            End If
            ' The total discount is worked out again on the whole subtotal rather than by adding
            ' up the per-row discounts used for tax.
            Dim vDiscount As Decimal = GetDiscountValue(DiscountMultiTypeTextBox, vTotal)
            ' Leaves the box alone while it has focus, so the value being typed is not
            ' overwritten.
            If Not DiscountValueMultiTypeTextBox.Focused Then
                DiscountValueMultiTypeTextBox.Text = vDiscount.ToString(DecimalFormat)
            End If
            ' Grand total = subtotal - discount + tax + freight.
            GrandTotalMultiTypeTextBox.Text = (vTotal - vDiscount + vTaxValue + vFreight).ToString(DecimalFormat)
        Else
            SubTotalMultiTypeTextBox.Text = vTotal.ToString(DecimalFormat)
            GrandTotalMultiTypeTextBox.Text = vFreight.ToString(DecimalFormat)
            If IsTaxableCheckBox.Checked Then
                ' vTaxValue is still 0 here, so a taxable empty quotation shows a formatted zero.
                TaxValueMultiTypeTextBox.Text = vTaxValue.ToString(DecimalFormat)
            Else
                TaxValueMultiTypeTextBox.Text = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Column types and formats are set before the mode-specific loading, so the grid already has
    ''' decimal columns when data goes into it. Permission checks all go through SQL.HasOtherModule.
    ''' </summary>
    Private Sub SalesQuotationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then 'ini supaya tidak diload 2 kali
            ' SetStatusLoading here and SetStatusReady at the end use the same flag, so they
            ' always run as a pair.
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me) 'Logic  

        ' The validate checkbox is shown and enabled only when that module is granted.
        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.AllowValidateSalesQuotation, Query.ObjectTypes.OtherModule)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible

        'Security 
        Dim CanPrint As Boolean = True
        ' Preview and print are turned off when LockPreview is granted.
        If SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, Query.ObjectTypes.OtherModule) Then
            CanPrint = False
        End If
        If EditedObject IsNot Nothing Then
            ' Also turned off when the quotation being edited is already validated and the user
            ' lacks permission to print validated data; AndAlso reads HasValidate only when that
            ' permission is missing.
            If Not SQL.HasOtherModule(OtherModuleItemTypes.BolehPreviewPrintDataYangSudahValidasi, Query.ObjectTypes.OtherModule) AndAlso _EditedObject.HasValidate Then
                CanPrint = False
            End If
        End If
        PreviewToolStripMenuItem.Enabled = CanPrint
        PrintToolStripMenuItem.Enabled = CanPrint

        ' The quote date can be changed unless LockSalesQuotationDate is granted.
        QuoteDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockSalesQuotationDate, Query.ObjectTypes.OtherModule) 'Security 

        ' The customer list is bound before the mode-specific loading below.
        BindCustomerToComboBox(CustomerMultiColumnComboBox, "") 'data source

        'Update 2021032: supaya bisa masuk pivot, lalu kalau ada sum dibelakang komanya bisa 2 digit
        DirectCast(QtyColumn, DataGridViewColumn).ValueType = GetType(Decimal)
        DirectCast(QtyColumn, DataGridViewColumn).DefaultCellStyle.Format = DecimalFormat
        'End update 2021032

        QtyProceededColumn.ValueType = GetType(Decimal)
        ' Decimal types let CalculateTotal and Save apply CDec to the cell values, and give them
        ' the shared DecimalFormat.
        QtyProceededColumn.DefaultCellStyle.Format = DecimalFormat

        DirectCast(PriceColumn, DataGridViewColumn).ValueType = GetType(Decimal)
        DirectCast(PriceColumn, DataGridViewColumn).DefaultCellStyle.Format = DecimalFormat

        SubTotalColumn.ValueType = GetType(Decimal)
        SubTotalColumn.DefaultCellStyle.Format = DecimalFormat
        ' A neutral rate of 1 is the default; Save also stores 1 when this box is blank or exactly
        ' "0".
        RateMultiTypeTextBox.Text = "1"

        ' Edit fills the form from the existing record; View shows an older snapshot from the user
        ' log instead.
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The log's OldObject is XML, turned back into a list of objects using
                    ' ListType.
                    Dim firstsalesquotation As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadlogData(firstsalesquotation)
                End If
            End If
            ' View mode only looks at a logged snapshot, so every save path is disabled.
            SaveButton.Enabled = False
            SplitButton2.Enabled = SaveButton.Enabled
            NextButton.Enabled = SaveButton.Enabled
        Else
            ' Add proposes the next ID; Save checks again whether the ID is taken before
            ' inserting.
            SalesQuotationNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesQuotation, DbColumns.SalesQuotationID, PrimaryColumns.StrSalesQuotationNo)
        End If
        ' The template menu is built in every mode.
        AddPriviewFileName()
        If Not IsInitializing Then 'ini supaya tidak diload 2 kali
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Keeps only the sales-quotation templates and takes the one named "Default" as
    ''' DefaultSQInvoice, or else the first one. A sub-menu is built only when there are two or more
    ''' templates. With none, DefaultSQInvoice is left as it was.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim BranchLocation As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate
        If BranchLocation IsNot Nothing AndAlso BranchLocation.Count > 0 Then
            Dim BranchLocationFilter As List(Of InvoiceTemplate) = _
                    (From branch In BranchLocation
                     Where branch.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesQuotation
                     Select branch).ToList

            If BranchLocationFilter IsNot Nothing AndAlso BranchLocationFilter.Count > 0 Then
                DefaultSQInvoice = (From branch In BranchLocationFilter
                                    Where branch.ReportName = "Default"
                                    Select branch).FirstOrDefault
                If DefaultSQInvoice Is Nothing Then
                    DefaultSQInvoice = BranchLocationFilter(0)
                End If

                If BranchLocationFilter.Count > 1 Then
                    For Each report In BranchLocationFilter
                        Dim NewToolBarMenu As ToolStripMenuItem = New ToolStripMenuItem(report.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        ' The item's Name carries the template file name, which the click handler
                        ' reads back.
                        NewToolBarMenu.Name = report.FileName
                        NewToolBarMenu.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(NewToolBarMenu)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens a preview using the file name stored in the clicked item's Name.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim cmenu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, Nothing, cmenu.Name)
    End Sub
    ''' <summary>
    ''' Any status other than Add or View, including None, gets the edit title.
    ''' </summary>
    Private Sub SalesQuotationForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "SQ [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "SQ [View]"
        Else
            Me.Text = "SQ [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Commits pending grid edits first, so the cell still being typed in is included. Then it
    ''' checks the header, sets the internal number, builds the header from the form, and builds one
    ''' detail per row. Add inserts the quotation. Edit deletes the stored record and saves it
    ''' again. Isnext asks whether to start a new quotation, and IsPrint prints after a successful
    ''' save.
    ''' </summary>
    Private Sub Save(Isnext As Boolean, IsPrint As Boolean)
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' View and None never save.
        If Not _State = StatusForm.View And Not _State = StatusForm.None Then
            If SalesQuotationNoMultiTypeTextBox.Text.Trim = "" Then
                ShowSQNoWarning()
                SalesQuotationNoMultiTypeTextBox.Focus()
            ElseIf CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
                ShowChoiceCustomerWarning()
                CustomerMultiColumnComboBox.Focus()
            Else
                ' A blank freight box is set to "0" so the header stores a zero freight.
                If FreightMultiTypeTextBox.Text.Trim = "" Then
                    FreightMultiTypeTextBox.Text = "0"
                End If
                Dim NewSalesQuotation As New SalesQuotation
                If _State = StatusForm.Add Then
                    ' Existing comment aside: the user can take a newly generated ID or go back
                    ' and edit the one typed in.
                    If SQL.CheckCode(DbTable.SalesQuotation, DbColumns.SalesQuotationID, SalesQuotationNoMultiTypeTextBox.Text) Then 'jika kode sudah ada diakai
                        If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                            SalesQuotationNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesQuotation, DbColumns.SalesQuotationID, PrimaryColumns.StrSalesQuotationNo)
                        Else
                            SalesQuotationNoMultiTypeTextBox.Focus()
                            Exit Sub
                        End If
                    End If
                    ' The internal number is generated apart from the visible ID and is the key
                    ' the detail numbers are built from.
                    NewSalesQuotation.SalesQuotationNo = SQL.GenerateNo(DbTable.SalesQuotation, DbColumns.SalesQuotationNo, PrimaryColumns.StrSalesQuotationNo, 10)
                ElseIf _State = StatusForm.Edit Then
                    NewSalesQuotation.SalesQuotationNo = _EditedObject.SalesQuotationNo
                    ' Reloads the stored record so the save starts from the current database
                    ' values; both _EditedObject and the new header then refer to it.
                    Dim SalesQuotationFromDB As SalesQuotation = SQL.SelectObject(Of SalesQuotation)(DbColumns.SalesQuotationNo, _EditedObject.SalesQuotationNo, "")
                    If SalesQuotationFromDB IsNot Nothing Then
                        _EditedObject = SalesQuotationFromDB
                        NewSalesQuotation = SalesQuotationFromDB
                    Else
                        ' If the record no longer exists, the user can save it again as new
                        ' through Status, or cancel.
                        If ShowReSave() = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                        Else
                            Exit Sub
                        End If
                    End If
                    ' A changed ID must not already belong to another quotation; a case-only
                    ' change such as "sq-1" to "SQ-1" counts as unchanged and is not checked.
                    If _EditedObject.SalesQuotationID.ToUpper = SalesQuotationNoMultiTypeTextBox.Text.ToUpper = False Then
                        If SQL.CheckCode(DbTable.SalesQuotation, DbColumns.SalesQuotationID, SalesQuotationNoMultiTypeTextBox.Text) Then 'jika kode sudah ada diakai
                            ShowIDHasBeenUsed()
                            SalesQuotationNoMultiTypeTextBox.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                ' Creator and branch are set only for new records, so edits keep the original
                ' creator.
                If _State = StatusForm.Add Then
                    NewSalesQuotation.CreatedBy = SQL.LoginUser.UserName
                    NewSalesQuotation.CreatedOn = Now()
                    If SQL.LoginUser.BranchNo IsNot Nothing Then
                        NewSalesQuotation.BranchNo = SQL.LoginUser.BranchNo
                    End If
                End If
                NewSalesQuotation.SalesQuotationID = SalesQuotationNoMultiTypeTextBox.Text
                NewSalesQuotation.CustomerNo = CustomerMultiColumnComboBox.SelectedValue.ToString
                ' A blank rate or exactly "0" is stored as 1; any other text is parsed.
                If RateMultiTypeTextBox.Text.Trim = "" Then
                    NewSalesQuotation.CurrencyConvertion = 1
                ElseIf RateMultiTypeTextBox.Text.Trim = "0" Then
                    NewSalesQuotation.CurrencyConvertion = 1
                Else
                    NewSalesQuotation.CurrencyConvertion = RateMultiTypeTextBox.TextToDecimal
                End If
                NewSalesQuotation.QuoteDate = QuoteDateTimePicker.Value
                NewSalesQuotation.Description = DescriptionMultiTypeTextBox.Text

                NewSalesQuotation.IsTaxable = IsTaxableCheckBox.Checked
                NewSalesQuotation.SubTotal = SubTotalMultiTypeTextBox.TextToDecimal
                ' The raw discount text is stored, and its value is worked out again from the
                ' displayed subtotal.
                NewSalesQuotation.Discount = DiscountMultiTypeTextBox.Text
                NewSalesQuotation.DiscountValue = GetDiscountValue(DiscountMultiTypeTextBox, SubTotalMultiTypeTextBox.TextToDecimal)
                NewSalesQuotation.Freight = FreightMultiTypeTextBox.TextToDecimal
                NewSalesQuotation.QuoteTo = QuoteToMultiTypeTextBox.Text
                NewSalesQuotation.IsClosed = ClosePOCheckBox.Checked
                ' Tax is kept only when the chosen customer has a TaxNo; otherwise the quotation
                ' is saved as not taxable, with tax fields cleared.
                If NewSalesQuotation.IsTaxable Then

                    Dim SelectedCustomer As Customer = DirectCast(CustomerMultiColumnComboBox.SelectedItem, Customer)
                    NewSalesQuotation.TaxNo = SelectedCustomer.TaxNo
                    If Not NewSalesQuotation.TaxNo.HasValue Then
                        NewSalesQuotation.IsTaxable = False
                        NewSalesQuotation.TaxValue = Nothing
                        NewSalesQuotation.PercentageTax = Nothing 'Kosong jika tanpa pajak
                    Else
                        NewSalesQuotation.PercentageTax = TaxMultiTypeTextBox.TextToDecimal  'Kosong jika tanpa pajak
                        NewSalesQuotation.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
                    End If
                Else
                    NewSalesQuotation.TaxValue = Nothing
                    NewSalesQuotation.PercentageTax = Nothing
                    NewSalesQuotation.TaxNo = Nothing
                End If

                ' If the form showed tax but the customer has no TaxNo, the shown tax is taken out
                ' of the grand total. Example: grand total 110 with tax 10 is stored as 100.
                NewSalesQuotation.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal - If(IsTaxableCheckBox.Checked AndAlso Not NewSalesQuotation.IsTaxable, TaxValueMultiTypeTextBox.TextToDecimal, 0D)
                NewSalesQuotation.UpdateOn = Now()
                NewSalesQuotation.UpdateBy = SQL.LoginUser.UserName
                NewSalesQuotation.HasValidate = ValidateCheckBox.Checked

                ' The validator and time are set when the box is checked and cleared when it is
                ' not.
                If NewSalesQuotation.HasValidate Then
                    NewSalesQuotation.ValidateBy = SQL.LoginUser.UserName
                    NewSalesQuotation.ValidateOn = Now()
                Else
                    NewSalesQuotation.ValidateBy = Nothing
                    NewSalesQuotation.ValidateOn = Nothing
                End If
                Dim ListSalesQuotationDetail As New List(Of SalesQuotationDetail)
                ' Counts only accepted rows, so detail numbers stay in unbroken order when rows
                ' are skipped. Example: the third accepted row of quotation "Q" becomes "Q-0003".
                Dim vCountRow As Integer = 0
                For Each row As DataGridViewRow In VDataGridView1.Rows
                    Dim NewSalesQuotationDetail As New SalesQuotationDetail
                    With row
                        If .IsNewRow Then Continue For
                        ' Rows without a product are skipped without a message. A missing quantity
                        ' or price aborts the whole save, and since saving happens after the loop
                        ' nothing is written.
                        If .Cells(ProductNoColumn.Index).Value Is Nothing Then
                            Continue For
                        End If
                        If .Cells(QtyColumn.Index).Value Is Nothing Then
                            ShowQtyWarning()
                            Exit Sub
                        ElseIf .Cells(QtyColumn.Index).Value.ToString = "" Then
                            ShowQtyWarning()
                            Exit Sub
                        ElseIf CDec(.Cells(QtyColumn.Index).Value) <= 0 Then
                            ShowQtyNegativeWarning()
                            Exit Sub
                        ElseIf .Cells(PriceColumn.Index).Value Is Nothing Then
                            ShowPriceNullWarning()
                            Exit Sub
                        ElseIf .Cells(PriceColumn.Index).Value.ToString = "" Then
                            ShowPriceNullWarning()
                            Exit Sub
                        Else
                            vCountRow += 1
                            NewSalesQuotationDetail.SalesQuotationDetailNo = NewSalesQuotation.SalesQuotationNo + "-" + vCountRow.ToString("0000")
                            NewSalesQuotationDetail.SalesQuotationNo = NewSalesQuotation.SalesQuotationNo
                            NewSalesQuotationDetail.ProductNo = .Cells(ProductNoColumn.Index).Value.ToString
                            NewSalesQuotationDetail.Qty = CDec(.Cells(QtyColumn.Index).Value)
                            ' Unchecking the header taxable box saves every detail as not taxable,
                            ' whatever its row flag.
                            If Not IsTaxableCheckBox.Checked Then
                                NewSalesQuotationDetail.IsTaxable = False
                            Else
                                NewSalesQuotationDetail.IsTaxable = CBool(.Cells(IsTaxableColumn.Index).Value)
                            End If

                            If .Cells(ProductNameColumn.Index).Value Is Nothing Then
                                NewSalesQuotationDetail.ProductName = ""
                            Else
                                If .Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                                    NewSalesQuotationDetail.ProductName = ""
                                Else
                                    NewSalesQuotationDetail.ProductName = .Cells(ProductNameColumn.Index).Value.ToString
                                End If
                            End If

                            If .Cells(DiscountColumn.Index).Value Is Nothing Then
                                NewSalesQuotationDetail.Discount = ""
                            Else
                                If .Cells(DiscountColumn.Index).Value.ToString.Trim = "" Then
                                    NewSalesQuotationDetail.Discount = ""
                                Else
                                    NewSalesQuotationDetail.Discount = .Cells(DiscountColumn.Index).Value.ToString
                                End If
                            End If

                            If .Cells(PriceColumn.Index).Value Is Nothing Then
                                NewSalesQuotationDetail.Price = 0
                            Else
                                If .Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                                    NewSalesQuotationDetail.Price = 0
                                Else
                                    NewSalesQuotationDetail.Price = CDec(.Cells(PriceColumn.Index).Value)
                                End If
                            End If

                            If .Cells(DiscountValueColumn.Index).Value Is Nothing Then
                                NewSalesQuotationDetail.DiscountValue = 0
                            Else
                                If .Cells(DiscountValueColumn.Index).Value.ToString.Trim = "" Then
                                    NewSalesQuotationDetail.DiscountValue = 0
                                Else
                                    NewSalesQuotationDetail.DiscountValue = CDec(.Cells(DiscountValueColumn.Index).Value)
                                End If
                            End If
                            If .Cells(SubTotalColumn.Index).Value Is Nothing Then
                                NewSalesQuotationDetail.Total = 0
                            Else
                                If .Cells(SubTotalColumn.Index).Value.ToString.Trim = "" Then
                                    NewSalesQuotationDetail.Total = 0
                                Else
                                    NewSalesQuotationDetail.Total = CDec(.Cells(SubTotalColumn.Index).Value)
                                End If
                            End If
                            If .Cells(UnitColumn.Index).Value Is Nothing Then
                                NewSalesQuotationDetail.UnitName = ""
                            Else
                                NewSalesQuotationDetail.UnitName = .Cells(UnitColumn.Index).Value.ToString
                            End If

                            ' Each detail takes the header description, not a per-row value.
                            NewSalesQuotationDetail.Description = DescriptionMultiTypeTextBox.Text
                            ListSalesQuotationDetail.Add(NewSalesQuotationDetail)
                        End If
                    End With

                Next
                ' A quotation needs at least one accepted detail row.
                If ListSalesQuotationDetail.Count = 0 Then
                    ShowSQDetailWarning()
                    Exit Sub
                End If
                Dim vAnswerSave As Boolean = False
                Dim ListSalesQuotation As New List(Of SalesQuotation)
                If _State = StatusForm.Add Then
                    vAnswerSave = SQL.SaveSalesQuotationWithSp(NewSalesQuotation, ListSalesQuotationDetail, Nothing, True)
                ElseIf _State = StatusForm.Edit Then
                    ' xelmt is handed to the delete call and then on to the save of the
                    ' replacement.
                    Dim xelmt As XElement = Nothing
                    ListSalesQuotation.Add(_EditedObject)
                    ' The save runs only if the delete succeeds; otherwise vAnswerSave stays False
                    ' and the failure message is shown.
                    If SQL.DeleteSalesQuoatationWithSP(ListSalesQuotation, xelmt, False) Then
                        vAnswerSave = SQL.SaveSalesQuotationWithSp(NewSalesQuotation, ListSalesQuotationDetail, xelmt, False)
                    End If
                End If
                If vAnswerSave Then
                    If IsPrint Then
                        ' Printing uses the saved internal number before the form closes or is
                        ' cleared.
                        Print(False, NewSalesQuotation.SalesQuotationNo, Nothing)
                    End If
                    If Isnext Then

                        ' Yes switches to Add, clears the edited record and the fields, and keeps
                        ' the form open for a new quotation.
                        If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                            _EditedObject = Nothing
                            ClearField()
                        Else
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    ShowSaveFailed()
                End If

            End If
        End If
    End Sub

    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        ' Every grid data error is cancelled whatever its context; because this handler exists,
        ' the grid's default error dialog is not shown.
        e.Cancel = True
    End Sub

    Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        'allow the user to edit the combobox
        If (TypeOf e.Control Is DataGridViewComboBoxEditingControl) Then
            'change the combobox DropDownStyle
            Dim comboBox As DataGridViewComboBoxEditingControl = DirectCast(e.Control, DataGridViewComboBoxEditingControl)
            ' DropDown style allows typing into combo cells, with suggestions taken from the list
            ' items.
            comboBox.DropDownStyle = ComboBoxStyle.DropDown
            'set ComboBox properties
            comboBox.DropDownStyle = ComboBoxStyle.DropDown
            comboBox.AutoCompleteMode = AutoCompleteMode.Suggest
            comboBox.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        ' Only the product ID column opens the product browser. Grid edits are committed and the
        ' cell is marked dirty around UpdateRow, which fills the row from the chosen product. The
        ' browser is disposed whether or not a product was chosen.
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim BrowseForm As New BrowseForm()
            BrowseForm.BrowseType = BrowseForm.BrowseTypes.AllProductIncludeGroup
            If BrowseForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Set before UpdateRow runs, marking the change as coming from the browse button.
                IsTextButtonClicked = True
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, BrowseForm.SelectedObject, Nothing, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)

            End If
            BrowseForm.Dispose()
        End If
    End Sub

    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        ' Asks for confirmation only when the setting is on; answering No cancels the deletion.
        If MySettings.ConfirmDeleteRow Then
            If ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

End Class
