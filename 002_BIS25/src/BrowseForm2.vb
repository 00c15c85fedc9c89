' A modal picker that lists one kind of record in a grid and returns the rows the user selects.
' The caller sets BrowseType, plus Product or ServiceHistory for the types that read them, then
' shows the form. On load, RefreshData picks a query by BrowseType and binds its result to
' GridControl1. CreateColumns then restores the saved layout of the matching tab page, or applies
' its default hidden columns, and sets the window caption. The filter text box narrows the rows
' through Filter, and OKButton_Click copies the selected data rows into CheckedObjects before
' closing with DialogResult.OK.
Imports ZENTAVIO
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.HelpClass
Imports System.Windows.Forms.Form
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.DbColumns
Imports ZENTAVIO.AlriVio.DBInfo
Imports ZENTAVIO.AlriVio.DbTable
Imports ZENTAVIO.AlriVio.Query

Public Class BrowseForm2

    ''' <summary>
    ''' Each value picks one branch in RefreshData (which query feeds the grid) and one in
    ''' CreateColumns (which layout and caption apply). Both are If/ElseIf chains on the same field,
    ''' so a new value needs a branch in each. A value that matches no branch in RefreshData, such
    ''' as ItemByWarehouse, leaves DataSource as it was. A value that matches no branch in
    ''' CreateColumns leaves the caption unchanged.
    ''' </summary>
    Public Enum BrowseTypes
        Warehouse = 1
        ItemByWarehouse = 2
        SerialNumber = 3
        AllInventoryItems = 4
        Supplier = 5
        Customer = 6
        Account = 7
        PO = 8
        AllProductExcludeGroup = 9
        Products = 10
        SalesTeam = 11
        Sales = 12
        Servis = 13
        Collector = 14
        Salesman = 15
        Voucher = 16
        Rooms = 17
        Therapyst = 18
        AccountWithNoParent = 19
        AllProductIncludeGroup = 20
        ProductSerualNumber = 21
        ConvertionCost = 22
        ProductRelease = 23
        ProductResult = 24
        BillofMaterial = 25
        WorkOrder = 26
        CashBank = 27
        ProductWithActiveDays = 28
        VoucherType = 29
        ProspectiveCustomer = 30
        AllInventoryFinishedOrWIPMaterial = 31
        Brand = 32
        Category = 33
        Shippings2 = 34
        shipping = 35
        area = 36
        FixedAssetType = 37
        Region = 38
        CustomerType = 39
        PaymentMethod = 40
        Suppliertype = 41
        currency = 42
        SalesOrder = 43
        SalesQuotation = 44
        PurchaseRequisition = 45
        Shipment = 46
        Production = 47
        ProductionDepartment = 48
        workorderDetail = 49
        MaterialResult = 50
        MaterialRelease = 51
        WorkOrderStatus = 52
        Ticket = 53
        Technician = 54
        ProductCombination = 55
        User = 56
        Branch = 57
    End Enum

    Private _Warehouse As Warehouse
    Private _Product As Product
    Private _Account As Account
    ''' <summary>
    ''' The browse type used when the caller never sets BrowseType, so an unconfigured form lists
    ''' warehouses.
    ''' </summary>
    Private _Types As BrowseTypes = BrowseTypes.Warehouse
    Private _Sales As Sales
    Private _ServiceHistory As ServiceHistory
    Private _Voucher As Voucher
    Private _SalesVoucher As SalesVoucher
    ''' <summary>
    ''' Filled only by OKButton_Click, which appends the selected row objects without clearing the
    ''' list first; CheckedObjects exposes this same list to the caller.
    ''' </summary>
    Private _BrowseChecked As New List(Of Object)
    Private _SelectedObject As Object = Nothing

    Public Property SalesVoucher() As SalesVoucher
        Get
            Return _SalesVoucher
        End Get
        Set(ByVal value As SalesVoucher)
            _SalesVoucher = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because the Load handler reads it once for both the query
    ''' and the column layout. Changing it later only affects RefreshData, since CreateColumns is
    ''' private and is called only from Load.
    ''' </summary>
    Public Property BrowseType() As BrowseTypes
        Get
            Return _Types
        End Get
        Set(ByVal value As BrowseTypes)
            _Types = value
        End Set
    End Property

    ''' <summary>
    ''' Read only by the Servis branch of RefreshData. When set, the record with its ServiceNo is
    ''' listed alongside the posted services. When Nothing, only posted services appear.
    ''' </summary>
    Public Property ServiceHistory() As ServiceHistory
        Get
            Return _ServiceHistory
        End Get
        Set(ByVal value As ServiceHistory)
            _ServiceHistory = value
        End Set
    End Property

    ''' <summary>
    ''' Read by the ProductSerualNumber branch of RefreshData to limit serial numbers to this
    ''' product's ProductNo. That branch dereferences it directly, so it must be set before the form
    ''' loads with that type.
    ''' </summary>
    Public Property Product() As Product
        Get
            Return _Product
        End Get
        Set(ByVal value As Product)
            _Product = value
        End Set
    End Property

    Public ReadOnly Property SelectedObject() As Object
        Get
            Return _SelectedObject
        End Get
    End Property

    ''' <summary>
    ''' Rebinds GridControl1 from the query chosen by _Types, then reapplies the current filter
    ''' text. Only the first ElseIf branch whose value matches runs. The status bar calls are
    ''' skipped while IsInitializing is true, so calling this during startup does not touch the
    ''' status display.
    ''' </summary>
    Public Sub RefreshData()
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        If _Types = BrowseTypes.AllInventoryItems Then
            ' Every product-list branch follows the same pattern: an empty string goes through
            ' ProductInQuery, and the returned text is passed to SelectProduct as its extra
            ' condition. Only the EnumProductType argument differs between these branches.
            Dim WhereinWarehouse As String = ""
            WhereinWarehouse = GlobalModule.SQL.ProductInQuery(WhereinWarehouse)
            GridControl1.DataSource = GlobalModule.SQL.SelectProduct(EnumProductType.Inventory, False, WhereinWarehouse)
        ElseIf _Types = BrowseTypes.AllInventoryFinishedOrWIPMaterial Then
            Dim WhereinWarehouse As String = ""
            WhereinWarehouse = GlobalModule.SQL.ProductInQuery(WhereinWarehouse)
            GridControl1.DataSource = GlobalModule.SQL.SelectProduct(EnumProductType.ProductMaterial, False, WhereinWarehouse)
        ElseIf _Types = BrowseTypes.AllProductExcludeGroup Then
            Dim WhereinWarehouse As String = ""
            WhereinWarehouse = GlobalModule.SQL.ProductInQuery(WhereinWarehouse)
            GridControl1.DataSource = GlobalModule.SQL.SelectProduct(EnumProductType.AllProductExcludeGroup, False, WhereinWarehouse)
        ElseIf _Types = BrowseTypes.AllProductIncludeGroup Then
            Dim WhereinWarehouse As String = ""
            WhereinWarehouse = GlobalModule.SQL.ProductInQuery(WhereinWarehouse)
            GridControl1.DataSource = GlobalModule.SQL.SelectProduct(EnumProductType.AllProductIncludeGroup, False, WhereinWarehouse)
        ElseIf _Types = BrowseTypes.Products Then
            Dim WhereinWarehouse As String = ""
            WhereinWarehouse = GlobalModule.SQL.ProductInQuery(WhereinWarehouse)
            GridControl1.DataSource = GlobalModule.SQL.SelectProduct(EnumProductType.Product, False, WhereinWarehouse)
        ElseIf _Types = BrowseTypes.ProductWithActiveDays Then
            Dim WhereinWarehouse As String = ""
            WhereinWarehouse = GlobalModule.SQL.ProductInQuery(WhereinWarehouse)
            GridControl1.DataSource = GlobalModule.SQL.SelectProduct(EnumProductType.ProductWithActiveDays, False, WhereinWarehouse)
        ElseIf _Types = BrowseTypes.SerialNumber Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectProductSerialNumber)
        ElseIf _Types = BrowseTypes.Collector Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Collector)()
        ElseIf _Types = BrowseTypes.Salesman Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectSalesManType)
        ElseIf _Types = BrowseTypes.Account Then
            GridControl1.DataSource = GlobalModule.SQL.SelectAccount(EnumAccountType.All, True)
        ElseIf _Types = BrowseTypes.AccountWithNoParent Then
            GridControl1.DataSource = GlobalModule.SQL.SelectAccount(EnumAccountType.NoParent, False)
        ElseIf _Types = BrowseTypes.CashBank Then
            GridControl1.DataSource = GlobalModule.SQL.SelectAccount(EnumAccountType.Cash, False)
        ElseIf _Types = BrowseTypes.Supplier Then
            ' The supplier list narrows by the logged-in role. FilterByDetails appends SupplierIn,
            ' and FilterByCategory appends SupplierTypeIn qualified with the Supplier table name.
            ' Any other method adds nothing, so all non-suspended suppliers are shown.
            Dim WhereSupplier As String = ""
            If GlobalModule.SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                WhereSupplier = " AND " & GlobalModule.SQL.SupplierIn
            ElseIf GlobalModule.SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                WhereSupplier = " AND " & DbTable.Supplier & "." & GlobalModule.SQL.SupplierTypeIn
            End If
            ' The base condition keeps only rows with IsSuspended=0, and the role filter is ANDed
            ' after it. For example, under FilterByCategory the argument becomes " WHERE
            ' <Supplier>.<IsSuspended>=0 AND <Supplier>.<SupplierTypeIn>".
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectSupplier, " WHERE " & DbTable.Supplier & "." & DbColumns.IsSuspended & "=0" & WhereSupplier)
        ElseIf _Types = BrowseTypes.Customer Then
            ' This works the same way as the supplier filter above but uses the customer filter
            ' method, CustomerIn and CustomerTypeIn, qualified with the Customer table.
            Dim WhereCustomer As String = ""
            If GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                WhereCustomer = " AND " & GlobalModule.SQL.CustomerIn
            ElseIf GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                WhereCustomer = " AND " & DbTable.Customer & "." & GlobalModule.SQL.CustomerTypeIn
            End If
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectCustomer, " WHERE " & DbTable.Customer & "." & DbColumns.IsSuspended & "=0" & WhereCustomer)
        ElseIf _Types = BrowseTypes.SalesTeam Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of SalesTeam)()
        ElseIf _Types = BrowseTypes.Sales Then
            ' The Sales query has no base condition, so the role filter itself must open with "
            ' where ". When the role has no customer filter the string stays empty and
            ' SelectInherit receives no WHERE clause.
            Dim WhereCustomer As String = ""
            If GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                WhereCustomer = " where " & GlobalModule.SQL.CustomerIn
            ElseIf GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                WhereCustomer = " where " & GlobalModule.SQL.CustomerTypeIn
            End If
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectSales, WhereCustomer)
        ElseIf _Types = BrowseTypes.Servis Then
            ' The prefix here is " and " because the text is appended after the service-status
            ' condition built below, not used as a clause of its own.
            Dim WhereCustomer As String = ""
            If GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                WhereCustomer = " and " & GlobalModule.SQL.CustomerIn
            ElseIf GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                WhereCustomer = " and " & GlobalModule.SQL.CustomerTypeIn
            End If
            If _ServiceHistory Is Nothing Then
                ' Without a ServiceHistory, only services whose ServiceStatusNo equals
                ' EnumServicesStatus.Post are listed, further limited by the role's customer
                ' filter.
                GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectServices, " WHERE " & DbColumns.ServiceStatusNo & "=" & EnumServicesStatus.Post & WhereCustomer)
            Else
                ' In SQL, AND binds tighter than OR, so this reads as ServiceNo='x' OR (status is
                ' Post AND customer filter). The given service is therefore always listed, even
                ' when the role's customer filter would exclude it. Doubling single quotes keeps
                ' ServiceNo inside the string literal; for example, A'1 becomes 'A''1'.
                GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectServices, " WHERE " & DbColumns.ServiceNo & "='" & Replace(_ServiceHistory.ServiceNo, "'", "''") & "' OR " & DbColumns.ServiceStatusNo & "=" & EnumServicesStatus.Post & WhereCustomer)
            End If

        ElseIf _Types = BrowseTypes.Voucher Then
            GridControl1.DataSource = GlobalModule.SQL.SelectVoucherNotSold(_Sales)
        ElseIf _Types = BrowseTypes.Rooms Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectRooms)
        ElseIf _Types = BrowseTypes.Therapyst Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectTherapist)
        ElseIf _Types = BrowseTypes.ProductSerualNumber Then
            ' Only serial numbers whose ProductSerialNumber.ProductNo equals the current product
            ' are listed. Quotes are doubled the same way as for ServiceNo above.
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectProductSerialNumber, " WHERE " & DbTable.ProductSerialNumber & "." & DbColumns.ProductNo & "='" & Replace(_Product.ProductNo, "'", "''") & "'")
        ElseIf _Types = BrowseTypes.ConvertionCost Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectConvertionCost)
        ElseIf _Types = BrowseTypes.ProductRelease Then
            Dim WhereinWarehouse As String = ""
            WhereinWarehouse = GlobalModule.SQL.ProductInQuery(WhereinWarehouse)
            GridControl1.DataSource = GlobalModule.SQL.SelectProduct(EnumProductType.ProductToRelease, False, WhereinWarehouse)
        ElseIf _Types = BrowseTypes.ProductResult Then
            ' Enum members joined with & are written as their numeric values. The clause therefore
            ' requires ProductTypeNo to equal the Inventory value and InventoryPartTypeNo to be
            ' one of the Product or Material values.
            Dim WhereClause As String
            WhereClause = " AND " & DbTable.Product & "." & DbColumns.ProductTypeNo & "=" & EnumProductType.Inventory &
                " AND " & DbTable.Product & "." & DbColumns.InventoryPartTypeNo & " In (" & EnumInventoryTypeNo.Product & "," & EnumInventoryTypeNo.Material & ")"
            ' The IsSuspended=0 test is placed first so the clause opens with " where ", and the
            ' two AND conditions built above follow it. The finished clause goes to
            ' SelectCteInherit rather than SelectInherit.
            WhereClause = " where " & DbTable.Product & "." & DbColumns.IsSuspended & "=0" & WhereClause
            GridControl1.DataSource = GlobalModule.SQL.SelectCteInherit(InhType.Product, WhereClause)
        ElseIf _Types = BrowseTypes.BillofMaterial Then
            Dim WhereClause As String = ""
            ' WhereClause stays empty, so only the hard-coded test on
            ' BillofMaterials.IsSuspended=0 applies.
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectBillofMaterial, " WHERE BillofMaterials.IsSuspended=0" & WhereClause)
        ElseIf _Types = BrowseTypes.WorkOrder Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectWorkOrder)
        ElseIf _Types = BrowseTypes.VoucherType Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of VoucherType)()
        ElseIf _Types = BrowseTypes.ProspectiveCustomer Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectProspectiveCustomer)
        ElseIf _Types = BrowseTypes.Brand Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Brand)()
        ElseIf _Types = BrowseTypes.Warehouse Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Warehouse)()
        ElseIf _Types = BrowseTypes.Category Then
            ' Automatic column creation is switched off before DataSource is assigned, because the
            ' grid generates columns when it is bound. CreateColumns later supplies this view's
            ' columns through CategoryTabPage.CreateColumns2.
            GridView1.OptionsBehavior.AutoPopulateColumns = False
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Category)()
        ElseIf _Types = BrowseTypes.Shippings2 Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectShippingAddress)
        ElseIf _Types = BrowseTypes.shipping Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectCustomerShippingAddress)
        ElseIf _Types = BrowseTypes.area Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Area)()
        ElseIf _Types = BrowseTypes.FixedAssetType Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of FixedAssetType)()
        ElseIf _Types = BrowseTypes.Region Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Region)()
        ElseIf _Types = BrowseTypes.CustomerType Then
            ' Customer types are restricted only under FilterByCategory, where CustomerTypeIn is
            ' passed to SelectTable with no prefix. Under FilterByDetails every customer type is
            ' listed.
            Dim WhereCustomer As String = ""
            If GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                WhereCustomer = GlobalModule.SQL.CustomerTypeIn
            End If
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of CustomerType)(WhereCustomer)
        ElseIf _Types = BrowseTypes.Region Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of PaymentMethod)()
        ElseIf _Types = BrowseTypes.Suppliertype Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of SupplierType)()
        ElseIf _Types = BrowseTypes.currency Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Currency)()
        ElseIf _Types = BrowseTypes.SalesOrder Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectSalesOrder)
        ElseIf _Types = BrowseTypes.SalesQuotation Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectSalesQuotation)
        ElseIf _Types = BrowseTypes.PurchaseRequisition Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectPurchaseRequisition)
        ElseIf _Types = BrowseTypes.Shipment Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Shipment)()
        ElseIf _Types = BrowseTypes.Production Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Production)()
        ElseIf _Types = BrowseTypes.ProductionDepartment Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of ProductionDepartment)()
        ElseIf _Types = BrowseTypes.ProductionDepartment Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of WorkOrderDetail)()
        ElseIf _Types = BrowseTypes.Branch Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Branch)()
        ElseIf _Types = BrowseTypes.MaterialResult Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectMaterialResult)
        ElseIf _Types = BrowseTypes.MaterialRelease Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectMaterialRelease)
        ElseIf _Types = BrowseTypes.workorderDetail Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of WorkOrderDetail)()
        ElseIf _Types = BrowseTypes.PaymentMethod Then
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of PaymentMethod)()
        ElseIf _Types = BrowseTypes.PO Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectPurchaseOrder)
        ElseIf _Types = BrowseTypes.Ticket Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectTicket)
        ElseIf _Types = BrowseTypes.Technician Then
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectTechnician)
        ElseIf _Types = BrowseTypes.ProductCombination Then
            ' As with Category, column generation is turned off before binding so that
            ' CreateProductCombinationColumn, called from CreateColumns, provides the only two
            ' columns.
            GridView1.OptionsBehavior.AutoPopulateColumns = False
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectProductMaterialCombination)
        ElseIf _Types = BrowseTypes.User Then
            ' The column header menu is disabled for the user list. This is the only setting this
            ' branch changes besides the data source.
            GridView1.OptionsMenu.EnableColumnMenu = False
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(InhType.SelectUser)
        End If

        ' The filter is applied after every rebind so that text already typed in the filter box
        ' also narrows freshly loaded rows, and the count label matches them.
        Filter()
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' MainForm.QuickFilter applies the text box contents to GridView1. DataRowCount is then read
    ''' after filtering, so the label counts the rows left visible; for example, 120 loaded rows
    ''' narrowed to 7 shows "Count: 7".
    ''' </summary>
    Public Sub Filter()
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' The form takes its colours from the main form's theme, and MySettings.Transparancy is
    ''' treated as a percentage. Because / is floating-point division in Visual Basic, a setting of
    ''' 85 gives an Opacity of 0.85 and 100 gives a fully opaque form.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        Me.StatusStrip1.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
        Me.OKButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Most branches reuse the layout file of the matching tab page. If the XML file named by that
    ''' page's LayoutName exists it is restored onto the grid; otherwise the page's
    ''' DefaultHideColumn hides its default set. RenameColumn then sets the captions, and Text sets
    ''' the window caption. This runs after RefreshData has bound the data, so the layout is applied
    ''' to columns the binding already created.
    ''' </summary>
    Private Sub CreateColumns(ByVal Grid As DevExpress.XtraGrid.Views.Grid.GridView)
        If _Types = BrowseTypes.Products Or _Types = BrowseTypes.ProductRelease Or _Types = BrowseTypes.ProductWithActiveDays Then
            ' In each product branch, FormType is set to Inventory before LayoutName is read, for
            ' every product browse type alike.
            ProductTabPage.FormType = ProductTabPage.ProductTypes.Inventory
            Dim key As String = ProductTabPage.LayoutName
            If My.Computer.FileSystem.FileExists(ProductTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ProductTabPage.LayoutName)
            Else
                ProductTabPage.DefaultHideColumn(Grid)
            End If
            ProductTabPage.RenameColumn(Grid)
            Text = "Daftar Produk"
        ElseIf _Types = BrowseTypes.AllInventoryItems Or _Types = BrowseTypes.ProductResult Or _Types = BrowseTypes.AllInventoryFinishedOrWIPMaterial Then
            ProductTabPage.FormType = ProductTabPage.ProductTypes.Inventory
            If My.Computer.FileSystem.FileExists(ProductTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ProductTabPage.LayoutName)
            Else
                ProductTabPage.DefaultHideColumn(Grid)
            End If
            ProductTabPage.RenameColumn(Grid)
            Text = "Daftar Produk"
        ElseIf _Types = BrowseTypes.AllProductExcludeGroup Or _Types = BrowseTypes.AllProductIncludeGroup Then
            ProductTabPage.FormType = ProductTabPage.ProductTypes.Inventory
            If My.Computer.FileSystem.FileExists(ProductTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ProductTabPage.LayoutName)
            Else
                ProductTabPage.DefaultHideColumn(Grid)
            End If
            ProductTabPage.RenameColumn(Grid)
            Text = "Daftar Produk"
        ElseIf _Types = BrowseTypes.Account Or _Types = BrowseTypes.AccountWithNoParent Or _Types = BrowseTypes.CashBank Then
            If My.Computer.FileSystem.FileExists(AccountTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(AccountTabPage.LayoutName)
            Else
                AccountTabPage.DefaultHideColumn(Grid)
            End If
            AccountTabPage.RenameColumn(Grid)
            Text = "Daftar Account"
        ElseIf _Types = BrowseTypes.Supplier Then
            If My.Computer.FileSystem.FileExists(SupplierTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(SupplierTabPage.LayoutName)
            Else
                SupplierTabPage.DefaultHideColumn(Grid)
            End If
            SupplierTabPage.RenameColumn(Grid)
            Text = "Daftar Pemasok"
        ElseIf _Types = BrowseTypes.Branch Then
            If My.Computer.FileSystem.FileExists(BranchTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(BranchTabPage.LayoutName)
            Else
                BranchTabPage.DefaultHideColumn(Grid)
            End If
            BranchTabPage.RenameColumn(Grid)
            Text = "Daftar Branch"
        ElseIf _Types = BrowseTypes.Customer Then
            If My.Computer.FileSystem.FileExists(CustomerTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(CustomerTabPage.LayoutName)
            Else
                CustomerTabPage.DefaultHideColumn(Grid)
            End If
            Text = "Daftar Pelanggan"
        ElseIf _Types = BrowseTypes.SalesTeam Then
            If My.Computer.FileSystem.FileExists(SalesTeamTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(SalesTeamTabPage.LayoutName)
            Else
                SalesTeamTabPage.DefaultHideColumn(Grid)
            End If
            SalesTeamTabPage.RenameColumn(Grid)
            Text = "Daftar Team"
        ElseIf _Types = BrowseTypes.Sales Then
            If My.Computer.FileSystem.FileExists(SalesTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(SalesTabPage.LayoutName)
            Else
                SalesTabPage.DefaultHideColumn(Grid)
            End If

            SalesTabPage.RenameColumn(Grid)
            Text = "Daftar Penjualan"
        ElseIf _Types = BrowseTypes.Servis Then
            If My.Computer.FileSystem.FileExists(ServiceTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ServiceTabPage.LayoutName)
            Else
                ServiceTabPage.DefaultHideColumn(Grid)
            End If
            ServiceTabPage.RenameColumn(Grid)
            Text = "Daftar Servis"
        ElseIf _Types = BrowseTypes.Collector Then
            If My.Computer.FileSystem.FileExists(CollectorTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(CollectorTabPage.LayoutName)
            Else
                CollectorTabPage.DefaultHideColumn(Grid)
            End If
            CollectorTabPage.RenameColumn(Grid)
            Text = "Daftar Collector"
        ElseIf _Types = BrowseTypes.Salesman Then
            If My.Computer.FileSystem.FileExists(SalesmanTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(SalesmanTabPage.LayoutName)
            Else
                SalesmanTabPage.DefaultHideColumn(Grid)
            End If
            SalesmanTabPage.RenameColumn(Grid)
            Text = "Daftar Salesman"
        ElseIf _Types = BrowseTypes.Voucher Then
            If My.Computer.FileSystem.FileExists(VoucherTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(VoucherTabPage.LayoutName)
            Else
                VoucherTabPage.DefaultHideColumn(Grid)
            End If
            VoucherTabPage.RenameColumn(Grid)
            Text = "Daftar Voucher"
        ElseIf _Types = BrowseTypes.Rooms Then
            If My.Computer.FileSystem.FileExists(RoomTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(RoomTabPage.LayoutName)
            Else
                RoomTabPage.DefaultHideColumn(Grid)
            End If
            RoomTabPage.RenameColumn(Grid)
            Text = "Daftar Room"
        ElseIf _Types = BrowseTypes.Therapyst Then
            If My.Computer.FileSystem.FileExists(TherapistTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(TherapistTabPage.LayoutName)
            Else
                TherapistTabPage.DefaultHideColumn(Grid)
            End If
            Text = "Daftar Therapist"
        ElseIf _Types = BrowseTypes.ProductSerualNumber Then
            If My.Computer.FileSystem.FileExists(ProductSerialNumberTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ProductSerialNumberTabPage.LayoutName)
            Else
                ProductSerialNumberTabPage.DefaultHideColumn(Grid)
            End If
            ProductSerialNumberTabPage.RenameColumn(Grid)
            Text = "Daftar SN / Batch"
        ElseIf _Types = BrowseTypes.ConvertionCost Then
            If My.Computer.FileSystem.FileExists(ConvertionCostTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ConvertionCostTabPage.LayoutName)
            Else
                ConvertionCostTabPage.DefaultHideColumn(Grid)
            End If
            ConvertionCostTabPage.RenameColumn(Grid)
            Text = "Daftar Convertion Cost"
        ElseIf _Types = BrowseTypes.BillofMaterial Then
            If My.Computer.FileSystem.FileExists(BillofMaterialTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(BillofMaterialTabPage.LayoutName)
            Else
                BillofMaterialTabPage.DefaultHideColumn(Grid)
            End If
            BillofMaterialTabPage.RenameColumn(Grid)
            Text = "Daftar Bill of Material"
        ElseIf _Types = BrowseTypes.WorkOrder Then
            If My.Computer.FileSystem.FileExists(WorkOrderTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(WorkOrderTabPage.LayoutName)
            Else
                WorkOrderTabPage.DefaultHideColumn(Grid)
            End If
            WorkOrderTabPage.RenameColumn(Grid)
            Text = "Daftar Work Order"
        ElseIf _Types = BrowseTypes.VoucherType Then
            If My.Computer.FileSystem.FileExists(VoucherTypeTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(VoucherTypeTabPage.LayoutName)
            Else
                VoucherTypeTabPage.DefaultHideColumn(Grid)
            End If
            VoucherTypeTabPage.RenameColumn(Grid)
            Text = "Daftar Tipe Voucher"
        ElseIf _Types = BrowseTypes.ProspectiveCustomer Then
            If My.Computer.FileSystem.FileExists(ProspectiveCustomerTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ProspectiveCustomerTabPage.LayoutName)
            Else
                ProspectiveCustomerTabPage.DefaultHideColumn(Grid)
            End If
            ProspectiveCustomerTabPage.RenameColumn(Grid)
            Text = "Daftar Prospective Customer"
        ElseIf _Types = BrowseTypes.Brand Then
            If My.Computer.FileSystem.FileExists(BrandTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(BrandTabPage.LayoutName)
            Else
                BrandTabPage.DefaultHideColumn(Grid)
            End If
            BrandTabPage.RenameColumn(Grid)
            Text = "Daftar Brand"
        ElseIf _Types = BrowseTypes.Warehouse Then
            If My.Computer.FileSystem.FileExists(WarehouseTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(WarehouseTabPage.LayoutName)
            Else
                WarehouseTabPage.DefaultHideColumn(Grid)
            End If
            WarehouseTabPage.RenameColumn(Grid)
            Text = "Daftar Gudang"
        ElseIf _Types = BrowseTypes.SerialNumber Then
            If My.Computer.FileSystem.FileExists(ProductSerialNumberTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ProductSerialNumberTabPage.LayoutName)
            Else
                ProductSerialNumberTabPage.DefaultHideColumn(Grid)
            End If
            ProductSerialNumberTabPage.RenameColumn(Grid)
            Text = "Daftar Serial Number"
        ElseIf _Types = BrowseTypes.Category Then
            ' No layout file is consulted here. Columns come from CategoryTabPage.CreateColumns2,
            ' which matches the switched-off auto-population in RefreshData.
            CategoryTabPage.CreateColumns2(Grid)
            Text = "Daftar Kategori"
        ElseIf _Types = BrowseTypes.Shippings2 Then
            If My.Computer.FileSystem.FileExists(ShippingTabPage2.LayoutName) Then
                Grid.RestoreLayoutFromXml(ShippingTabPage2.LayoutName)
            Else
                ShippingTabPage2.DefaultHideColumn(Grid)
            End If
            ShippingTabPage2.RenameColumn(Grid)
            Text = "Daftar Shipping"
        ElseIf _Types = BrowseTypes.shipping Then
            If My.Computer.FileSystem.FileExists(ShippingTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ShippingTabPage.LayoutName)
            Else
                ShippingTabPage.DefaultHideColumn(Grid)
            End If
            ShippingTabPage.RenameColumn(Grid)
            Text = "Daftar Shipping"
        ElseIf _Types = BrowseTypes.area Then
            If My.Computer.FileSystem.FileExists(AreaTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(AreaTabPage.LayoutName)
            Else
                AreaTabPage.DefaultHideColumn(Grid)
            End If
            AreaTabPage.RenameColumn(Grid)
            Text = "Daftar Area"
        ElseIf _Types = BrowseTypes.FixedAssetType Then
            If My.Computer.FileSystem.FileExists(FixedAssetTypeTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(FixedAssetTypeTabPage.LayoutName)
            Else
                FixedAssetTypeTabPage.DefaultHideColumn(Grid)
            End If
            FixedAssetTypeTabPage.RenameColumn(Grid)
            Text = "Daftar Jenis Fixed Asset"
        ElseIf _Types = BrowseTypes.Region Then
            If My.Computer.FileSystem.FileExists(RegionTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(RegionTabPage.LayoutName)
            Else
                RegionTabPage.DefaultHideColumn(Grid)
            End If
            RegionTabPage.RenameColumn(Grid)
            Text = "Daftar Region"
        ElseIf _Types = BrowseTypes.CustomerType Then
            If My.Computer.FileSystem.FileExists(CustomerTypeTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(CustomerTypeTabPage.LayoutName)
            Else
                CustomerTypeTabPage.DefaultHideColumn(Grid)
            End If
            CustomerTypeTabPage.RenameColumn(Grid)
            Text = "Daftar CustomerType"
        ElseIf _Types = BrowseTypes.PaymentMethod Then
            If My.Computer.FileSystem.FileExists(PaymentMethodeTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(PaymentMethodeTabPage.LayoutName)
            Else
                PaymentMethodeTabPage.DefaultHideColumn(Grid)
            End If
            PaymentMethodeTabPage.RenameColumn(Grid)
            Text = "Daftar Metode Pembayaran"
        ElseIf _Types = BrowseTypes.Suppliertype Then
            If My.Computer.FileSystem.FileExists(SupplierTypeTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(SupplierTypeTabPage.LayoutName)
            Else
                SupplierTypeTabPage.DefaultHideColumn(Grid)
            End If
            SupplierTypeTabPage.RenameColumn(Grid)
            Text = "Daftar Jenis Supplier"
        ElseIf _Types = BrowseTypes.currency Then
            If My.Computer.FileSystem.FileExists(CurrencyTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(CurrencyTabPage.LayoutName)
            Else
                CurrencyTabPage.DefaultHideColumn(Grid)
            End If
            CurrencyTabPage.RenameColumn(Grid)
            Text = "Daftar currency"
        ElseIf _Types = BrowseTypes.SalesOrder Then
            If My.Computer.FileSystem.FileExists(SalesOrderTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(SalesOrderTabPage.LayoutName)
            Else
                SalesOrderTabPage.DefaultHideColumn(Grid)
            End If
            SalesOrderTabPage.RenameColumn(Grid)
            Text = "Daftar Sales Order"
        ElseIf _Types = BrowseTypes.SalesQuotation Then
            If My.Computer.FileSystem.FileExists(SalesQuotationTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(SalesQuotationTabPage.LayoutName)
            Else
                SalesQuotationTabPage.DefaultHideColumn(Grid)
            End If
            SalesQuotationTabPage.RenameColumn(Grid)
            Text = "Daftar Sales Quotation"
        ElseIf _Types = BrowseTypes.PurchaseRequisition Then
            If My.Computer.FileSystem.FileExists(PurchaseRequisitionTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(PurchaseRequisitionTabPage.LayoutName)
            Else
                PurchaseRequisitionTabPage.DefaultHideColumn(Grid)
            End If
            PurchaseRequisitionTabPage.RenameColumn(Grid)
            Text = "Daftar Purchase Requisition"
        ElseIf _Types = BrowseTypes.Shipment Then
            If My.Computer.FileSystem.FileExists(ShipmentTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ShipmentTabPage.LayoutName)
            Else
                ShipmentTabPage.DefaultHideColumn(Grid)
            End If
            ShipmentTabPage.RenameColumn(Grid)
            Text = "Daftar Shipment"
        ElseIf _Types = BrowseTypes.Production Then
            If My.Computer.FileSystem.FileExists(ProductionTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ProductionTabPage.LayoutName)
            Else
                ProductionTabPage.DefaultHideColumn(Grid)
            End If
            ProductionTabPage.RenameColumn(Grid)
            Text = "Daftar Production"
        ElseIf _Types = BrowseTypes.ProductionDepartment Then
            If My.Computer.FileSystem.FileExists(ProductionDepartmentTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(ProductionDepartmentTabPage.LayoutName)
            Else
                ProductionDepartmentTabPage.DefaultHideColumn(Grid)
            End If
            ProductionDepartmentTabPage.RenameColumn(Grid)
            Text = "Daftar Production Department"
        ElseIf _Types = BrowseTypes.workorderDetail Then
            ' The work order detail columns are built by WorkOrderTabPage.CreateColumns2 instead
            ' of a restored layout.
            WorkOrderTabPage.CreateColumns2(Grid)
            Text = "Daftar Work Order Detail"
        ElseIf _Types = BrowseTypes.MaterialResult Then
            If My.Computer.FileSystem.FileExists(MaterialResultTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(MaterialResultTabPage.LayoutName)
            Else
                MaterialResultTabPage.DefaultHideColumn(Grid)
            End If
            MaterialResultTabPage.RenameColumn(Grid)
            Text = "Daftar Material Result"
        ElseIf _Types = BrowseTypes.MaterialRelease Then
            If My.Computer.FileSystem.FileExists(MaterialReleaseTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(MaterialReleaseTabPage.LayoutName)
            Else
                MaterialReleaseTabPage.DefaultHideColumn(Grid)
            End If
            MaterialReleaseTabPage.RenameColumn(Grid)
            Text = "Daftar Material Release"
        ElseIf _Types = BrowseTypes.PO Then
            If My.Computer.FileSystem.FileExists(PurchaseOrderTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(PurchaseOrderTabPage.LayoutName)
            Else
                PurchaseOrderTabPage.DefaultHideColumn(Grid)
            End If
            PurchaseOrderTabPage.RenameColumn(Grid)
            Text = "Daftar purchase order"
        ElseIf _Types = BrowseTypes.Ticket Then
            If My.Computer.FileSystem.FileExists(TicketTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(TicketTabPage.LayoutName)
            Else
                TicketTabPage.DefaultHideColumn(Grid)
            End If
            TicketTabPage.RenameColumn(Grid)
            Text = "Daftar Ticket"
        ElseIf _Types = BrowseTypes.Technician Then
            If My.Computer.FileSystem.FileExists(TechnicianTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(TechnicianTabPage.LayoutName)
            Else
                TechnicianTabPage.DefaultHideColumn(Grid)
            End If
            TechnicianTabPage.RenameColumn(Grid)
            Text = "Daftar Teknisi"
        ElseIf _Types = BrowseTypes.ProductCombination Then
            ' The combination view gets its columns from CreateProductCombinationColumn in this
            ' class rather than from a tab page.
            CreateProductCombinationColumn(Grid)
            Text = "Daftar Kombinasi"
        ElseIf _Types = BrowseTypes.User Then
            If My.Computer.FileSystem.FileExists(UserTabPage.LayoutName) Then
                Grid.RestoreLayoutFromXml(UserTabPage.LayoutName)
            Else
                UserTabPage.DefaultHideColumn(Grid)
            End If
            UserTabPage.RenameColumn(Grid)
            Text = "Daftar User"
        End If
    End Sub

    ''' <summary>
    ''' Adds two visible columns bound by field name: CombinationNo captioned "No" and
    ''' CombinationName captioned "Nama Kombinasi". Each call adds two more columns without clearing
    ''' existing ones, so it relies on RefreshData having disabled auto-population and on being
    ''' called once per load.
    ''' </summary>
    Public Sub CreateProductCombinationColumn(ByVal Grid As DevExpress.XtraGrid.Views.Grid.GridView)
        Grid.OptionsMenu.EnableColumnMenu = False
        Dim col As DevExpress.XtraGrid.Columns.GridColumn
        col = New DevExpress.XtraGrid.Columns.GridColumn
        col.Visible = True
        col.Caption = "No"
        col.FieldName = DbColumns.CombinationNo
        Grid.Columns.Add(col)

        col = New DevExpress.XtraGrid.Columns.GridColumn
        col.Visible = True
        col.Caption = "Nama Kombinasi"
        col.FieldName = DbColumns.CombinationName
        Grid.Columns.Add(col)
    End Sub

    ''' <summary>
    ''' The form disposes itself as it closes. After a modal ShowDialog returns, its controls are
    ''' gone, while the list returned by CheckedObjects is a plain field and can still be read.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The count is written to the main form's status label, not this form's. The main window
    ''' therefore shows the unfiltered-or-filtered row count of this grid whenever the picker gains
    ''' focus.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' The order matters here. Theme and icon are set first. RefreshData then binds the data and
    ''' applies the filter, and CreateColumns follows so that restored layouts and manual columns
    ''' meet a bound grid. RefreshData toggles the status bar itself, so the status goes loading,
    ''' loading, ready, and then ready again at the end of this handler.
    ''' </summary>
    Private Sub MembersTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetFormIcon(Me)
        Me.SetbuttonBackColor()
        RefreshData()
        CreateColumns(GridView1)
        ' Alternating-row colour and the main form's list settings are applied after
        ' CreateColumns, so they are set on top of whatever the restored layout contained.
        GridView1.Appearance.OddRow.BackColor = GlobalModule.TabpageOddRowBackColor

        MainForm.ApplyListViewSetting(GridView1)
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, filtering waits for the Enter key, character 13. The TextChanged
    ''' handler below covers the other setting, so exactly one of the two handlers filters.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch off, every keystroke re-runs Filter, and the count label updates as
    ''' the user types.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Returns the live list rather than a copy, so anything the caller adds or removes changes
    ''' what this form holds.
    ''' </summary>
    Public ReadOnly Property CheckedObjects() As System.Collections.IList
        Get
            Return _BrowseChecked
        End Get
    End Property

    ''' <summary>
    ''' The checkbox state and GridView1 are handed to MainForm.SelectAll, which does the actual row
    ''' selection.
    ''' </summary>
    Private Sub SelectAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckBox.CheckedChanged
        MainForm.SelectAll(CType(sender, CheckBox).Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Walks the selected row handles and skips group rows, so only data rows reach the list; for
    ''' example, a selection of one group header plus two rows adds two objects. Each entry is the
    ''' object from the bound data source for that row. Setting DialogResult closes the modal form,
    ''' which in turn disposes it through the FormClosing handler.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        For Each rowhandle As Integer In GridView1.GetSelectedRows
            If Not GridView1.IsGroupRow(rowhandle) Then
                _BrowseChecked.Add(GridView1.GetRow(rowhandle))
            End If
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Closing with Cancel leaves CheckedObjects as it was, so a caller that ignores the dialog
    ''' result would still see rows from any earlier OK click.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Every key-down on the grid is forwarded, with GridView1, to
    ''' BISGlobalFunction.SelectCellBySpace. This class does not look at the key itself.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs)
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Routes grid keystrokes to GridviewCheckBoxSelectorColumnName so that key handling stays in
    ''' one place, and callers of the public method see the same behaviour as the grid does.
    ''' </summary>
    Private Sub GridView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
