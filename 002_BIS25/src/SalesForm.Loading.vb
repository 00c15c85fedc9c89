' Prepares the sales form when it loads. It reads module switches through SQL to show, lock or
' enable controls, fetches all lookup lists in one query and binds them to the combo boxes and the
' warehouse grid column, and sets value types and formats on the grid columns. It then fills the
' form according to its state: edit loads the edited object, view rebuilds the data from a user
' log and turns off saving, and any other state prepares a new sale from the optional preset
' values and generates a sales number. Preview submenus are built from invoice templates, and each
' submenu click passes its template file name to Print.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors

Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Variabel"

#End Region

    ''' <summary>
    ''' Lookup lists are bound before the state branch runs, because that branch sets SelectedValue
    ''' on the customer, salesman and branch combo boxes, and those values need bound items.
    ''' </summary>
    Private Sub WarehouseTransferForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Returns early in the designer, so the database queries below do not run at design time.
        If System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime Then Return

        ' This is paired with SetStatusReady at the end of the handler, and both are skipped while
        ' IsInitializing is set.
        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()
        SetFormIcon(Me)

        ' The validate checkbox is visible and enabled only when the AllowValidateSales module is
        ' on.
        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.AllowValidateSales, Query.ObjectTypes.Primary)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible
        ' The sales date picker is disabled while the LockSalesDate module is on.
        PurchaseDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockSalesDate, Query.ObjectTypes.Primary)

        ' Printing starts allowed. It is cleared by LockPreview, or by an already validated edited
        ' object when the module that allows previewing validated data is absent. For example,
        ' HasValidate = True without that module gives IsPrintable = False.
        Dim IsPrintable As Boolean = True
        If SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, Query.ObjectTypes.Primary) Then
            IsPrintable = False
        End If
        If EditedObject IsNot Nothing AndAlso Not SQL.HasOtherModule(OtherModuleItemTypes.BolehPreviewPrintDataYangSudahValidasi, Query.ObjectTypes.Primary) AndAlso _EditedObject.HasValidate Then
            IsPrintable = False
        End If
        PreviewToolStripMenuItem.Enabled = IsPrintable
        PrintToolStripMenuItem.Enabled = IsPrintable

        ' The DO and tax invoice menu items copy the main preview item's enabled state, so all six
        ' items stay in step.
        PreviewDOToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        PrintDOToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled

        PreviewFakturPajakToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        PrintFakturPajakToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled

        Dim selectQuery As IxroRel.AdoNetOOP.SQLFramework = SQL
        ' One SelectTable call returns a mixed list of eight entity types, and each binder filters
        ' out its own type with OfType. Accounts are bound four times with different
        ' EnumAccountType filters.
        Dim ListData = selectQuery.SelectTable(Of ZENTAVIO.Customer, Currency, Term, ShippingType, Shipment, Salesman, Account, Warehouse)("")

        BindCustomerToComboBox(CustomerMultiColumnComboBox, ListData.OfType(Of ZENTAVIO.Customer).ToList(), "")
        BindCurrencyToComboBox(CurrencyMultiColumnComboBox, ListData.OfType(Of ZENTAVIO.Currency).ToList())
        BindTermsToComboBox(TermsMultiColumnComboBox, ListData.OfType(Of ZENTAVIO.Term).ToList())
        BindShippingTypeToComboBox(FOBMultiColumnComboBox, ListData.OfType(Of ZENTAVIO.ShippingType).ToList())
        BindShipmentToComboBox(ShipViaMultiColumnComboBox, ListData.OfType(Of ZENTAVIO.Shipment).ToList())
        BindSalesmanToComboBox(SalesmanMultiColumnComboBox, ListData.OfType(Of ZENTAVIO.Salesman).ToList())
        BindAccountToComboBox(ARAccountMultiColumnComboBox, ListData.OfType(Of ZENTAVIO.Account).ToList(), EnumAccountType.AkunPiutang)
        BindAccountToComboBox(SalesDiscountMultiColumnComboBox, ListData.OfType(Of ZENTAVIO.Account).ToList(), EnumAccountType.All)
        BindAccountToComboBox(RealizeAccountMultiColumnComboBox, ListData.OfType(Of ZENTAVIO.Account).ToList(), EnumAccountType.AllWithNoParent)
        BindAccountToComboBox(FreightMultiColumnComboBox, ListData.OfType(Of ZENTAVIO.Account).ToList(), EnumAccountType.AllWithNoParent)
        ' In Add state the branch defaults to the login user's branch. Changing it is allowed only
        ' with the AllowChangeBranchInSales module.
        BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)

        If _State = StatusForm.Add Then BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInSales, Query.ObjectTypes.Primary)

        ' The warehouse cell shows the warehouse name but stores the warehouse number.
        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = ListData.OfType(Of Warehouse)().ToList()

        ' Setting ValueType lets the grid parse typed cell values. The Format string controls only
        ' how the values are displayed.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat

        QtyReturnColumn.ValueType = GetType(Decimal)
        QtyReturnColumn.DefaultCellStyle.Format = DecimalFormat

        QtyShippedColumn.ValueType = GetType(Decimal)
        QtyShippedColumn.DefaultCellStyle.Format = DecimalFormat

        ' Date columns use the format from MySettings, while amount and quantity columns use
        ' DecimalFormat.
        DueDateColumn.ValueType = GetType(Date)
        DueDateColumn.DefaultCellStyle.Format = MySettings.DateFormat

        DPAmountColumn.ValueType = GetType(Decimal)
        DPAmountColumn.DefaultCellStyle.Format = DecimalFormat

        DPUsedColumn.ValueType = GetType(Decimal)
        DPUsedColumn.DefaultCellStyle.Format = DecimalFormat

        DPLeftColumn.ValueType = GetType(Decimal)
        DPLeftColumn.DefaultCellStyle.Format = DecimalFormat

        MustPayColumn.ValueType = GetType(Decimal)
        MustPayColumn.DefaultCellStyle.Format = DecimalFormat

        DPDateColumn.ValueType = GetType(Date)
        DPDateColumn.DefaultCellStyle.Format = MySettings.DateFormat

        PriceColumn.ValueType = GetType(Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat

        WeightColumn.ValueType = GetType(Decimal)
        WeightColumn.DefaultCellStyle.Format = DecimalFormat

        LengthColumn.ValueType = GetType(Decimal)
        LengthColumn.DefaultCellStyle.Format = DecimalFormat

        WidthColumn.ValueType = GetType(Decimal)
        WidthColumn.DefaultCellStyle.Format = DecimalFormat

        HeightColumn.ValueType = GetType(Decimal)
        HeightColumn.DefaultCellStyle.Format = DecimalFormat

        DiscountValueColumn.ValueType = GetType(Decimal)
        DiscountValueColumn.DefaultCellStyle.Format = DecimalFormat

        SubTotalColumn.ValueType = GetType(Decimal)
        SubTotalColumn.DefaultCellStyle.Format = DecimalFormat

        AmountColumn.ValueType = GetType(Decimal)
        AmountColumn.DefaultCellStyle.Format = DecimalFormat

        MustPayColumn.ValueType = GetType(Decimal)
        MustPayColumn.DefaultCellStyle.Format = DecimalFormat

        ' The first term is selected only when terms exist, so no index is set on an empty list.
        If TermsMultiColumnComboBox.Items.Count > 0 Then TermsMultiColumnComboBox.SelectedIndex = 0

        ' The exchange rate defaults to 1.
        RateMultiTypeTextBox.Text = "1"

        PaidButton.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.PelunasanCash, Query.ObjectTypes.Primary)
        ' The add-customer button follows the user's insert right on the customer module.
        AddCustomerButton.Enabled = SQL.CanInsert(ModuleItemTypes.Pelanggan, Query.ObjectTypes.Primary)

        ' ShowType is applied to the grid columns by DatagridviewShowColumn after the state
        ' branch.
        ShowType = MySettings.ShowItemDetailType

        ' Edit state loads the existing record with the second argument False. The recurring-sale
        ' path below passes True.
        If _State = StatusForm.Edit Then
            If Not (_EditedObject Is Nothing) Then
                LoadData(_EditedObject, False)
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' The log's OldObject text is deserialized into a list of objects using
                    ' ListType and shown through LoadLogData.
                    Dim TmpList As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(TmpList)
                End If
                ' _EditedObject is cleared, so view mode holds no edited record, and all save and
                ' payment actions are disabled below.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            PaidButton.Enabled = False
            SplitButton2.Enabled = False
        Else
            ' Any other state starts a new sale and applies whichever preset customer, salesman,
            ' recurring sale, service work order details or down payment was supplied.
            If _Customer IsNot Nothing Then CustomerMultiColumnComboBox.SelectedValue = _Customer.CustomerNo

            If _salesman IsNot Nothing Then SalesmanMultiColumnComboBox.SelectedValue = _salesman.SalesmanNo

            ' A recurring sale is loaded as a template, but its date is reset to today.
            If _RecurringSales IsNot Nothing Then
                LoadData(_RecurringSales, True)
                PurchaseDateTimePicker.Value = Now.Date
            End If
            ' Service work order details need _swo to be set. The stored procedure result mixes
            ' several types, which are split with OfType and handed to LoadDetail for each detail.
            If _salesdetaildata IsNot Nothing AndAlso _salesdetaildata.Count > 0 Then ' For SWO
                Dim ds = SQL.SelectLoadDetailUsingSP(Query.EnumSelectStoreProcedure.spGetServiceWorkOrderItem, _swo.ServiceWorkOrderNo, "")
                Dim listnotaservice As List(Of ProductSerialNumberInherit) = ds.OfType(Of ProductSerialNumberInherit).ToList
                ' Single quotes in the work order number are doubled before it goes into the WHERE
                ' text, so a number like O'1 becomes O''1.
                Dim inherit = SQL.SelectInherit(EnumSelectInheritType.ServiceWorkOrderItemCombinationView, " WHERE " & DbTable.ServiceWorkOrderItemCombination & "." & DbColumns.ServiceWorkOrderNo & "='" & Replace(_swo.ServiceWorkOrderNo, "'", "''") & "'", False)
                Dim listproduct As List(Of Product) = ds.OfType(Of Product).ToList
                Dim listunit As List(Of ProductUnit) = ds.OfType(Of ProductUnit).ToList
                Dim listdetail As List(Of ProductDetail) = ds.OfType(Of ProductDetail).ToList
                For Each salesDetail In _salesdetaildata
                    Dim row As DataGridViewRow = LoadDetail(salesDetail, True, inherit, listnotaservice, Nothing, False, listproduct, listdetail, listunit, Nothing, Nothing)
                Next
            End If
            ' The preset down payment becomes one row, with the used amount derived as total minus
            ' left. For example, a total of 1000 with 400 left shows 600 used.
            If dpdata IsNot Nothing Then
                Dim index = DPVDataGridView.Rows.Add
                Dim row = DPVDataGridView.Rows(index)
                row.Cells(DPNoColumn.Index).Value = dpdata.CustomerDownPaymentNo
                row.Cells(DPIDColumn.Index).Value = dpdata.CustomerDownPaymentID
                row.Cells(DPDateColumn.Index).Value = dpdata.DownPaymentDate
                row.Cells(DPAmountColumn.Index).Value = dpdata.TotalDP
                row.Cells(DPLeftColumn.Index).Value = dpdata.DPLeft
                row.Cells(DPUsedColumn.Index).Value = dpdata.TotalDP - dpdata.DPLeft
            End If
            ' A new sales number is generated only for new sales. Edit and view states keep the
            ' loaded one.
            SalesNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Sales, DbColumns.SalesID, PrimaryColumns.StrSalesNo)
        End If

        DatagridviewShowColumn(ShowType)
        AddPriviewFileName()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Handles three template types in turn: Sales, SalesDO and FakturPajak. For each, it picks the
    ''' first template flagged IsDefault, or else the first template of that type, as the default.
    ''' It adds one submenu item per template only when more than one template of that type exists.
    ''' </summary>
    Private Sub AddPriviewFileName()

        Dim Comp As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate
        ' With no templates at all, the three default template fields are left unchanged and no
        ' submenus are added.
        If Not Comp Is Nothing AndAlso Comp.Count > 0 Then
            Dim templist = Comp.
                            Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Sales).
                            Select(Function(x) x).
                            ToList
            If Not templist Is Nothing AndAlso templist.Count > 0 Then
                ' For example, templates A (not default) and B (default) make B the default and
                ' add two submenu items. A single template becomes the default with no submenu.
                DefaultSalesInvoice = templist.Where(Function(x) x.IsDefault = True).Select(Function(x) x).FirstOrDefault
                If DefaultSalesInvoice Is Nothing Then
                    DefaultSalesInvoice = templist(0)
                End If
                If templist.Count > 1 OrElse DefaultSalesInvoice Is Nothing Then
                    For Each t In templist
                        Dim smenu As ToolStripMenuItem = New ToolStripMenuItem(t.ReportName, Nothing, AddressOf PreviewSalesFileNameClick)
                        ' The template file name is stored in the item's Name, which the click
                        ' handlers read back.
                        smenu.Name = t.FileName
                        smenu.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(smenu)
                    Next
                End If
            End If

            templist = Comp.
                            Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesDO).
                            Select(Function(x) x).
                            ToList
            If Not templist Is Nothing AndAlso templist.Count > 0 Then
                DefaultSalesDOInvoice = templist.Where(Function(x) x.IsDefault = True).Select(Function(x) x).FirstOrDefault
                If DefaultSalesDOInvoice Is Nothing Then
                    DefaultSalesDOInvoice = templist(0)
                End If
                If templist.Count > 1 OrElse DefaultSalesDOInvoice Is Nothing Then
                    For Each t In templist
                        Dim smenu As ToolStripMenuItem = New ToolStripMenuItem(t.ReportName, Nothing, AddressOf PreviewSalesDOFileNameClick)
                        smenu.Name = t.FileName
                        smenu.BackColor = MainForm.ThemeColor
                        PreviewDOToolStripMenuItem.DropDownItems.Add(smenu)
                    Next
                End If
            End If
            templist = Comp.
                Where(Function(x) x.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.FakturPajak).
                Select(Function(x) x).
                ToList
            If Not templist Is Nothing AndAlso templist.Count > 0 Then
                DefaultFakturPajakInvoice = templist.Where(Function(x) x.IsDefault = True).Select(Function(x) x).FirstOrDefault
                If DefaultFakturPajakInvoice Is Nothing Then
                    DefaultFakturPajakInvoice = templist(0)
                End If
                If templist.Count > 1 OrElse DefaultFakturPajakInvoice Is Nothing Then
                    For Each t In templist
                        Dim smenu As ToolStripMenuItem = New ToolStripMenuItem(t.ReportName, Nothing, AddressOf PreviewFakturPajakFileNameClick)
                        smenu.Name = t.FileName
                        smenu.BackColor = MainForm.ThemeColor
                        PreviewFakturPajakToolStripMenuItem.DropDownItems.Add(smenu)
                    Next
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each click handler casts the sender back to the menu item and calls Print with True and the
    ''' item's Name as the file name. Only the InvoiceType differs between the handlers.
    ''' </summary>
    Private Sub PreviewFakturPajakFileNameClick(sender As Object, e As EventArgs)
        Dim t As ToolStripMenuItem = sender
        Print(True, InvoiceType.FakturPajak, Nothing, Nothing, t.Name)
    End Sub

    Private Sub PreviewSalesDOFileNameClick(sender As Object, e As EventArgs)
        Dim t As ToolStripMenuItem = sender
        Print(True, InvoiceType.DeliveryOrder, Nothing, Nothing, t.Name)
    End Sub

    Private Sub PreviewSalesFileNameClick(sender As Object, e As EventArgs)
        Dim t As ToolStripMenuItem = sender
        Print(True, InvoiceType.Sales, Nothing, Nothing, t.Name)
    End Sub
    ''' <summary>
    ''' The title follows the form state: Add shows "Baru", View shows "View", and any other state
    ''' shows "Ubah".
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Penjualan [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Penjualan [View]"
        Else
            Me.Text = "Penjualan [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' The Cancel result lets the caller tell a plain close apart from a save.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Blank or whitespace input returns "0". Text containing "+", such as "10+5", is returned
    ''' unchanged. Any other text is converted with CDec and reformatted with DecimalFormat, so
    ''' non-numeric text throws InvalidCastException, and Nothing fails at Trim.
    ''' </summary>
    Private Function CheckDiscountString(ByVal Str As String) As String
        If Not Str.Trim = "" Then
            If Str.Contains("+") Then
                Return Str
            Else
                Return Format(CDec(Str), GlobalModule.DecimalFormat)
            End If
        Else
            Return "0"
        End If
    End Function

End Class
