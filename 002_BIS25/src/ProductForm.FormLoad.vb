' Prepares the product entry form and handles its image and reset actions. On load it fetches
' accounts, taxes, brands, part types, products, categories, warehouses and customer types in one
' query, then splits that mixed list by runtime type to fill the combo boxes and the customer type
' grid. It then picks default accounts from stored settings and shows, hides or disables controls
' according to the product kind in _Types. _State decides what happens next: an existing product
' is loaded for Edit, a logged old copy is shown read-only for View, or a new ID and ten zero
' price levels are prepared for Add. ClearField resets the inputs for another entry. The image
' handlers keep the full-size ActualImage beside a scaled copy in PictureBox1.
Imports System.Drawing.Imaging
Imports DevExpress.XtraGrid.Columns
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Reporting.DevExpressPelsanix
Partial Public Class ProductForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Returns True when at least one product in List has a ProductNo equal to the text now in
    ''' ProductIDMultiTypeTextBox; an empty list gives False.
    ''' </summary>
    Private Function CheckCode(ByVal List As List(Of Product)) As Boolean
        Dim Data = (From p In List
                Where p.ProductNo = ProductIDMultiTypeTextBox.Text
                Select p).ToList
        If Data.Count > 0 Then
            Return True
        End If
        Return False
    End Function

    Private Sub RefreshCustomerTypeGrid(Optional ByVal CustomerType As List(Of CustomerType) = Nothing)
        ' Returns without touching the grid when the window handle does not exist yet, so an early
        ' call leaves the DataSource as it was.
        If Not Me.IsHandleCreated Then Return
        ' With no list passed, the customer types are queried again with a Nothing filter. The
        ' Load handler passes the list it already fetched, so no second query runs there.
        If CustomerType Is Nothing Then
            CustomerTypeGridControl.DataSource = SQL.SelectTable(Of CustomerType)(Nothing)
        Else
            CustomerTypeGridControl.DataSource = CustomerType
        End If

    End Sub
    ''' <summary>
    ''' Builds the customer type grid's columns by hand. Automatic column creation is switched off
    ''' first, so binding CustomerType objects shows only these four fields. Only the name is
    ''' visible; the number, default discount and price level stay hidden but remain in each row's
    ''' data. Each call appends four more columns, so it runs once, before the grid is bound.
    ''' </summary>
    Private Sub CreateColumn(ByVal Grid As GridView)
        With Grid
            .OptionsBehavior.AutoPopulateColumns = False

            Dim GridCol As GridColumn

            GridCol = New GridColumn

            GridCol.Visible = False
            GridCol.FieldName = DbColumns.CustomerTypeNo
            GridCol.Caption = DbColumns.CustomerTypeNo
            .Columns.Add(GridCol)

            GridCol = New GridColumn

            GridCol.Visible = True
            GridCol.FieldName = DbColumns.CustomerTypeName
            GridCol.Caption = DbColumns.CustomerTypeName
            .Columns.Add(GridCol)


            GridCol = New GridColumn

            GridCol.Visible = False
            GridCol.FieldName = DbColumns.DefaultSalesDiscount
            GridCol.Caption = DbColumns.DefaultSalesDiscount

            .Columns.Add(GridCol)


            GridCol = New GridColumn

            GridCol.Visible = False
            GridCol.FieldName = DbColumns.PriceLevelNo
            GridCol.Caption = DbColumns.PriceLevelNo

            .Columns.Add(GridCol)


            ' In Load this runs before any rows are bound, so the widths fit the captions.
            .BestFitColumns()

        End With
    End Sub

    Private Sub ProductForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The status calls run only when IsInitializing is False. The closing SetStatusReady uses
        ' the same test, so both calls run or neither does.
        If IsInitializing = False Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetCurrencyFormat()


        SetFormIcon(Me)


        DiscountTypeMultiColumnComboBox.SelectedIndex = 0

        ' One query returns all eight types in a single List(Of Object) using an empty filter
        ' string. Every binding below picks its own type out of this list with OfType or a TypeOf
        ' filter, so these tables are not queried again.
        Dim List As List(Of Object) = SQL.SelectTable(Of Account, Tax, Brand, InventoryPartType, ZENTAVIO.Product, Category, ZENTAVIO.Warehouse, CustomerType)("")

        Dim ListProduct As List(Of ZENTAVIO.Product) = List.OfType(Of ZENTAVIO.Product).ToList
        Dim ListAccount As List(Of Account) = (From p In List
                                               Where TypeOf p Is Account
                                        Select CType(p, Account)).ToList
        ' ToList gives each account combo its own list instance, although all eleven hold the same
        ' accounts.
        Binding.BindAccountToComboBox(InventoryAccountNoMultiColumnComboBox, ListAccount.ToList)
        Binding.BindAccountToComboBox(SalesAccountMultiColumnComboBox, ListAccount.ToList)
        Binding.BindAccountToComboBox(SalesReturnAccountMultiColumnComboBox, ListAccount.ToList)
        Binding.BindAccountToComboBox(SalesDiscountAccountMultiColumnComboBox, ListAccount.ToList)
        Binding.BindAccountToComboBox(GoodsInTransitAccountMultiColumnComboBox, ListAccount.ToList)
        Binding.BindAccountToComboBox(COGSAccountMultiColumnComboBox, ListAccount.ToList)
        Binding.BindAccountToComboBox(PurchaseReturnAccountMultiColumnComboBox, ListAccount.ToList)
        Binding.BindAccountToComboBox(UnBilledGoodsAccountMultiColumnComboBox, ListAccount.ToList)
        Binding.BindAccountToComboBox(ProductionAccountMultiColumnComboBox, ListAccount.ToList)
        Binding.BindAccountToComboBox(QtyMinusAccountNoMultiColumnComboBox, ListAccount.ToList)
        Binding.BindAccountToComboBox(OBMultiColumnComboBox, ListAccount.ToList)

        Binding.BindTaxToComboBox(TaxMultiColumnComboBox, (From p In List
                                                 Where TypeOf p Is Tax
                                                 Select CType(p, Tax)).ToList)

        Binding.BindBrandToComboBox(BrandNoMultiColumnComboBox, (From p In List
                                                 Where TypeOf p Is Brand
                                                 Select CType(p, Brand)).ToList)

        Binding.BindInventoryPartTypeToComboBox(InvPartTypeMultiColumnComboBox, (From p In List
                                                 Where TypeOf p Is InventoryPartType
                                                 Select CType(p, InventoryPartType)).ToList)

        ' The status choices are limited by a filter text built from the byte values of the
        ' Portion and Treatment members, in the form "<column> in (a,b)".
        Binding.BindPOSOrderStatus(POSOrderStatusNoMultiColumnComboBox, DbColumns.POSOrderStatusNo & " in (" & CByte(EnumPOSOrderStatus.Portion) & "," & CByte(EnumPOSOrderStatus.Treatment) & ")")

        ' Defaults are applied after every account combo has been bound, because a stored account
        ' can only be selected once the combo holds its items.
        SetStringSetting(InventoryAccountNoMultiColumnComboBox, EnumSettings.DefaultInventoryAccount, False)
        SetStringSetting(SalesAccountMultiColumnComboBox, EnumSettings.DefaultSalesAccount, False)
        SetStringSetting(SalesReturnAccountMultiColumnComboBox, EnumSettings.DefaultSalesReturnAccount, False)
        SetStringSetting(SalesDiscountAccountMultiColumnComboBox, EnumSettings.DefaultSalesDiscountAccount, False)
        SetStringSetting(GoodsInTransitAccountMultiColumnComboBox, EnumSettings.DefaultGoodsInTransitAccount, False)
        SetStringSetting(COGSAccountMultiColumnComboBox, EnumSettings.DefaultCOGSAccount, False)
        SetStringSetting(PurchaseReturnAccountMultiColumnComboBox, EnumSettings.DefaultPurchaseReturnAccount, False)
        SetStringSetting(UnBilledGoodsAccountMultiColumnComboBox, EnumSettings.DefaultUnBilledGoodsAccount, False)
        SetStringSetting(ProductionAccountMultiColumnComboBox, EnumSettings.DefaultBahanBakuAccount, False)
        SetStringSetting(QtyMinusAccountNoMultiColumnComboBox, EnumSettings.DefaultAccountStockMinus, False)
        ' The setup button is enabled only when the role does not hold Disable Setup Kolom Product.
        SetupButton.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.DisableSetupKolomProduct, ObjectTypes.Program)

        BalanceMultiTypeTextBox.Text = "0"
        OpeningQtyMultiTypeTextBox.Text = "0"
        OpeningBalanceMultiTypeTextBox.Text = "0"
        OpeningUnitPriceMultiTypeTextBox.Text = "0"
        SalesDiscountMultiTypeTextBox.Text = "0"
        PercentageCommissionMultiTypeTextBox.Text = "0"
        CommissionUnitPriceMultiTypeTextBox.Text = "0"
        MinimumStockMultiTypeTextBox.Text = "0"
        UseFormulaCheckBox.Checked = False

        POSOrderStatusNoMultiColumnComboBox.SelectedIndex = 0
        AddWarehouseButton.Enabled = SQL.HasModule(ModuleItemTypes.Gudang, ObjectTypes.Program)
        AddWarehouseButton.Visible = AddWarehouseButton.Enabled
        ' Columns are created before the grid is bound on the next call, since CreateColumn turns
        ' automatic column creation off.
        CreateColumn(GridView1)

        RefreshCustomerTypeGrid(List.OfType(Of CustomerType).ToList)

        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        ' In View state with a user log attached, the stored old object XML is deserialized and
        ' shown through LoadLogData, and _EditedObject is cleared. Save and Next are disabled in
        ' View whether or not a log is present.
        If _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    SalesObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(SalesObj)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If

        ' Non-inventory layout: stock sections are hidden, and the COGS, stock-minus,
        ' goods-in-transit and production accounts are disabled and cleared. The inventory account
        ' label changes, and that combo gets the DefaultBiayaAccount setting instead of the
        ' default chosen earlier.
        If _Types = ProductTypes.NonInventory Then
            GroupBox3.Visible = False
            POSOrderStatusNoMultiColumnComboBox.Visible = False
            Label36.Visible = False
            COGSAccountMultiColumnComboBox.Enabled = False
            QtyMinusAccountNoMultiColumnComboBox.Enabled = False

            GoodsInTransitAccountMultiColumnComboBox.Enabled = False
            ProductionAccountMultiColumnComboBox.Enabled = False
            VoucherControlRadioButton.Enabled = False
            InventoryLabel.Text = "Akun Biaya"
            GroupBox4.Enabled = False
            NoControlRadioButton.Checked = True
            SetStringSetting(InventoryAccountNoMultiColumnComboBox, EnumSettings.DefaultBiayaAccount, False)
            GoodsInTransitAccountMultiColumnComboBox.SelectedIndex = -1
            COGSAccountMultiColumnComboBox.SelectedIndex = -1
            QtyMinusAccountNoMultiColumnComboBox.SelectedIndex = -1
            ProductionAccountMultiColumnComboBox.SelectedIndex = -1
            WeightMultiTypeTextBox.Visible = False
            WeightLabel.Visible = False
            GramLabel.Visible = False
            DurationMultiTypeTextBox.Visible = False
            AddBrandButton.Visible = False
            AddWarehouseButton.Visible = False
            InvPartTypeMultiColumnComboBox.Visible = False
            InvPartTypeLabel.Visible = False
            ActiveDaysMultiTypeTextBox.Enabled = False
            DimensionGroupBox.Visible = False
            GroupBox1.Visible = False
            GroupBox1.Enabled = False
            OutOfOrderCheckBox.Visible = False
            KombinasiGroupBox.Visible = False
            _TabSource = EnumSource.NonInventoryProduct
            ' The parent product combo is filled from the already fetched product list. The code
            ' passed is 2 here, 1 for Inventory and 3 for Services.
            Binding.BindParentProductToComboBox(ProductParentMultiColumnComboBox, ListProduct, 2)
        ElseIf _Types = ProductTypes.Inventory Then
            NoControlRadioButton.Checked = True
            InventoryLabel.Text = "Akun Persediaan"
            MinimumStockMultiTypeTextBox.Text = ""
            SetStringSetting(InventoryAccountNoMultiColumnComboBox, EnumSettings.DefaultInventoryAccount, False)
            MassageRadioButton.Enabled = False
            DurationMultiTypeTextBox.Visible = False
            InvPartTypeMultiColumnComboBox.SelectedIndex = -1
            ActiveDaysMultiTypeTextBox.Enabled = False
            InvPartTypeLabel.Visible = True
            DimensionGroupBox.Visible = True
            _TabSource = EnumSource.InventoryProduct
            Binding.BindParentProductToComboBox(ProductParentMultiColumnComboBox, ListProduct, 1)
        ElseIf _Types = ProductTypes.Services Then
            OutOfOrderCheckBox.Visible = False
            GroupBox4.Enabled = False
            KombinasiGroupBox.Visible = False
            POSOrderStatusNoMultiColumnComboBox.Visible = False
            GroupBox3.Visible = False
            GroupBox4.Enabled = True
            NoControlRadioButton.Checked = True
            VoucherControlRadioButton.Enabled = True
            MassageRadioButton.Enabled = True
            SNControlRadioButton.Enabled = True
            ExpControlRadioButton.Enabled = True
            DurationMultiTypeTextBox.Visible = False
            InventoryAccountNoMultiColumnComboBox.Enabled = False
            COGSAccountMultiColumnComboBox.Enabled = False
            QtyMinusAccountNoMultiColumnComboBox.Enabled = False
            GoodsInTransitAccountMultiColumnComboBox.Enabled = False
            PurchaseReturnAccountMultiColumnComboBox.Enabled = False
            UnBilledGoodsAccountMultiColumnComboBox.Enabled = False
            ProductionAccountMultiColumnComboBox.Enabled = False
            ActiveDaysMultiTypeTextBox.Enabled = True

            InventoryAccountNoMultiColumnComboBox.SelectedIndex = -1

            GoodsInTransitAccountMultiColumnComboBox.SelectedIndex = -1
            COGSAccountMultiColumnComboBox.SelectedIndex = -1
            QtyMinusAccountNoMultiColumnComboBox.Enabled = False

            PurchaseReturnAccountMultiColumnComboBox.SelectedIndex = -1
            UnBilledGoodsAccountMultiColumnComboBox.SelectedIndex = -1
            ProductionAccountMultiColumnComboBox.SelectedIndex = -1

            WeightMultiTypeTextBox.Visible = False
            WeightLabel.Visible = False
            GramLabel.Visible = False
            InvPartTypeLabel.Visible = False
            InvPartTypeMultiColumnComboBox.Visible = False
            MaxticketMultiTypeTextBox.Visible = True
            MaxticketLabel.Visible = True
            DimensionGroupBox.Visible = False
            _TabSource = EnumSource.ServiceProduct
            Binding.BindParentProductToComboBox(ProductParentMultiColumnComboBox, ListProduct, 3)
            GroupBox1.Visible = False
            GroupBox1.Enabled = False
        End If

        ' Opening balance inputs are locked for every product kind, with the date picker
        ' unchecked.
        OpeningBalanceDateTimePicker.Checked = False
        OpeningBalanceDateTimePicker.Enabled = False
        OpeningQtyMultiTypeTextBox.ReadOnly = True
        OpeningBalanceMultiTypeTextBox.ReadOnly = True
        OpeningUnitPriceMultiTypeTextBox.ReadOnly = True


        ' Hiding shared by non-inventory and service products. Only non-inventory products also
        ' lose the default unit and unit name fields, so services keep their unit entry.
        If _Types = ProductTypes.NonInventory Or _Types = ProductTypes.Services Then
            GroupBox3.Visible = False
            GroupBox2.Visible = False
            BrowseUnitsButton.Enabled = False
            BrowseUnitsButton.Visible = False
            SMSIDMultiTypeTextBox.Visible = False
            BarcodeNoMultiTypeTextBox.Visible = False
            WarehouseMultiColumnComboBox.Visible = False
            MinimumStockMultiTypeTextBox.Visible = False
            BrandNoMultiColumnComboBox.Visible = False
            ProductionAccountMultiColumnComboBox.Visible = False

            Label20.Visible = False
            Label4.Visible = False
            Label6.Visible = False
            Label8.Visible = False
            Label32.Visible = False
            Label33.Visible = False
            Label29.Visible = False
            Label36.Visible = False

            AddBrandButton.Visible = False
            AddWarehouseButton.Visible = False
            Label30.Visible = False
            MultiTypeTextBox1.Visible = False
            MultiTypeTextBox2.Visible = False
            BufferQtyMultiTypeTextBox.Visible = False
            Label40.Visible = False

            If _Types = ProductTypes.NonInventory Then
                DefaultUnitMultiTypeTextBox.Visible = False
                UnitNameMultiTypeTextBox.Visible = False
                Label10.Visible = False
                Label31.Visible = False
            End If
        End If

        ' These reset after the kind-specific branches, so NoControlRadioButton ends up checked
        ' for every product kind.
        QtyMultiTypeTextBox.Text = "0"

        UnitPriceMultiTypeTextBox.Text = "0"
        BalanceMultiTypeTextBox.Text = "0"

        QtyMultiTypeTextBox.ReadOnly = True

        UnitPriceMultiTypeTextBox.ReadOnly = True
        BalanceMultiTypeTextBox.ReadOnly = True
        NoControlRadioButton.Checked = True

        ' Only categories whose CategoryType is Nothing are offered.
        Dim lstCTG As List(Of Category) = (From p In List.OfType(Of Category)()
                                           Where p.CategoryType Is Nothing
                                           Select p).ToList
        Binding.BindCategoryToComboBox(CategoryIDMultiColumnComboBox, lstCTG)
        Binding.BindWarehouseToComboBox(WarehouseMultiColumnComboBox, (From p In List
                                                                       Where TypeOf p Is Warehouse
                                                                       Select CType(p, Warehouse)).ToList)
        ' On entry to Edit, _EditedObject holds the product from the list. It is replaced by the
        ' stored Product of the same ProductNo only when one is found; otherwise no fields are
        ' loaded.
        If _State = StatusForm.Edit Then
            ' The product is looked up by ProductNo in the freshly fetched list, and
            ' FirstOrDefault takes the first match if there are duplicates. _EditedObject must be
            ' set on entry to Edit, or reading its ProductNo throws.
            Dim SalesData = (From p In ListProduct Where p.ProductNo = _EditedObject.ProductNo Select p).FirstOrDefault
            If SalesData IsNot Nothing Then
                _EditedObject = SalesData
                LoadData(SalesData)
            End If
        ElseIf _State = StatusForm.Add Then
            ' Add state gets a newly generated product ID, an empty unit list and ten price
            ' levels. The loop runs i = 1 to 10, giving levels 1, 2, … 10, each with price 0.
            ProductIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Product, DbColumns.ProductID, PrimaryColumns.StrProductNo)
            _SalesPrice = New List(Of SalesPriceLevel)
            _UnitList = New List(Of ProductUnit)
            Dim Price As SalesPriceLevel
            For i = 1 To 10
                Price = New SalesPriceLevel
                Price.SalesPrice = 0
                Price.SalesPriceLevelNo = CByte(i)
                _SalesPrice.Add(Price)
            Next
            ' One grid row is added per stored language, holding its number and name and an empty
            ' third cell to fill in.
            Dim List1 As List(Of Language) = SQL.SelectTable(Of Language)(Nothing)
            For iRow = 0 To List1.Count - 1
                LanguageVDataGridView.Rows.Add(List1(iRow).LanguageNo, List1(iRow).LanguageName, "")
            Next
        End If
        ' Runs after the Edit or Add branch has set up the price and unit data.
        RedrawDatagridview()
        ' The combination button follows the radio button's state at load. Without the
        ' ProductCombination module, both combination group boxes are hidden, whatever the product
        ' kind set earlier.
        SetKombinasiButton.Enabled = KombinasiRadioButton.Checked
        If Not SQL.HasOtherModule(OtherModuleItemTypes.ProductCombination, ObjectTypes.Program) Then
            GroupBox2.Visible = False
            KombinasiGroupBox.Visible = False
        End If

        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Resets the form for the next entry without closing it. Text fields are emptied, prices and
    ''' commission go back to "0", and the combination and unit lists are cleared in place.
    ''' </summary>
    Private Sub ClearField()


        ProductNameMultiTypeTextBox.Text = ""
        BarcodeNoMultiTypeTextBox.Text = ""
        SMSIDMultiTypeTextBox.Text = ""
        UnitNameMultiTypeTextBox.Text = ""
        ActiveDaysMultiTypeTextBox.Clear()

        If ProductCombinationDetailData IsNot Nothing Then
            ProductCombinationDetailData.Clear()
        End If

        If ProductCOmbinationData IsNot Nothing Then
            ProductCOmbinationData.Clear()
        End If
        ' Only the references are dropped here. DeleteButton_Click is the path that disposes
        ' ActualImage.
        PictureBox1.Image = Nothing
        ActualImage = Nothing

        SalesPriceMultiTypeTextBox.Text = "0"
        SalesOrderPriceMultiTypeTextBox.Text = "0"
        PercentageCommissionMultiTypeTextBox.Text = "0"
        InvPartTypeMultiColumnComboBox.SelectedIndex = -1
        DescriptionMultiTypeTextBox.Text = ""
        ProductParentMultiColumnComboBox.SelectedIndex = -1
        MinimumStockMultiTypeTextBox.Text = ""
        BufferQtyMultiTypeTextBox.Text = ""
        If _UnitList IsNot Nothing Then
            _UnitList.Clear()
        End If
        ' _SalesPrice must already exist, as Add creates it in Load. The Nothing check skips only
        ' Clear, and the refill loop below still adds to the list.
        If _SalesPrice IsNot Nothing Then
            _SalesPrice.Clear()
        End If
        ' The list is refilled to the same ten levels as in Add, numbered 1 to 10 with price 0, so
        ' every level has an entry again.
        For i = 1 To 10
            Dim Price = New SalesPriceLevel
            Price.SalesPrice = 0
            Price.SalesPriceLevelNo = CByte(i)
            _SalesPrice.Add(Price)
        Next
        ' A fresh ID is generated so the next save does not reuse the previous number, and focus
        ' returns to the ID box for typing.
        ProductIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Product, DbColumns.ProductID, PrimaryColumns.StrProductNo)
        ProductIDMultiTypeTextBox.Focus()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub


    ''' <summary>
    ''' Removes the picture. The full-size image is disposed, and both references are set to Nothing
    ''' so no disposed image stays reachable.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        PictureBox1.Image = Nothing
        If ActualImage IsNot Nothing Then ActualImage.Dispose()
        ActualImage = Nothing
    End Sub


    ''' <summary>
    ''' Lets the user choose one JPG, JPEG or PNG file. Image.FromFile keeps the file open until
    ''' that image is disposed.
    ''' </summary>
    Private Sub BrowseImageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseImageButton.Click
        Using ofd = New OpenFileDialog()
            ofd.FileName = ""
            ofd.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg"
            ofd.Multiselect = False
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The previous images are kept aside and disposed only after the new ones are in
                ' place, so PictureBox1 never shows a disposed image. If loading throws, neither
                ' image has been replaced yet.
                Dim OldActual = ActualImage
                Dim OldImage = PictureBox1.Image
                ActualImage = Image.FromFile(ofd.FileName)

                ' The box shows a copy scaled to its height and width, while ActualImage keeps the
                ' original size.
                PictureBox1.Image = ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                If OldImage IsNot Nothing Then OldImage.Dispose()
                If OldActual IsNot Nothing Then OldActual.Dispose()
                ' ImagePath records the chosen file only after the image has loaded and been
                ' scaled.
                ImagePath = ofd.FileName
            End If
        End Using
    End Sub


End Class
