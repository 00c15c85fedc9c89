' Shows one read-only grid whose rows depend on a chosen list type: customers or suppliers of one
' type, products in a category (including its sub-categories) or a brand, the item history of an
' order, receipt or delivery, payment and return histories of an invoice, or salesman attendance
' records. The caller first sets the record property that matches the type and then sets Types,
' because the Types setter raises ListTypeChanged and the handler builds the window title from
' that record. On Load, IsFormLoad turns on, RefreshData binds the data, and AddColumn and
' RenameColumn then restore or build the columns and their formats for that same type. Filter and
' QuickFilter apply the filter box text and update the row count in the main form's status bar.
' Many interface members are empty or return Nothing because this page only lists data.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

''' <summary>
''' Implements TabPageInterface, so it offers the same members as the other tab pages. Only the
''' data, column, filter, format and menu-item members have bodies; the edit, delete, save and print
''' members are empty.
''' </summary>
Public Class ListTypeTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' The chosen value selects the query in RefreshData, the columns in AddColumn, the display
    ''' formats in RenameColumn and the title in the ListTypeChanged handler, so a new value needs a
    ''' branch in each of those four places. Values start at 1, and _Types starts at
    ''' ListTypeCustomer.
    ''' </summary>
    Public Enum ListType As Byte
        ListTypeCustomer = 1
        ListTypeSupplier = 2
        Category = 3
        Brand = 4
        ''' <summary>
        ''' The four item-history values share one column set in AddColumn and one formatting branch
        ''' in RenameColumn; they differ only in the SQL helper that RefreshData calls.
        ''' </summary>
        POItemHistory = 5
        SOItemHistory = 6
        RIItemHistory = 7
        DOItemHistory = 8
        ''' <summary>
        ''' SupplierPaymentHistory and PurchaseReturnHistory both read the Purchase record;
        ''' CustomerPaymentHistory and SalesReturnHistory both read the Sales record.
        ''' </summary>
        SupplierPaymentHistory = 9
        CustomerPaymentHistory = 10
        PurchaseReturnHistory = 11
        SalesReturnHistory = 12
        ''' <summary>
        ''' ProspectiveCustomer and Salesman both read salesman attendance rows and differ in the
        ''' filter column and the columns shown. Neither has a case in the ListTypeChanged handler,
        ''' so the window text is left as it was.
        ''' </summary>
        ProspectiveCustomer = 13
        Salesman = 14
    End Enum

    ''' <summary>
    ''' Raised from the Types setter with the new value before the field changes. The class handles
    ''' it itself to set the window title.
    ''' </summary>
    Public Event ListTypeChanged(ByVal sender As Object, ByVal e As ListType)
    ''' <summary>
    ''' Starts at ListTypeCustomer, so a page whose Types is never assigned is refreshed as a
    ''' customer list and reads _CustomerType in RefreshData.
    ''' </summary>
    Private _Types As ListType = ListType.ListTypeCustomer
    ''' <summary>
    ''' This and the following record fields each hold the record a list type filters on. Only the
    ''' one that matches _Types is read by RefreshData and by the title handler, so it must be set
    ''' before Types is assigned and before Load runs; the others may stay Nothing.
    ''' </summary>
    Private _SupplierType As SupplierType
    Private _CustomerType As CustomerType
    Private _Category As Category
    Private _Brand As Brand
    Private _Product As Product
    Private _PurchaseOrder As PurchaseOrder
    Private _SalesOrder As SalesOrder
    Private _RI As ReceivedItem
    Private _DO As DeliveryOrder
    Private _Sales As Sales
    Private _Purchase As Purchase
    Private _propectivecustomer As ProspectiveCustomer
    Private _salesman As Salesman
    ''' <summary>
    ''' False until Load runs. While it is False, RefreshData returns at once and the Types setter
    ''' raises ListTypeChanged on every assignment.
    ''' </summary>
    Private IsFormLoad As Boolean = False
    ''' <summary>
    ''' Read by RefreshData for the Salesman type, where its SalesmanNo is compared as a quoted
    ''' string.
    ''' </summary>
    Public Property salesman As Salesman
        Get
            Return _salesman
        End Get
        Set(ByVal value As Salesman)
            _salesman = value
        End Set
    End Property
    ''' <summary>
    ''' Read by RefreshData for the ProspectiveCustomer type, where its number is placed in the
    ''' WHERE clause without quotes.
    ''' </summary>
    Public Property prospectivecustomer As ProspectiveCustomer
        Get
            Return _propectivecustomer
        End Get
        Set(ByVal value As ProspectiveCustomer)
            _propectivecustomer = value
        End Set
    End Property

    ''' <summary>
    ''' Used by both SupplierPaymentHistory and PurchaseReturnHistory: PurchaseNo filters the rows
    ''' and PurchaseID goes into the title.
    ''' </summary>
    Public Property Purchase As Purchase
        Get
            Return _Purchase
        End Get
        Set(ByVal value As Purchase)
            _Purchase = value
        End Set
    End Property
    ''' <summary>
    ''' Used by both CustomerPaymentHistory and SalesReturnHistory: SalesNo filters the rows and
    ''' SalesID goes into the title.
    ''' </summary>
    Public Property Sales As Sales
        Get
            Return _Sales
        End Get
        Set(ByVal value As Sales)
            _Sales = value
        End Set
    End Property
    ''' <summary>
    ''' Passed whole to SQL.SelectPOHistory for POItemHistory; its PurchaseOrderID forms the title.
    ''' </summary>
    Public Property PurchaseOrder As PurchaseOrder
        Get
            Return _PurchaseOrder
        End Get
        Set(ByVal value As PurchaseOrder)
            _PurchaseOrder = value

        End Set
    End Property
    ''' <summary>
    ''' Passed whole to SQL.SelectSOHistory for SOItemHistory; its SalesOrderID forms the title.
    ''' </summary>
    Public Property SalesOrder As SalesOrder
        Get
            Return _SalesOrder
        End Get
        Set(ByVal value As SalesOrder)
            _SalesOrder = value

        End Set
    End Property
    Public Property ReceivedItem As ReceivedItem
        Get
            Return _RI
        End Get
        Set(ByVal value As ReceivedItem)
            _RI = value

        End Set
    End Property
    Public Property DeliveryOrder As DeliveryOrder
        Get
            Return _DO
        End Get
        Set(ByVal value As DeliveryOrder)
            _DO = value

        End Set
    End Property
    ''' <summary>
    ''' Set this after the matching record property, because the event handler reads that record
    ''' while the setter runs. Assigning Types does not reload the grid; RefreshData reads _Types
    ''' the next time it is called, and AddColumn and RenameColumn only run from Load.
    ''' </summary>
    Public Property Types As ListType
        Get
            Return _Types
        End Get
        Set(ByVal value As ListType)
            ' The event fires before _Types is updated. Before Load it fires on every assignment,
            ' so assigning the default ListTypeCustomer still sets the title. After Load it fires
            ' only on a real change.
            If value <> _Types OrElse IsFormLoad = False Then
                RaiseEvent ListTypeChanged(Me, value)
            End If
            ' Stored after the event, so during the event the Types property still returns the old
            ' value; the handler uses only the event argument.
            _Types = value
        End Set
    End Property
    ''' <summary>
    ''' RefreshData looks this category up again by CategoryNo, so a category whose number no longer
    ''' matches a stored one clears the grid. CategoryName is used only for the title.
    ''' </summary>
    Public Property Category As Category
        Get
            Return _Category
        End Get
        Set(ByVal value As Category)
            _Category = value

        End Set
    End Property
    ''' <summary>
    ''' BrandNo filters the products as a quoted string; BrandName goes into the title.
    ''' </summary>
    Public Property Brand As Brand
        Get
            Return _Brand
        End Get
        Set(ByVal value As Brand)
            _Brand = value

        End Set
    End Property
    ''' <summary>
    ''' SupplierTypeNo filters the supplier list without quotes; SupplierTypeName forms the title.
    ''' </summary>
    Public Property SupplierType As SupplierType
        Get
            Return _SupplierType
        End Get
        Set(ByVal value As SupplierType)
            _SupplierType = value
        End Set
    End Property
    ''' <summary>
    ''' CustomerTypeNo filters the customer list without quotes; CustomerTypeName forms the title.
    ''' </summary>
    Public Property CustomerType As CustomerType
        Get
            Return _CustomerType
        End Get
        Set(ByVal value As CustomerType)
            _CustomerType = value
        End Set
    End Property
    ''' <summary>
    ''' Rebuilds the grid's data source for the current _Types. Each list type has its own If block,
    ''' and because _Types holds one value only one block runs. The shared ending reapplies the text
    ''' filter, updates the count and resets the status.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls made while the caller is still setting properties do nothing; Load calls
        ' RefreshData again once IsFormLoad is True.
        If IsFormLoad = False Then
            Exit Sub
        End If
        ' A grid without a window handle is not refreshed.
        If GridControl1.IsHandleCreated = False Then
            Exit Sub
        End If
        ' The status is set to loading only when IsInitializing is False, and every path that
        ' leaves after this point checks the same flag before setting it back to ready, so the two
        ' calls stay paired.
        If IsInitializing = False Then
            SetStatusLoading()
        End If
        ' For supplier, customer, category and brand lists the grid creates its columns from the
        ' table, and AddColumn later restores another tab page's layout on them. For every other
        ' type AddColumn adds the columns by hand, so auto-population is off and only those
        ' columns appear.
        If _Types = ListType.ListTypeSupplier Or _Types = ListType.ListTypeCustomer Or _Types = ListType.Category Or _Types = ListType.Brand Then
            GridView1.OptionsBehavior.AutoPopulateColumns = True
        Else
            GridView1.OptionsBehavior.AutoPopulateColumns = False
        End If

        ' Where holds the clause text. For supplier and customer lists it begins with WHERE and
        ' ends with ORDER BY; for category and brand lists it is a bare condition passed through
        ' SQL.ProductInQuery.
        Dim Where As String = ""
        Dim SupplierDataTable As DataTable
        Dim CustomerDataTable As DataTable
        Dim ProductDataTable As DataTable
        Dim ProspectCusDataTable As DataTable
        Dim SalesmanDataTable As DataTable
        If _Types = ListType.ListTypeSupplier Then
            ' The supplier type number is joined in unquoted and the rows are ordered by supplier
            ' name. Example: SupplierTypeNo 3 gives " WHERE <supplier table>.<type column>=3 ORDER
            ' BY <name column> ASC".
            Where = " WHERE " & DbTable.Supplier & "." & DbColumns.SupplierTypeNo & "=" & _SupplierType.SupplierTypeNo
            Where = Where & " ORDER BY " & DbColumns.SupplierName & " ASC"
            SupplierDataTable = SQL.SelectInherit(EnumSelectInheritType.SupplierInherit, Where, False)
            GridControl1.DataSource = SupplierDataTable
        End If
        If _Types = ListType.ProspectiveCustomer Then
            ' Attendance rows are filtered on the prospective customer number, joined in without
            ' quotes.
            Where = " WHERE " & DbTable.SalesmanAttendences & "." & DbColumns.ProspectiveCustomerNo & " = " & prospectivecustomer.ProspectiveCustomerNo
            ProspectCusDataTable = SQL.SelectInherit(EnumSelectInheritType.SalesmanAttendanceInherit, Where, False)
            GridControl1.DataSource = ProspectCusDataTable
        End If
        If _Types = ListType.Salesman Then
            ' SalesmanNo is compared as text, so it is wrapped in single quotes and any quote
            ' inside it is doubled. Example: AB'1 becomes 'AB''1'.
            Where = " WHERE " & DbTable.SalesmanAttendences & "." & DbColumns.SalesmanNo & " = '" & Replace(salesman.SalesmanNo, "'", "''") & "' "
            SalesmanDataTable = SQL.SelectInherit(EnumSelectInheritType.SalesmanAttendanceInherit, Where, False)
            GridControl1.DataSource = SalesmanDataTable
        End If
        If _Types = ListType.ListTypeCustomer Then
            ' Same shape as the supplier query: the customer type number unquoted, rows ordered by
            ' customer name.
            Where = " WHERE " & DbTable.Customer & "." & DbColumns.CustomerTypeNo & "=" & _CustomerType.CustomerTypeNo
            Where = Where & " ORDER BY " & DbColumns.CustomerName & " ASC"
            CustomerDataTable = SQL.SelectInherit(EnumSelectInheritType.CustomerInherit, Where, False)
            GridControl1.DataSource = CustomerDataTable
        End If
        If _Types = ListType.Category Then
            ' The category list shows products of the chosen category and, when it has children,
            ' of every category beneath it.
            Dim WhereCategory As String = ""
            ' Matches the single chosen category by its quoted CategoryNo.
            WhereCategory = " where " & DbTable.Category & "." & DbColumns.CategoryNo & "='" & _Category.CategoryNo & "'"
            ' If the category no longer exists, the grid is cleared, the status is set back to
            ' ready and the refresh stops here.
            Dim catObj As Category = SQL.SelectObject(Of Category)(DbColumns.CategoryNo, _Category.CategoryNo, "")
            If catObj Is Nothing Then
                GridControl1.DataSource = Nothing
                QuickFilter()
                If IsInitializing = False Then
                    SetStatusReady()
                End If
                Exit Sub
            End If
            ' cdt first holds the view rows for the chosen category; the first row's Node value is
            ' read below, so it must contain that row whenever the category exists.
            Dim cdt As DataTable = SQL.SelectInherit(EnumSelectInheritType.CategoryView, WhereCategory, False)
            ' When TotalChild is above zero, the query is widened to every category whose Node
            ' text starts with the parent's Node text, with quotes doubled. Example: a parent Node
            ' text X matches X itself and any Node text that begins with X, so the parent stays in
            ' the set along with all its descendants.
            If catObj.TotalChild > 0 Then
                WhereCategory = " where " & DbTable.Category & "." & DbColumns.Node & ".ToString() like '" & Replace(cdt.Rows(0).Item(DbColumns.Node).ToString, "'", "''") & "%' "
                cdt = SQL.SelectInherit(EnumSelectInheritType.CategoryView, WhereCategory, False)
            End If
            Dim categoryNoInQuery As String = ""
            ' Each row's CategoryNo is turned into a string and the values are joined with commas,
            ' unquoted. Example: rows with numbers 4, 7 and 9 give "IN (4,7,9)".
            Dim listcategoryNo = From ccc In cdt
                            Select CStr(ccc.Item(DbColumns.CategoryNo))
            categoryNoInQuery = String.Join(",", listcategoryNo.ToArray)
            Where = DbTable.Product & "." & DbColumns.CategoryNo & " IN (" & categoryNoInQuery & ")"
            ' The bare condition goes through SQL.ProductInQuery, and the result is the filter
            ' that SelectProduct uses to read inventory and service products.
            Where = SQL.ProductInQuery(Where)
            ProductDataTable = SQL.SelectProduct(Query.EnumProductType.inventoryandservice, True, Where, Nothing, Nothing, False)
            GridControl1.DataSource = ProductDataTable
        End If
        If _Types = ListType.Brand Then
            ' BrandNo is compared as a quoted string; the bare condition is then passed through
            ' SQL.ProductInQuery like the category one.
            Where = DbTable.Product & "." & DbColumns.BrandNo & "='" & _Brand.BrandNo & "'"
            Dim sortBy As String = DbColumns.ProductName & " ASC"
            Where = SQL.ProductInQuery(Where)
            ProductDataTable = SQL.SelectProduct(Query.EnumProductType.inventoryandservice, True, Where, Nothing, Nothing, False)
            ' The rows are sorted on the client with DataTable.Select, so sortBy never reaches the
            ' query. The grid is bound to a table copied from the resulting DataRow array.
            Dim foundRows() As DataRow = ProductDataTable.Select(Nothing, sortBy)
            ' DataTable.CopyToDataTable throws when the row array is empty, so an empty result
            ' binds an empty clone that keeps the column structure.
            GridControl1.DataSource = If(foundRows.Length > 0, foundRows.CopyToDataTable(), ProductDataTable.Clone())
        End If


        ' The four item-history types pass the whole record to their own SQL helper and bind
        ' whatever it returns.
        If _Types = ListType.POItemHistory Then
            GridControl1.DataSource = SQL.SelectPOHistory(_PurchaseOrder)
        End If
        If _Types = ListType.SOItemHistory Then
            GridControl1.DataSource = SQL.SelectSOHistory(_SalesOrder)
        End If
        If _Types = ListType.RIItemHistory Then
            GridControl1.DataSource = SQL.SelectRIHistory(_RI)
        End If
        If _Types = ListType.DOItemHistory Then
            GridControl1.DataSource = SQL.SelectDOHistory(_DO)
        End If
        If _Types = ListType.SupplierPaymentHistory Then
            ' Supplier payments are keyed by the purchase's PurchaseNo, quoted with inner quotes
            ' doubled.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SupplierPaymentDetailInehrit, " WHERE " & DbTable.Purchase & "." & DbColumns.PurchaseNo & "='" & Replace(_Purchase.PurchaseNo, "'", "''") & "'", False)
        End If
        If _Types = ListType.CustomerPaymentHistory Then
            ' Customer payments are keyed by the sale's SalesNo, quoted with inner quotes doubled.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.CustomerPaymentDetailInehrit, " WHERE " & DbTable.Sales & "." & DbColumns.SalesNo & "='" & Replace(_Sales.SalesNo, "'", "''") & "'", False)
        End If
        If _Types = ListType.PurchaseReturnHistory Then
            ' Purchase returns use the same Purchase record and key, but match them against the
            ' return detail table.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.PurchaseReturnDetailInherit, " WHERE " & DbTable.PurchaseReturnDetail & "." & DbColumns.PurchaseNo & "='" & Replace(_Purchase.PurchaseNo, "'", "''") & "'", False)
        End If
        If _Types = ListType.SalesReturnHistory Then
            ' Sales returns use the same Sales record and key, but match them against the return
            ' detail table.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SalesReturnDetailInherit, " WHERE " & DbTable.SalesReturnDetail & "." & DbColumns.SalesNo & "='" & Replace(_Sales.SalesNo, "'", "''") & "'", False)
        End If

        ' Runs after every branch so the current filter text and row count apply to the new data.
        QuickFilter()
        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Under the RefreshWhenQuickFilter setting, filtering reloads from the database, which itself
    ''' ends with QuickFilter; otherwise only the text filter is reapplied to the rows already
    ''' loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    ''' <summary>
    ''' Passes this page's grid view and filter text to MainForm.QuickFilter, then updates the
    ''' status bar so the count matches what the grid now shows.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view shows after filtering. Example: 40 loaded
        ' rows filtered down to 12 show "Count: 12".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
    End Sub
    ''' <summary>
    ''' These handlers are named after another page but are wired with Handles Me, so they run for
    ''' this page. Closing disposes it.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub
    ''' <summary>
    ''' Focus and activation both refresh the status bar, so it shows this page's count again when
    ''' the user returns to it.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' Builds the window title from the record that matches the new type. It runs inside the Types
    ''' setter, before _Types changes, so it reads the record fields and not _Types.
    ''' </summary>
    Private Sub ListTypeTabPage_ListTypeChanged(sender As Object, e As ListType) Handles Me.ListTypeChanged
        Select Case e
            Case ListType.ListTypeCustomer
                Text = "Data Tipe Pelanggan " & _CustomerType.CustomerTypeName
            Case ListType.ListTypeSupplier
                Text = "Data Tipe Supplier " & _SupplierType.SupplierTypeName
            Case ListType.Category
                Text = "Item Produk Kategori " & _Category.CategoryName
            Case ListType.Brand
                Text = "Item Produk Merek " & _Brand.BrandName
            Case ListType.POItemHistory
                Text = "History PO " & _PurchaseOrder.PurchaseOrderID
            Case ListType.SOItemHistory
                Text = "History SO " & _SalesOrder.SalesOrderID
            Case ListType.RIItemHistory
                Text = "History RI " & _RI.ReceiptID
            Case ListType.DOItemHistory
                Text = "History DO " & _DO.DeliveryOrderID
            Case ListType.SupplierPaymentHistory
                Text = "History Pembayaran Invoice" & _Purchase.PurchaseID
            Case ListType.CustomerPaymentHistory
                Text = "History Pembayaran Invoice" & _Sales.SalesID
            Case ListType.PurchaseReturnHistory
                Text = "History Beli " & _Purchase.PurchaseID
            Case ListType.SalesReturnHistory
                Text = "History Jual " & _Sales.SalesID
        End Select
    End Sub
    ''' <summary>
    ''' IsFormLoad is set first so that RefreshData loads data. The data is bound before AddColumn
    ''' and RenameColumn, so for auto-populated types the columns already exist when a layout is
    ''' restored or renamed. The view settings that follow are applied on top of any restored
    ''' layout.
    ''' </summary>
    Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        IsFormLoad = True
        SetFormIcon(Me)
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)
        RenameColumn(GridView1)
        ' The list is read-only; the edit, delete and save members of this page are empty.
        GridView1.OptionsBehavior.Editable = False
        MainForm.ApplyListViewSetting(GridView1)
        ' Group footers stay visible, layouts keep every column option, odd rows take the shared
        ' back colour, and group rows show check-box selectors.
        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
    End Sub
    ''' <summary>
    ''' With PressEnterToSearch on, filtering waits for Enter here; with it off, the TextChanged
    ''' handler below filters instead, so only one of the two paths is active at a time.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters on every change of the text when Enter-to-search is off; with RefreshWhenQuickFilter
    ''' also on, each change reloads from the database.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    ''' <summary>
    ''' Sets up columns for the current _Types. Supplier, customer and product lists use the
    ''' matching tab page's saved layout file when it exists and that page's default hidden-column
    ''' setup when it does not. The other types add fixed columns whose VisibleIndex gives their
    ''' order.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        If _Types = ListType.ListTypeSupplier Then
            ' Restores the supplier tab page's layout file, so column changes saved there also
            ' appear in this list.
            If My.Computer.FileSystem.FileExists(SupplierTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(SupplierTabPage.LayoutName)
            Else
                SupplierTabPage.DefaultHideColumn(grid)
            End If
        ElseIf _Types = ListType.ListTypeCustomer Then
            If My.Computer.FileSystem.FileExists(CustomerTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(CustomerTabPage.LayoutName)
            Else
                CustomerTabPage.DefaultHideColumn(grid)
            End If
        ElseIf _Types = ListType.Category Or _Types = ListType.Brand Then
            ' FormType is set to Inventory before LayoutName and DefaultHideColumn of
            ' ProductTabPage are used, for both category and brand lists.
            ProductTabPage.FormType = ProductTabPage.ProductTypes.Inventory
            If My.Computer.FileSystem.FileExists(ProductTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ProductTabPage.LayoutName)
            Else
                ProductTabPage.DefaultHideColumn(grid)
            End If
        ElseIf _Types = ListType.POItemHistory Or _Types = ListType.SOItemHistory Or _Types = ListType.DOItemHistory Or _Types = ListType.RIItemHistory Then
            ' Item-history columns are date, reference, product number, product name and quantity,
            ' at positions 1 to 5.
            Dim refDateColumn As New DevExpress.XtraGrid.Columns.GridColumn
            refDateColumn.VisibleIndex = 1
            refDateColumn.Caption = "Tanggal"
            refDateColumn.FieldName = DbColumns.RefDate
            refDateColumn.Name = DbColumns.RefDate
            grid.Columns.Add(refDateColumn)
            Dim refIDColumn As New DevExpress.XtraGrid.Columns.GridColumn
            refIDColumn.VisibleIndex = 2
            refIDColumn.Caption = "Ref"
            refIDColumn.FieldName = DbColumns.RefID
            refIDColumn.Name = DbColumns.RefID
            grid.Columns.Add(refIDColumn)
            Dim productIDColumn As New DevExpress.XtraGrid.Columns.GridColumn
            productIDColumn.VisibleIndex = 3
            productIDColumn.Caption = "No Produk"
            productIDColumn.FieldName = DbColumns.ProductID
            productIDColumn.Name = DbColumns.ProductID
            grid.Columns.Add(productIDColumn)
            Dim productNameColumn As New DevExpress.XtraGrid.Columns.GridColumn
            productNameColumn.VisibleIndex = 4
            productNameColumn.Caption = "Nama Produk"
            productNameColumn.FieldName = DbColumns.ProductName
            productNameColumn.Name = DbColumns.ProductName
            grid.Columns.Add(productNameColumn)
            Dim totalQtyColumn As New DevExpress.XtraGrid.Columns.GridColumn
            totalQtyColumn.VisibleIndex = 5
            totalQtyColumn.Caption = "Qty"
            totalQtyColumn.FieldName = DbColumns.TotalQty
            totalQtyColumn.Name = DbColumns.TotalQty
            grid.Columns.Add(totalQtyColumn)
            ' The date uses the DateFormat setting, and the quantity uses the CurrencyFormat
            ' string, the same one used for money columns. RenameColumn sets these formats again
            ' when the columns exist.
            grid.Columns(DbColumns.RefDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.RefDate).DisplayFormat.FormatString = MySettings.DateFormat
            grid.Columns(DbColumns.TotalQty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.TotalQty).DisplayFormat.FormatString = MySettings.CurrencyFormat
        ElseIf _Types = ListType.SalesReturnHistory Then
            ' Sales-return lists show date, return number and total; their formats are set in
            ' RenameColumn.
            Dim salesReturnDateColumn As New DevExpress.XtraGrid.Columns.GridColumn
            salesReturnDateColumn.VisibleIndex = 1
            salesReturnDateColumn.Caption = "Tanggal"
            salesReturnDateColumn.FieldName = DbColumns.SalesReturnDate
            salesReturnDateColumn.Name = DbColumns.SalesReturnDate
            grid.Columns.Add(salesReturnDateColumn)
            Dim salesReturnIDColumn As New DevExpress.XtraGrid.Columns.GridColumn
            salesReturnIDColumn.VisibleIndex = 2
            salesReturnIDColumn.Caption = "No Retur"
            salesReturnIDColumn.FieldName = DbColumns.SalesReturnID
            salesReturnIDColumn.Name = DbColumns.SalesReturnID
            grid.Columns.Add(salesReturnIDColumn)
            Dim totalColumn As New DevExpress.XtraGrid.Columns.GridColumn
            totalColumn.VisibleIndex = 3
            totalColumn.Caption = "Total"
            totalColumn.FieldName = DbColumns.Total
            totalColumn.Name = DbColumns.Total
            grid.Columns.Add(totalColumn)
        ElseIf _Types = ListType.PurchaseReturnHistory Then
            ' Purchase-return lists use the same three-column layout as sales returns, with the
            ' purchase-return date and number fields.
            Dim purchaseReturnDateColumn As New DevExpress.XtraGrid.Columns.GridColumn
            purchaseReturnDateColumn.VisibleIndex = 1
            purchaseReturnDateColumn.Caption = "Tanggal"
            purchaseReturnDateColumn.FieldName = DbColumns.PurchaseReturnDate
            purchaseReturnDateColumn.Name = DbColumns.PurchaseReturnDate
            grid.Columns.Add(purchaseReturnDateColumn)
            Dim purchaseReturnIDColumn As New DevExpress.XtraGrid.Columns.GridColumn
            purchaseReturnIDColumn.VisibleIndex = 2
            purchaseReturnIDColumn.Caption = "No Retur"
            purchaseReturnIDColumn.FieldName = DbColumns.PurchaseReturnID
            purchaseReturnIDColumn.Name = DbColumns.PurchaseReturnID
            grid.Columns.Add(purchaseReturnIDColumn)
            Dim totalColumn As New DevExpress.XtraGrid.Columns.GridColumn
            totalColumn.VisibleIndex = 3
            totalColumn.Caption = "Total"
            totalColumn.FieldName = DbColumns.Total
            totalColumn.Name = DbColumns.Total
            grid.Columns.Add(totalColumn)
        ElseIf _Types = ListType.CustomerPaymentHistory Then
            ' Customer-payment lists show date, payment number, amount and term discount; their
            ' formats are set in RenameColumn only.
            Dim customerPaymentDateColumn As New DevExpress.XtraGrid.Columns.GridColumn
            customerPaymentDateColumn.VisibleIndex = 1
            customerPaymentDateColumn.Caption = "Tanggal"
            customerPaymentDateColumn.FieldName = DbColumns.CustomerPaymentDate
            customerPaymentDateColumn.Name = DbColumns.CustomerPaymentDate
            grid.Columns.Add(customerPaymentDateColumn)
            Dim customerPaymentIDColumn As New DevExpress.XtraGrid.Columns.GridColumn
            customerPaymentIDColumn.VisibleIndex = 2
            customerPaymentIDColumn.Caption = "No Pelunasan"
            customerPaymentIDColumn.FieldName = DbColumns.CustomerPaymentID
            customerPaymentIDColumn.Name = DbColumns.CustomerPaymentID
            grid.Columns.Add(customerPaymentIDColumn)
            Dim amountColumn As New DevExpress.XtraGrid.Columns.GridColumn
            amountColumn.VisibleIndex = 3
            amountColumn.Caption = "Total"
            amountColumn.FieldName = DbColumns.Amount
            amountColumn.Name = DbColumns.Amount
            grid.Columns.Add(amountColumn)
            Dim termDiscountValueColumn As New DevExpress.XtraGrid.Columns.GridColumn
            termDiscountValueColumn.VisibleIndex = 4
            termDiscountValueColumn.Caption = "Jlh Disc"
            termDiscountValueColumn.FieldName = DbColumns.TermDiscountValue
            termDiscountValueColumn.Name = DbColumns.TermDiscountValue
            grid.Columns.Add(termDiscountValueColumn)
        ElseIf _Types = ListType.SupplierPaymentHistory Then
            ' Supplier-payment lists mirror the customer-payment columns with the supplier-payment
            ' date and number fields.
            Dim supplierPaymentDateColumn As New DevExpress.XtraGrid.Columns.GridColumn
            supplierPaymentDateColumn.VisibleIndex = 1
            supplierPaymentDateColumn.Caption = "Tanggal"
            supplierPaymentDateColumn.FieldName = DbColumns.SupplierPaymentDate
            supplierPaymentDateColumn.Name = DbColumns.SupplierPaymentDate
            grid.Columns.Add(supplierPaymentDateColumn)
            Dim supplierPaymentIDColumn As New DevExpress.XtraGrid.Columns.GridColumn
            supplierPaymentIDColumn.VisibleIndex = 2
            supplierPaymentIDColumn.Caption = "No Pelunasan"
            supplierPaymentIDColumn.FieldName = DbColumns.SupplierPaymentID
            supplierPaymentIDColumn.Name = DbColumns.SupplierPaymentID
            grid.Columns.Add(supplierPaymentIDColumn)
            Dim amountColumn As New DevExpress.XtraGrid.Columns.GridColumn
            amountColumn.VisibleIndex = 3
            amountColumn.Caption = "Total"
            amountColumn.FieldName = DbColumns.Amount
            amountColumn.Name = DbColumns.Amount
            grid.Columns.Add(amountColumn)
            Dim termDiscountValueColumn As New DevExpress.XtraGrid.Columns.GridColumn
            termDiscountValueColumn.VisibleIndex = 4
            termDiscountValueColumn.Caption = "Jlh Disc"
            termDiscountValueColumn.FieldName = DbColumns.TermDiscountValue
            termDiscountValueColumn.Name = DbColumns.TermDiscountValue
            grid.Columns.Add(termDiscountValueColumn)
        ElseIf _Types = ListType.ProspectiveCustomer Then
            ' The prospective-customer attendance list has eight columns at positions 1 to 8; the
            ' visit dates get LongDateFormat in RenameColumn.
            Dim salesmanNameColumn As New DevExpress.XtraGrid.Columns.GridColumn
            salesmanNameColumn.VisibleIndex = 1
            salesmanNameColumn.Caption = "Salesman"
            salesmanNameColumn.FieldName = DbColumns.SalesmanName
            salesmanNameColumn.Name = DbColumns.SalesmanName
            grid.Columns.Add(salesmanNameColumn)
            Dim prospectiveCustomerNameColumn As New DevExpress.XtraGrid.Columns.GridColumn
            prospectiveCustomerNameColumn.VisibleIndex = 2
            prospectiveCustomerNameColumn.Caption = "Nama Pelanggan"
            prospectiveCustomerNameColumn.FieldName = DbColumns.ProspectiveCustomerName
            prospectiveCustomerNameColumn.Name = DbColumns.ProspectiveCustomerName
            grid.Columns.Add(prospectiveCustomerNameColumn)
            Dim companyNameColumn As New DevExpress.XtraGrid.Columns.GridColumn
            companyNameColumn.VisibleIndex = 3
            companyNameColumn.Caption = "Nama Perusahaan"
            companyNameColumn.FieldName = DbColumns.CompanyName
            companyNameColumn.Name = DbColumns.CompanyName
            grid.Columns.Add(companyNameColumn)
            Dim startVisitDateColumn As New DevExpress.XtraGrid.Columns.GridColumn
            startVisitDateColumn.VisibleIndex = 4
            startVisitDateColumn.Caption = "Tanggal Berkunjung"
            startVisitDateColumn.FieldName = DbColumns.StartVisitDate
            startVisitDateColumn.Name = DbColumns.StartVisitDate
            grid.Columns.Add(startVisitDateColumn)
            Dim endVisitDateColumn As New DevExpress.XtraGrid.Columns.GridColumn
            endVisitDateColumn.VisibleIndex = 5
            endVisitDateColumn.Caption = "Tanggal Akhir Berkunjung"
            endVisitDateColumn.FieldName = DbColumns.EndVisitDate
            endVisitDateColumn.Name = DbColumns.EndVisitDate
            grid.Columns.Add(endVisitDateColumn)
            Dim reasonStateNameColumn As New DevExpress.XtraGrid.Columns.GridColumn
            reasonStateNameColumn.VisibleIndex = 6
            reasonStateNameColumn.Caption = "Respon Status"
            reasonStateNameColumn.FieldName = DbColumns.ReasonStateName
            reasonStateNameColumn.Name = DbColumns.ReasonStateName
            grid.Columns.Add(reasonStateNameColumn)
            Dim responsesColumn As New DevExpress.XtraGrid.Columns.GridColumn
            responsesColumn.VisibleIndex = 7
            responsesColumn.Caption = "Respon"
            responsesColumn.FieldName = DbColumns.Responses
            responsesColumn.Name = DbColumns.Responses
            grid.Columns.Add(responsesColumn)
            Dim offeredProductColumn As New DevExpress.XtraGrid.Columns.GridColumn
            offeredProductColumn.VisibleIndex = 8
            offeredProductColumn.Caption = "Barang Yang Ditawarkan"
            offeredProductColumn.FieldName = DbColumns.OfferedProduct
            offeredProductColumn.Name = DbColumns.OfferedProduct
            grid.Columns.Add(offeredProductColumn)
        ElseIf _Types = ListType.Salesman Then
            ' The salesman list leaves out the salesman, company and response columns but keeps
            ' the other VisibleIndex values from the prospective-customer list, so positions 1, 3
            ' and 7 are unused and the order stays the same.
            Dim prospectiveCustomerNameColumn As New DevExpress.XtraGrid.Columns.GridColumn
            prospectiveCustomerNameColumn.VisibleIndex = 2
            prospectiveCustomerNameColumn.Caption = "Nama Pelanggan"
            prospectiveCustomerNameColumn.FieldName = DbColumns.ProspectiveCustomerName
            prospectiveCustomerNameColumn.Name = DbColumns.ProspectiveCustomerName
            grid.Columns.Add(prospectiveCustomerNameColumn)

            Dim startVisitDateColumn As New DevExpress.XtraGrid.Columns.GridColumn
            startVisitDateColumn.VisibleIndex = 4
            startVisitDateColumn.Caption = "Tanggal Berkunjung"
            startVisitDateColumn.FieldName = DbColumns.StartVisitDate
            startVisitDateColumn.Name = DbColumns.StartVisitDate
            grid.Columns.Add(startVisitDateColumn)
            Dim endVisitDateColumn As New DevExpress.XtraGrid.Columns.GridColumn
            endVisitDateColumn.VisibleIndex = 5
            endVisitDateColumn.Caption = "Tanggal Akhir Berkunjung"
            endVisitDateColumn.FieldName = DbColumns.EndVisitDate
            endVisitDateColumn.Name = DbColumns.EndVisitDate
            grid.Columns.Add(endVisitDateColumn)
            Dim reasonStateNameColumn As New DevExpress.XtraGrid.Columns.GridColumn
            reasonStateNameColumn.VisibleIndex = 6
            reasonStateNameColumn.Caption = "Respon Status"
            reasonStateNameColumn.FieldName = DbColumns.ReasonStateName
            reasonStateNameColumn.Name = DbColumns.ReasonStateName
            grid.Columns.Add(reasonStateNameColumn)
            Dim offeredProductColumn As New DevExpress.XtraGrid.Columns.GridColumn
            offeredProductColumn.VisibleIndex = 8
            offeredProductColumn.Caption = "Barang Yang Ditawarkan"
            offeredProductColumn.FieldName = DbColumns.OfferedProduct
            offeredProductColumn.Name = DbColumns.OfferedProduct
            grid.Columns.Add(offeredProductColumn)

            ' Visit dates use LongDateFormat; RenameColumn sets the same formats again.
            grid.Columns(DbColumns.StartVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.StartVisitDate).DisplayFormat.FormatString = MySettings.LongDateFormat
            grid.Columns(DbColumns.EndVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.EndVisitDate).DisplayFormat.FormatString = MySettings.LongDateFormat
        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing, so no menu item is built for this caption and column.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
    End Sub
    ''' <summary>
    ''' Builds a menu item that runs FormatColumn when clicked; the column travels in Tag so the
    ''' handler knows which column to format.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        menuItem.Tag = Column
        Return menuItem
    End Function
    ''' <summary>
    ''' Gets a format string from FormatColumnResult and picks a format type from the column's data
    ''' type: Date gives DateTime, Integer, Decimal or Byte give Numeric, and any other type leaves
    ''' FormatType at None. Senders that are not menu items are ignored.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim clickedItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = clickedItem.Tag
            Dim frm As String = FormatColumnResult(Column)
            Dim formatTypeUsed As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType = GetType(Date) Then
                formatTypeUsed = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                formatTypeUsed = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = formatTypeUsed
            Column.DisplayFormat.FormatString = frm
            ' Also sets the string on the GridView1 column found by the same FieldName.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = frm
        End If
    End Sub
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
    End Sub
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
    End Sub
    ''' <summary>
    ''' Removes the column carried in the menu item's Tag from GridView1; a Tag of Nothing is
    ''' ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = dxMenu.Tag
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a menu item that calls RemoveField on click, with the column carried in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        menuItem.Tag = Column
        Return menuItem
    End Function
    ''' <summary>
    ''' Builds a menu item that calls AddUnboundColumn on click, with the column carried in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.AddUnboundColumn)
        menuItem.Tag = Column
        Return menuItem
    End Function
    ''' <summary>
    ''' Hands the tagged column to BISGlobalFunction.AddUnboundColumn; senders that are not menu
    ''' items are ignored.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim clickedItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = clickedItem.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    ''' <summary>
    ''' The file name is appended directly to LayoutFolder. AddColumn reads the supplier, customer
    ''' or product layouts instead, and SaveLayout is empty, so this class itself neither reads nor
    ''' writes this file.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ListTypeTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
    End Sub

    ''' <summary>
    ''' Uses GridView1 for supplier, customer and product lists and the grid parameter for the rest;
    ''' Load passes GridView1, so both refer to the same view there. Each other branch checks that a
    ''' column exists before formatting it, so a column already removed, for example through the
    ''' RemoveUnboundColumn menu, is skipped.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If _Types = ListType.ListTypeSupplier Then
            SupplierTabPage.RenameColumn(GridView1)
        ElseIf _Types = ListType.ListTypeCustomer Then
            CustomerTabPage.RenameColumn(GridView1)
        ElseIf _Types = ListType.Category Or _Types = ListType.Brand Then
            ProductTabPage.RenameColumn(GridView1)
        ElseIf _Types = ListType.POItemHistory Or _Types = ListType.SOItemHistory Or _Types = ListType.DOItemHistory Or _Types = ListType.RIItemHistory Then
            ' Item-history dates use DateFormat and quantities CurrencyFormat, matching AddColumn.
            If grid.Columns(DbColumns.RefDate) IsNot Nothing Then
                grid.Columns(DbColumns.RefDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.RefDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If grid.Columns(DbColumns.TotalQty) IsNot Nothing Then
                grid.Columns(DbColumns.TotalQty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.TotalQty).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        ElseIf _Types = ListType.SalesReturnHistory Then
            ' Return and payment lists format their date with DateFormat and their money columns
            ' with CurrencyFormat.
            If grid.Columns(DbColumns.SalesReturnDate) IsNot Nothing Then
                grid.Columns(DbColumns.SalesReturnDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.SalesReturnDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If grid.Columns(DbColumns.Total) IsNot Nothing Then
                grid.Columns(DbColumns.Total).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.Total).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        ElseIf _Types = ListType.PurchaseReturnHistory Then
            If grid.Columns(DbColumns.PurchaseReturnDate) IsNot Nothing Then
                grid.Columns(DbColumns.PurchaseReturnDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.PurchaseReturnDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If grid.Columns(DbColumns.Total) IsNot Nothing Then
                grid.Columns(DbColumns.Total).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.Total).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        ElseIf _Types = ListType.CustomerPaymentHistory Then
            If grid.Columns(DbColumns.CustomerPaymentDate) IsNot Nothing Then
                grid.Columns(DbColumns.CustomerPaymentDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.CustomerPaymentDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If grid.Columns(DbColumns.Amount) IsNot Nothing Then
                grid.Columns(DbColumns.Amount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.Amount).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
            If grid.Columns(DbColumns.TermDiscountValue) IsNot Nothing Then
                grid.Columns(DbColumns.TermDiscountValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.TermDiscountValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        ElseIf _Types = ListType.SupplierPaymentHistory Then
            If grid.Columns(DbColumns.SupplierPaymentDate) IsNot Nothing Then
                grid.Columns(DbColumns.SupplierPaymentDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.SupplierPaymentDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If grid.Columns(DbColumns.Amount) IsNot Nothing Then
                grid.Columns(DbColumns.Amount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.Amount).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
            If grid.Columns(DbColumns.TermDiscountValue) IsNot Nothing Then
                grid.Columns(DbColumns.TermDiscountValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.TermDiscountValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        ElseIf _Types = ListType.ProspectiveCustomer Then
            ' Attendance lists show their visit dates with LongDateFormat, while every other list
            ' uses DateFormat.
            If grid.Columns(DbColumns.StartVisitDate) IsNot Nothing Then
                grid.Columns(DbColumns.StartVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.StartVisitDate).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
            If grid.Columns(DbColumns.EndVisitDate) IsNot Nothing Then
                grid.Columns(DbColumns.EndVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.EndVisitDate).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        ElseIf _Types = ListType.Salesman Then
            If grid.Columns(DbColumns.StartVisitDate) IsNot Nothing Then
                grid.Columns(DbColumns.StartVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.StartVisitDate).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
            If grid.Columns(DbColumns.EndVisitDate) IsNot Nothing Then
                grid.Columns(DbColumns.EndVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.EndVisitDate).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If
    End Sub
    Public Sub RenameHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader

    End Sub
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
    End Sub
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
    End Sub
    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
    End Sub
    ''' <summary>
    ''' Returns Nothing, so this page reports no module item type.
    ''' </summary>
    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Passes the key event to SelectCellBySpace with GridView1; GridView1_KeyDown calls this for
    ''' every key pressed in the grid.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
