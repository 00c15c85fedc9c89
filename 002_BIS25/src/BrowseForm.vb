' Lists one kind of record, chosen by BrowseType, in a DevExpress grid and hands back the row the
' user double-clicks as a typed object. The caller sets BrowseType and, for some modes, whereno,
' TicketNo, Product or ServiceHistory before showing the form. Load calls RefreshData to bind the
' query result, then CreateColumns to restore or default the grid layout and window title, and
' then removes the cost columns when the cost-display module is absent. Filter applies the text
' box's quick filter and updates the count; depending on a setting it runs on Enter or on every
' text change. A left double-click converts the focused row through SQL.ConvertToObject into
' SelectedObject, sets DialogResult to OK and closes the form, which also disposes it.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' Every mode is keyed off _Types. RefreshData, CreateColumns and GridView1_RowCellClick each hold
''' a parallel If/ElseIf chain, so a new BrowseTypes value needs a branch in all three: one to load
''' its data, one to get a layout and title, and one to return a typed object.
''' </summary>
Public Class BrowseForm
    Private _Warehouse As Warehouse
    Private _Product As Product
    Private _Account As Account
    ''' <summary>
    ''' Defaults to Warehouse when the caller never assigns BrowseType. The value is read afresh by
    ''' every chain, so it must be set before Load runs.
    ''' </summary>
    Private _Types As BrowseTypes = BrowseTypes.Warehouse
    Private _Sales As Sales
    Private _ServiceHistory As ServiceHistory
    Private _Voucher As Voucher
    Private _SalesVoucher As SalesVoucher
    ''' <summary>
    ''' Carries a mode-specific key. It is the product number for SerialNumber, and the customer
    ''' number for CustomerDP, Ticket, ServiceWorkOrder and CustomerDetail. For ProspectiveCustomer
    ''' only its blankness matters.
    ''' </summary>
    Private _whereno As String
    ''' <summary>
    ''' Names one ticket that Ticket mode adds back into its list after the in-memory status filter,
    ''' so the ticket a caller is already editing can still be picked.
    ''' </summary>
    Private _TicketNo As String
    ''' <summary>
    ''' The dialog's result. It stays Nothing until a left double-click happens in a mode that
    ''' GridView1_RowCellClick handles.
    ''' </summary>
    Private _SelectedObject As Object = Nothing

    ''' <summary>
    ''' The first 33 members carry explicit numbers that match their position in the list.
    ''' </summary>
    Public Enum BrowseTypes As Integer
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
        TechnicianType = 32
        CustomerDP = 33
        ''' <summary>
        ''' From Technician on, the values are implicit and continue from CustomerDP = 33, so
        ''' Technician is 34, Ticket 35 and JournalTemplate 51. Inserting a member anywhere above
        ''' the end shifts every later number, which matters wherever these values are stored or
        ''' compared as integers.
        ''' </summary>
        Technician
        Ticket
        Jasa
        AllJasaIncludeParent
        AllInventoryIncludeParent
        AllNonInventoryIncludeParent
        Bank
        ServiceWorkOrder
        CustomerDetail
        Branch
        Category
        WorkOrderNotClosed
        AdvanceReport
        AllProductIncludeGroupWithoutService
        AllTicket
        AllServiceWorkOrder
        AllProductSerialNumber
        JournalTemplate
    End Enum
#Region "properties"
    ''' <summary>
    ''' Read only by Ticket mode inside RefreshData, so it has to be set before Load or before a
    ''' later call to RefreshData. A Nothing or blank value skips the re-add step.
    ''' </summary>
    Public Property TicketNo As String
        Get
            Return _TicketNo
        End Get
        Set(value As String)
            _TicketNo = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before Load for the modes that use it. A Nothing or blank value turns off the
    ''' customer condition in Ticket and ServiceWorkOrder modes instead of matching an empty
    ''' customer number.
    ''' </summary>
    Public Property whereno As String
        Get
            Return _whereno
        End Get
        Set(value As String)
            _whereno = value
        End Set
    End Property

    Public Property SalesVoucher As SalesVoucher
        Get
            Return Me._SalesVoucher
        End Get
        Set(ByVal value As SalesVoucher)
            Me._SalesVoucher = value
        End Set
    End Property

    ''' <summary>
    ''' Changing this after Load affects only the next RefreshData call and the next double-click.
    ''' Columns and the title set by CreateColumns stay as they were, and auto-population was
    ''' already decided in Load.
    ''' </summary>
    Public Property BrowseType() As BrowseTypes
        Get
            Return _Types
        End Get
        Set(ByVal value As BrowseTypes)
            Me._Types = value

        End Set
    End Property

    ''' <summary>
    ''' In Servis mode a history that is not Nothing widens the query, so the history's own
    ''' ServiceNo is listed next to the posted services. When it is Nothing, only posted services
    ''' appear.
    ''' </summary>
    Public Property ServiceHistory As ServiceHistory
        Get
            Return Me._ServiceHistory
        End Get
        Set(ByVal value As ServiceHistory)
            Me._ServiceHistory = value
        End Set
    End Property

    ''' <summary>
    ''' Required by ProductSerualNumber mode, where its ProductNo filters the serial numbers.
    ''' Leaving it Nothing in that mode makes RefreshData throw a NullReferenceException when it
    ''' reads ProductNo.
    ''' </summary>
    Public Property Product As Product
        Get
            Return _Product
        End Get
        Set(value As Product)
            Me._Product = value
        End Set
    End Property

    ''' <summary>
    ''' Read by the caller after ShowDialog returns OK. Its runtime type depends on the mode: for
    ''' example, Product for every product mode, Customer for Customer, or the raw focused row
    ''' object when that row was neither a DataRow nor a DataRowView.
    ''' </summary>
    Public ReadOnly Property SelectedObject As Object
        Get
            Return _SelectedObject
        End Get
    End Property
#End Region

#Region "Databind"

    ''' <summary>
    ''' Rebinds GridControl1 by choosing one query per _Types, then calls Filter so the visible rows
    ''' and the count match the new data. A mode with no branch here leaves the previous DataSource
    ''' in place. Load calls this before CreateColumns, so saved layouts and column renames act on
    ''' the columns that this binding produces.
    ''' </summary>
    Public Sub RefreshData()
        ' Always Nothing in this method. It is passed unchanged as the serial-number argument of
        ' every SelectProduct call, so no product mode here narrows the list by that flag.
        Dim ProductRequiredSerialNumber As Integer? = Nothing
        ' The loading and ready status calls, at the start and end, are both skipped while
        ' IsInitializing is set, so a refresh during start-up leaves the status display alone.
        If Not IsInitializing Then SetStatusLoading()
        If _Types = BrowseTypes.AllInventoryItems Then
            Dim Where As String = ""
            ' Product modes start from an empty string and take the product restriction that
            ' SQL.ProductInQuery returns, then pass it to SelectProduct as the where text. The
            ' boolean before it is False in these modes and True only in the three IncludeParent
            ' modes further down.
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.AllInventoryProduct, False, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.AllInventoryFinishedOrWIPMaterial Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.FinishedorWIPMaterial, False, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.AllProductExcludeGroup Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.AllProductExcludeGroup, False, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.AllProductIncludeGroup Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.AllProductIncludeGroup, False, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.AllProductIncludeGroupWithoutService Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            ' The ProductTypeNo<>3 condition is joined with And when ProductInQuery returned text,
            ' or stands alone when the result is blank, so the where text never begins with a
            ' dangling And. For example, a returned X becomes X And <product table>.<type
            ' column><>3, while a blank result becomes just <product table>.<type column><>3.
            If Where.Trim <> "" Then
                Where += " And " & DbTable.Product & "." & DbColumns.ProductTypeNo & "<>" & 3
            Else
                Where = DbTable.Product & "." & DbColumns.ProductTypeNo & "<>" & 3
            End If
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.AllProductIncludeGroup, False, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.Products Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.Products, False, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.ProductWithActiveDays Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.AllProductWithActiveDays, False, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.SerialNumber Then
            ' whereno is the product number here. Each single quote is doubled, so a value such as
            ' A'B becomes the literal 'A''B' inside the where text instead of ending the string
            ' early.
            Dim Where As String = " Where " &
                                   DbTable.ProductSerialNumber & "." & DbColumns.ProductNo & " ='" & Replace(whereno, "'", "''") &
                                   "'"
            ' SelectInherit takes its own leading WHERE in the condition text, which is why each
            ' caller writes WHERE itself and passes an empty string when no condition applies.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ProductSerialNumberInherit, Where, False)
        ElseIf _Types = BrowseTypes.Collector Then
            ' Plain master lists (collector, sales team, room, therapist, voucher type, technician
            ' type, bank, branch, journal template) call SelectTable with Nothing, where
            ' CustomerDetail and Category pass a column and a value instead.
            GridControl1.DataSource = SQL.SelectTable(Of Collector)(Nothing)
        ElseIf _Types = BrowseTypes.Salesman Then
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SalesmanInherit, "", False)
        ElseIf _Types = BrowseTypes.Account Then
            ' Of the three account modes, only All passes True as the second SelectAccount
            ' argument; AccountWithNoParent and CashBank pass False with their own account type.
            GridControl1.DataSource = SQL.SelectAccount(BISFramework.Query.EnumAccountType.All, True)
        ElseIf _Types = BrowseTypes.AccountWithNoParent Then
            GridControl1.DataSource = SQL.SelectAccount(BISFramework.Query.EnumAccountType.AccountWithNoParent, False)
        ElseIf _Types = BrowseTypes.CashBank Then
            GridControl1.DataSource = SQL.SelectAccount(BISFramework.Query.EnumAccountType.CashAndBank, False)
        ElseIf _Types = BrowseTypes.Supplier Then
            Dim ExtraWhere As String = ""
            ' The login role decides how suppliers are narrowed. FilterByDetails adds
            ' SQL.SupplierIn, and FilterByCategory adds the supplier-type condition prefixed with
            ' the supplier table. Any other method adds nothing beyond the suspension check.
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                ExtraWhere = " AND " & SQL.SupplierIn
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                ExtraWhere = " AND " & DbTable.Supplier & "." & SQL.SupplierTypeIn
            End If
            ' ExtraWhere begins with AND, so it only works after the fixed IsSuspended=0
            ' condition. Suspended suppliers are therefore never listed, whatever the role.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SupplierInherit, " WHERE " & DbTable.Supplier & "." & DbColumns.IsSuspended & "=0" & ExtraWhere, False)
        ElseIf _Types = BrowseTypes.Customer Then
            Dim ExtraWhere As String = ""
            ' Same role-based narrowing as Supplier, but it reads FilterCustomerMethodNo and the
            ' customer conditions; the type condition is again prefixed with the table name.
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                ExtraWhere = " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                ExtraWhere = " AND " & DbTable.Customer & "." & SQL.CustomerTypeIn
            End If
            ' Suspended customers are excluded in every case, and the role's customer filter is
            ' ANDed on after that.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.CustomerInherit, " WHERE " & DbTable.Customer & "." & DbColumns.IsSuspended & "=0" & ExtraWhere, False)
        ElseIf _Types = BrowseTypes.SalesTeam Then
            GridControl1.DataSource = SQL.SelectTable(Of SalesTeam)(Nothing)
        ElseIf _Types = BrowseTypes.Sales Then
            ' Sales has no fixed condition, so the role filter has to open with WHERE itself. With
            ' no role filter the sales list is passed an empty string and is not narrowed here.
            Dim ExtraWhere As String = ""
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                ExtraWhere = " where " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                ExtraWhere = " where " & SQL.CustomerTypeIn
            End If
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SalesInherit, ExtraWhere, False)
        ElseIf _Types = BrowseTypes.Servis Then
            ' The Servis role filter opens with and because it always follows a status condition
            ' in both queries below.
            Dim ExtraWhere As String = ""
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                ExtraWhere = " and " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                ExtraWhere = " and " & SQL.CustomerTypeIn
            End If
            ' Without a service history, only services whose status equals EnumServicesStatus.Post
            ' are listed, with the enum concatenated as its number.
            If _ServiceHistory Is Nothing Then
                GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ServiceInherit, " WHERE " & DbColumns.ServiceStatusNo & "=" & EnumServicesStatus.Post & ExtraWhere, False)
            Else
                ' SQL evaluates AND before OR, so ExtraWhere constrains only the posted-status
                ' side of this condition. The history's own service row is listed whether or not
                ' the role filter would match it.
                GridControl1.DataSource =
                    SQL.SelectInherit(EnumSelectInheritType.ServiceInherit,
                                      " WHERE " & DbColumns.ServiceNo & "='" & Replace(_ServiceHistory.ServiceNo, "'", "''") & "'" &
                                      " OR " & DbColumns.ServiceStatusNo & "=" & EnumServicesStatus.Post & ExtraWhere, False)
            End If
        ElseIf _Types = BrowseTypes.Voucher Then
            GridControl1.DataSource = SQL.SelectVoucherNotSold(_Sales)
        ElseIf _Types = BrowseTypes.Rooms Then
            GridControl1.DataSource = SQL.SelectTable(Of Room)(Nothing)
        ElseIf _Types = BrowseTypes.Therapyst Then
            GridControl1.DataSource = SQL.SelectTable(Of Therapyst)(Nothing)
        ElseIf _Types = BrowseTypes.ProductSerualNumber Then
            ' Unlike SerialNumber, which takes the product number from whereno, this mode takes it
            ' from the Product property. The quotes are doubled in the same way.
            GridControl1.DataSource =
                SQL.SelectInherit(EnumSelectInheritType.ProductSerialNumberInherit,
                                  " WHERE " & DbTable.ProductSerialNumber & "." & DbColumns.ProductNo & "='" &
                                  Replace(_Product.ProductNo, "'", "''") & "'", False)
        ElseIf _Types = BrowseTypes.AllProductSerialNumber Then
            ' No condition is sent, so serial numbers of every product are fetched. CreateColumns
            ' and the click handler treat this mode the same as the two other serial-number modes.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ProductSerialNumberInherit, "", False)
        ElseIf _Types = BrowseTypes.ConvertionCost Then
            ' ConvertionCost reads a view through SelectInherit with no condition; its rows become
            ' ConvertionCost objects on selection.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ConvertionCostView, "", False)
        ElseIf _Types = BrowseTypes.ProductRelease Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.ProductRelease, False, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.ProductResult Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.ProductResult, False, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.BillofMaterial Then
            Dim Where As String = ""
            ' Suspended bills of material are excluded. Where stays empty, so only the
            ' IsSuspended=0 condition on the BillofMaterials table is sent.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.BillofMaterialView, " WHERE BillofMaterials.IsSuspended=0" & Where, False)
        ElseIf _Types = BrowseTypes.WorkOrder Then
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.WorkOrderView, "", False)
        ElseIf _Types = BrowseTypes.WorkOrderNotClosed Then
            ' Shares WorkOrderView with WorkOrder and only adds a status condition that excludes
            ' WOStatus.Closed, turned into its number by string concatenation.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.WorkOrderView, " Where " & DbTable.WorkOrder & "." & DbColumns.WorkOrderStatusNo & "<>" & WOStatus.Closed, False)
        ElseIf _Types = BrowseTypes.VoucherType Then
            GridControl1.DataSource = SQL.SelectTable(Of VoucherType)(Nothing)
        ElseIf _Types = BrowseTypes.ProspectiveCustomer Then
            Dim ProspectivecustomerWhere = ""
            ' A Nothing or blank whereno lists all prospective customers. Any other value switches
            ' on a filter that uses the logged-in user's UserRefNo as the salesman number; the
            ' text of whereno itself is not used in the condition.
            If whereno Is Nothing OrElse whereno.Trim = "" Then

            Else
                ' UserRefNo gets the same quote doubling as the other literals, so an apostrophe
                ' in it stays inside the string.
                ProspectivecustomerWhere = " Where " & DbTable.ProspectiveCustomer & "." & DbColumns.SalesmanNo & "='" & Replace(SQL.LoginUser.UserRefNo, "'", "''") & "'"
            End If
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ProspectiveCustomerInherit, ProspectivecustomerWhere, False)
        ElseIf _Types = BrowseTypes.TechnicianType Then
            GridControl1.DataSource = SQL.SelectTable(Of TechnicianType)(Nothing)
        ElseIf _Types = BrowseTypes.CustomerDP Then
            ' whereno is the customer number. Only down payments with DPLeft above zero and a
            ' cheque that is not void are listed, and the role's customer filter is then ANDed on
            ' as in the other customer modes.
            Dim Where = " WHERE " & DbTable.CustomerDownPayment & "." & DbColumns.CustomerNo & "='" & Replace(_whereno, "'", "''") &
                        "' AND " & DbColumns.DPLeft & ">0 AND " & DbColumns.IsChequeVoid & "=0"
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Where += " AND " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Where += " AND " & SQL.CustomerTypeIn
            End If
            ' The condition text already starts with WHERE and holds every clause, so the result
            ' can be bound as is.
            Dim DT As DataTable = SQL.SelectInherit(EnumSelectInheritType.CustomerDownPaymentInherit, Where, False)
            GridControl1.DataSource = DT
        ElseIf _Types = BrowseTypes.Technician Then
            ' Suspended technicians are excluded; no role filter applies to this list.
            Dim Where = " WHERE " & DbTable.Technician & "." & DbColumns.IsSuspended & " =0"
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.TechnicianInherit, Where, False)
        ElseIf _Types = BrowseTypes.Ticket Then
            ' The query keeps tickets whose TicketStatusNo is 1, 2 or 4, adds the customer in
            ' whereno when one is given, and sorts by TicketNo. ORDER BY is appended last so it
            ' follows every condition.
            Dim Where = " WHERE " &
                        DbTable.Ticket & "." & DbColumns.TicketStatusNo & " IN (" & 1 & "," & 2 & "," & 4 & ")"
            If whereno Is Nothing OrElse whereno.Trim = "" Then

            Else
                Where += " AND " & DbTable.Ticket & "." & DbColumns.CustomerNo & " = '" & Replace(whereno, "'", "''") & "'"
            End If
            Where += " Order By " & DbTable.Ticket & "." & DbColumns.TicketNo
            ' dt1 holds every ticket the query returned, before the in-memory rewrite and
            ' re-filter below; the TicketNo lookup later searches this table, not the filtered
            ' one.
            Dim dt1 = SQL.SelectInherit(EnumSelectInheritType.TicketInherit, Where, False)

            ' Each ticket with IsProcess above zero that still carries status 1, 2 or 4 is
            ' rewritten to EnumTicketStatus.OnProcess with the label " On Proses". Only the
            ' in-memory DataTable changes; nothing here writes back to the database.
            For Each row As DataRow In dt1.Rows
                ' IsProcess is read as 0 when it is Nothing or DBNull, so only a positive stored
                ' value leads to the rewrite.
                If (If(row(DbColumns.IsProcess) Is Nothing OrElse row(DbColumns.IsProcess) Is DBNull.Value, 0, CInt(row(DbColumns.IsProcess))) > 0) Then
                    If (CInt(row(DbColumns.TicketStatusNo)) = 1 Or CInt(row(DbColumns.TicketStatusNo)) = 2 Or CInt(row(DbColumns.TicketStatusNo)) = 4) Then
                        row(DbColumns.TicketStatusNo) = BISFramework.Query.EnumTicketStatus.OnProcess
                        row(DbColumns.TicketStatusName) = " On Proses"
                    End If
                End If
            Next
            ' Clone copies the schema but no rows. When nothing qualifies, the grid still binds to
            ' an empty table that has the ticket columns, so the layout restored in CreateColumns
            ' finds its fields.
            Dim dt = dt1.Clone()
            If dt1 IsNot Nothing AndAlso dt1.Rows.Count > 0 Then
                Dim result() As DataRow
                ' The in-memory Select repeats the 1, 2, 4 filter after the rewrite, so tickets
                ' just moved to OnProcess drop out unless that enum value is itself 1, 2 or 4.
                ' Example: A has status 1 and IsProcess 0, and B has status 2 and IsProcess 1. B
                ' becomes OnProcess and only A stays in dt.
                result = dt1.Select(DbColumns.TicketStatusNo & " IN ( " & 1 & "," & 2 & "," & 4 & ")")
                ' CopyToDataTable throws on an empty row sequence. The count check guards against
                ' that, and the empty clone is kept when no row matches.
                If result.Count > 0 Then
                    dt = dt1.Select(DbColumns.TicketStatusNo & " IN ( " & 1 & "," & 2 & "," & 4 & ")").CopyToDataTable
                End If
            End If
            ' A non-blank TicketNo brings that ticket back from dt1 even when the re-filter
            ' removed it, such as B above. ImportRow copies it with its rewritten OnProcess status
            ' and label. The lookup only searches dt1, so a ticket outside statuses 1, 2 and 4, or
            ' belonging to a customer other than whereno, is not found and nothing is added.
            If Not TicketNo Is Nothing AndAlso TicketNo.Trim <> "" Then
                ' TicketNo is quote-doubled because DataTable.Select parses its filter expression
                ' with single-quoted string literals, just as the SQL text does.
                Dim r = dt1.Select(DbColumns.TicketNo & " = '" & Replace(TicketNo, "'", "''") & "'")
                If r.Count > 0 Then
                    Dim row = r(0)
                    dt.ImportRow(row)
                End If
            End If
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

            End If
            GridControl1.DataSource = dt

        ElseIf _Types = BrowseTypes.AllTicket Then
            ' AllTicket fetches every ticket with no condition and applies the same OnProcess
            ' rewrite, but not the re-filter. Processed tickets therefore stay in the list, shown
            ' as " On Proses".
            Dim dt As DataTable = SQL.SelectInherit(EnumSelectInheritType.TicketInherit, "", False)
            For Each row As DataRow In dt.Rows
                If (If(row(DbColumns.IsProcess) Is Nothing OrElse row(DbColumns.IsProcess) Is DBNull.Value, 0, CInt(row(DbColumns.IsProcess))) > 0) Then
                    If (CInt(row(DbColumns.TicketStatusNo)) = 1 Or CInt(row(DbColumns.TicketStatusNo)) = 2 Or CInt(row(DbColumns.TicketStatusNo)) = 4) Then
                        row(DbColumns.TicketStatusNo) = BISFramework.Query.EnumTicketStatus.OnProcess
                        row(DbColumns.TicketStatusName) = " On Proses"
                    End If
                End If
            Next
            GridControl1.DataSource = dt
        ElseIf _Types = BrowseTypes.Jasa Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.JasaNonParent, False, "", ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.AllJasaIncludeParent Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            ' The IncludeParent modes pass True as the second SelectProduct argument. Jasa and
            ' AllJasaIncludeParent both use EnumProductType.JasaNonParent and differ in that flag.
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.JasaNonParent, True, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.AllInventoryIncludeParent Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.AllInventoryProduct, True, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.AllNonInventoryIncludeParent Then
            Dim Where As String = ""
            Where = SQL.ProductInQuery(Where)
            GridControl1.DataSource = SQL.SelectProduct(BISFramework.Query.EnumProductType.AllNonInventoryProduct, True, Where, ProductRequiredSerialNumber, Nothing, False)
        ElseIf _Types = BrowseTypes.Bank Then
            GridControl1.DataSource = SQL.SelectTable(Of Bank)(Nothing)
        ElseIf _Types = BrowseTypes.ServiceWorkOrder Then
            ' Service work orders are limited to statuses 4, 2 and 3, narrowed to the customer in
            ' whereno when one is given, and sorted by ServiceWorkOrderNo, which is appended after
            ' every condition.
            Dim Where As String = " WHERE " & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderStatusNo &
                                   " IN (" & 4 & "," & 2 & "," & 3 & ")"
            If whereno Is Nothing OrElse whereno.Trim = "" Then

            Else
                Where += " AND " & DbTable.ServiceWorkOrder & "." & DbColumns.CustomerNo & " = '" & Replace(whereno, "'", "''") & "'"
            End If
            Where += " Order By " & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderNo
            Dim dt = SQL.SelectInherit(EnumSelectInheritType.ServiceWorkOrderInherit, Where, False)
            GridControl1.DataSource = dt
        ElseIf _Types = BrowseTypes.AllServiceWorkOrder Then
            ' AllServiceWorkOrder uses the same inherit query with no condition, so every status
            ' and customer is listed.
            Dim dt = SQL.SelectInherit(EnumSelectInheritType.ServiceWorkOrderInherit, "", False)
            GridControl1.DataSource = dt
        ElseIf _Types = BrowseTypes.CustomerDetail Then
            ' Contacts are matched on CustomerNo against whereno through the column-and-value
            ' overload of SelectTable; the trailing empty string adds nothing more.
            GridControl1.DataSource = SQL.SelectTable(Of CustomerDetail)(DbColumns.CustomerNo, whereno, "")
        ElseIf _Types = BrowseTypes.Branch Then
            GridControl1.DataSource = SQL.SelectTable(Of Branch)(Nothing)
        ElseIf _Types = BrowseTypes.Category Then
            ' Only categories whose TotalChild equals 0 are fetched, through the same
            ' column-and-value overload; CObj boxes the zero for its object parameter.
            GridControl1.DataSource = SQL.SelectTable(Of Category)(DbColumns.TotalChild, CObj(0), "")
        ElseIf _Types = BrowseTypes.JournalTemplate Then
            GridControl1.DataSource = SQL.SelectTable(Of JournalTemplate)(Nothing)
        End If
        ' Filter runs after every rebind, so filter text typed earlier is applied to the new rows
        ' and the count label is refreshed.
        Filter()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Applies the text in FilterMultiTypeTextBox to GridView1 through MainForm.QuickFilter. It
    ''' then shows DataRowCount, which counts the rows that pass the filter, in this form's own
    ''' status strip.
    ''' </summary>
    Sub Filter()
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

#End Region

#Region "Form Layout"

    ''' <summary>
    ''' Matches the status strip to the main form's theme and turns the percentage in
    ''' MySettings.Transparancy into Opacity: 85 gives 0.85, and 100 gives a fully opaque form.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        StatusStrip1.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' For most modes this either restores the grid layout saved as XML at the matching tab page's
    ''' LayoutName, when that file exists, or falls back to that tab page's DefaultHideColumn. It
    ''' then renames the columns and sets the window title, so the picker matches the corresponding
    ''' list page. Bank, Branch, Category, CustomerDetail and AdvanceReport build their columns by
    ''' hand instead.
    ''' </summary>
    Private Sub CreateColumns(grid As GridView)
        If _Types = BrowseTypes.Products Or _Types = BrowseTypes.ProductRelease Or _Types = BrowseTypes.ProductWithActiveDays Then
            ' Every product branch assigns FormType before LayoutName, DefaultHideColumn or
            ' RenameColumn are used, so all product pickers work with ProductTabPage set to
            ' Inventory.
            ProductTabPage.FormType = ProductTabPage.ProductTypes.Inventory
            If My.Computer.FileSystem.FileExists(ProductTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ProductTabPage.LayoutName)
            Else
                ProductTabPage.DefaultHideColumn(grid)
            End If
            ' RenameColumn runs after both the restore and the default, so captions are applied
            ' whichever path was taken.
            ProductTabPage.RenameColumn(grid)
            Me.Text = "Daftar Produk"
        ElseIf _Types = BrowseTypes.AllInventoryItems Or _Types = BrowseTypes.ProductResult Or _Types = BrowseTypes.AllInventoryFinishedOrWIPMaterial Then
            ProductTabPage.FormType = ProductTabPage.ProductTypes.Inventory
            If My.Computer.FileSystem.FileExists(ProductTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ProductTabPage.LayoutName)
            Else
                ProductTabPage.DefaultHideColumn(grid)
            End If
            ProductTabPage.RenameColumn(grid)
            Me.Text = "Daftar Produk"
        ElseIf _Types = BrowseTypes.AllProductExcludeGroup Or _Types = BrowseTypes.AllProductIncludeGroup Or _Types = BrowseTypes.Jasa Or _Types = BrowseTypes.AllJasaIncludeParent Or _Types = BrowseTypes.AllProductIncludeGroupWithoutService Then
            ProductTabPage.FormType = ProductTabPage.ProductTypes.Inventory
            If My.Computer.FileSystem.FileExists(ProductTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ProductTabPage.LayoutName)
            Else
                ProductTabPage.DefaultHideColumn(grid)
            End If
            ProductTabPage.RenameColumn(grid)
            Me.Text = "Daftar Produk"
        ElseIf _Types = BrowseTypes.Account Or _Types = BrowseTypes.AccountWithNoParent Or _Types = BrowseTypes.CashBank Then
            If My.Computer.FileSystem.FileExists(AccountTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(AccountTabPage.LayoutName)
            Else
                AccountTabPage.DefaultHideColumn(grid)
            End If
            AccountTabPage.RenameColumn(grid)
            Me.Text = "Daftar Account"
        ElseIf _Types = BrowseTypes.Supplier Then
            If My.Computer.FileSystem.FileExists(SupplierTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(SupplierTabPage.LayoutName)
            Else
                SupplierTabPage.DefaultHideColumn(grid)
            End If
            SupplierTabPage.RenameColumn(grid)
            Me.Text = "Daftar Pemasok"
        ElseIf _Types = BrowseTypes.Customer Then
            If My.Computer.FileSystem.FileExists(CustomerTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(CustomerTabPage.LayoutName)
            Else
                CustomerTabPage.DefaultHideColumn(grid)
            End If
            CustomerTabPage.RenameColumn(grid)
            Me.Text = "Daftar Pelanggan"
        ElseIf _Types = BrowseTypes.SalesTeam Then
            If My.Computer.FileSystem.FileExists(SalesTeamTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(SalesTeamTabPage.LayoutName)
            Else
                SalesTeamTabPage.DefaultHideColumn(grid)
            End If
            SalesTeamTabPage.RenameColumn(grid)
            Me.Text = "Daftar Team"
        ElseIf _Types = BrowseTypes.Sales Then
            If My.Computer.FileSystem.FileExists(SalesTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(SalesTabPage.LayoutName)
            Else
                SalesTabPage.DefaultHideColumn(grid)
            End If
            SalesTabPage.RenameColumn(grid)
            Me.Text = "Daftar Penjualan"
        ElseIf _Types = BrowseTypes.Servis Then
            If My.Computer.FileSystem.FileExists(ServiceTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ServiceTabPage.LayoutName)
            Else
                ServiceTabPage.DefaultHideColumn(grid)
            End If
            ServiceTabPage.RenameColumn(grid)
            Me.Text = "Daftar Servis"
        ElseIf _Types = BrowseTypes.Collector Then
            If My.Computer.FileSystem.FileExists(CollectorTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(CollectorTabPage.LayoutName)
            Else
                CollectorTabPage.DefaultHideColumn(grid)
            End If
            CollectorTabPage.RenameColumn(grid)
            Me.Text = "Daftar Collector"
        ElseIf _Types = BrowseTypes.Salesman Then
            If My.Computer.FileSystem.FileExists(SalesmanTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(SalesmanTabPage.LayoutName)
            Else
                SalesmanTabPage.DefaultHideColumn(grid)
            End If
            SalesmanTabPage.RenameColumn(grid)
            Me.Text = "Daftar Salesman"
        ElseIf _Types = BrowseTypes.Voucher Then
            If My.Computer.FileSystem.FileExists(VoucherTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(VoucherTabPage.LayoutName)
            Else
                VoucherTabPage.DefaultHideColumn(grid)
            End If
            VoucherTabPage.RenameColumn(grid)
            Me.Text = "Daftar Voucher"
        ElseIf _Types = BrowseTypes.Rooms Then
            If My.Computer.FileSystem.FileExists(RoomTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(RoomTabPage.LayoutName)
            Else
                RoomTabPage.DefaultHideColumn(grid)
            End If
            RoomTabPage.RenameColumn(grid)
            Me.Text = "Daftar Room"
        ElseIf _Types = BrowseTypes.Therapyst Then
            If My.Computer.FileSystem.FileExists(TherapistTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(TherapistTabPage.LayoutName)
            Else
                TherapistTabPage.DefaultHideColumn(grid)
            End If
            TherapistTabPage.RenameColumn(grid)
            Me.Text = "Daftar Therapist"
        ElseIf _Types = BrowseTypes.ProductSerualNumber Or _Types = BrowseTypes.SerialNumber Or _Types = BrowseTypes.AllProductSerialNumber Then
            If My.Computer.FileSystem.FileExists(ProductSerialNumberTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ProductSerialNumberTabPage.LayoutName)
            Else
                ProductSerialNumberTabPage.DefaultHideColumn(grid)
            End If
            ProductSerialNumberTabPage.RenameColumn(grid)
            Me.Text = "Daftar SN / Batch"
        ElseIf _Types = BrowseTypes.ConvertionCost Then
            If My.Computer.FileSystem.FileExists(ConvertionCostTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ConvertionCostTabPage.LayoutName)
            Else
                ConvertionCostTabPage.DefaultHideColumn(grid)
            End If
            ConvertionCostTabPage.RenameColumn(grid)
            Me.Text = "Daftar Convertion Cost"
        ElseIf _Types = BrowseTypes.BillofMaterial Then
            If My.Computer.FileSystem.FileExists(BillofMaterialTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(BillofMaterialTabPage.LayoutName)
            Else
                BillofMaterialTabPage.DefaultHideColumn(grid)
            End If
            BillofMaterialTabPage.RenameColumn(grid)
            Me.Text = "Daftar Bill of Material"
        ElseIf _Types = BrowseTypes.WorkOrder Or _Types = BrowseTypes.WorkOrderNotClosed Then
            If My.Computer.FileSystem.FileExists(WorkOrderTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(WorkOrderTabPage.LayoutName)
            Else
                WorkOrderTabPage.DefaultHideColumn(grid)
            End If
            WorkOrderTabPage.RenameColumn(grid)
            Me.Text = "Daftar Work Order"
        ElseIf _Types = BrowseTypes.VoucherType Then
            If My.Computer.FileSystem.FileExists(VoucherTypeTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(VoucherTypeTabPage.LayoutName)
            Else
                VoucherTypeTabPage.DefaultHideColumn(grid)
            End If
            VoucherTypeTabPage.RenameColumn(grid)
            Me.Text = "Daftar Tipe Voucher"
        ElseIf _Types = BrowseTypes.ProspectiveCustomer Then
            If My.Computer.FileSystem.FileExists(ProspectiveCustomerTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ProspectiveCustomerTabPage.LayoutName)
            Else
                ProspectiveCustomerTabPage.DefaultHideColumn(grid)
            End If
            ProspectiveCustomerTabPage.RenameColumn(grid)
            Me.Text = "Daftar Prospective Customer"
        ElseIf _Types = BrowseTypes.TechnicianType Then
            If My.Computer.FileSystem.FileExists(TechnicianTypeTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(TechnicianTypeTabPage.LayoutName)
            Else
                TechnicianTypeTabPage.DefaultHideColumn(grid)
            End If
            TechnicianTypeTabPage.RenameColumn(grid)
            Me.Text = "Data Tipe Teknisi"
        ElseIf _Types = BrowseTypes.CustomerDP Then
            If My.Computer.FileSystem.FileExists(CustomerDownPaymentTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(CustomerDownPaymentTabPage.LayoutName)
            Else
                CustomerDownPaymentTabPage.DefaultHideColumn(grid)
            End If
            CustomerDownPaymentTabPage.RenameColumn(grid)
            Me.Text = "Daftar Customer DP"
        ElseIf _Types = BrowseTypes.Technician Then
            If My.Computer.FileSystem.FileExists(TechnicianTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(TechnicianTabPage.LayoutName)
            Else
                TechnicianTabPage.DefaultHideColumn(grid)
            End If
            TechnicianTabPage.RenameColumn(grid)
            Me.Text = "Daftar Teknisi"
        ElseIf _Types = BrowseTypes.Ticket OrElse _Types = BrowseTypes.AllTicket Then
            If My.Computer.FileSystem.FileExists(TicketTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(TicketTabPage.LayoutName)
            Else
                TicketTabPage.DefaultHideColumn(grid)
            End If
            TicketTabPage.RenameColumn(grid)
            Me.Text = "Daftar Ticket"
        ElseIf _Types = BrowseTypes.AllInventoryIncludeParent Or _Types = BrowseTypes.AllNonInventoryIncludeParent Then
            ProductTabPage.FormType = ProductTabPage.ProductTypes.Inventory
            If My.Computer.FileSystem.FileExists(ProductTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ProductTabPage.LayoutName)
            Else
                ProductTabPage.DefaultHideColumn(grid)
            End If
            ProductTabPage.RenameColumn(grid)
            Me.Text = "Daftar Produk"
        ElseIf _Types = BrowseTypes.Bank Then
            ' Bank gets only the two columns built here, because Load turned off auto-population
            ' for this mode before any data was bound.
            CreateColumnsBank(grid)
            Me.Text = "Daftar Bank"
        ElseIf _Types = BrowseTypes.ServiceWorkOrder OrElse _Types = BrowseTypes.AllServiceWorkOrder Then
            If My.Computer.FileSystem.FileExists(ServiceWorkOrderTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(ServiceWorkOrderTabPage.LayoutName)
            Else
                ServiceWorkOrderTabPage.DefaultHideColumn(grid)
            End If
            ServiceWorkOrderTabPage.RenameColumn(grid)
            Me.Text = "Daftar Service Work Order"
        ElseIf _Types = BrowseTypes.CustomerDetail Then
            Me.Text = "Kontak"
            ' Contact columns come only from CreateCustomerDetailColumn, since Load disabled
            ' auto-population for CustomerDetail as well.
            CreateCustomerDetailColumn(grid)
        ElseIf _Types = BrowseTypes.Branch Then
            Me.Text = "Cabang"
            ' Load leaves auto-population unchanged for Branch; this call adds the branch number
            ' and name columns.
            CreateColumnsBranch(grid)
        ElseIf _Types = BrowseTypes.Category Then
            Me.Text = "kategori"
            ' Category follows the Bank pattern: auto-population is off, and the two columns added
            ' here are the whole grid.
            CreateColumnsCategory(grid)
        ElseIf _Types = BrowseTypes.AdvanceReport Then
            Me.Text = "Advance Report"
            CreateColumnAdvanceReport(grid)
        ElseIf _Types = BrowseTypes.JournalTemplate Then
            If My.Computer.FileSystem.FileExists(JournalTemplateTabPage.LayoutName) Then
                grid.RestoreLayoutFromXml(JournalTemplateTabPage.LayoutName)
            Else
                JournalTemplateTabPage.DefaultHideColumn(grid)
            End If
            JournalTemplateTabPage.RenameColumn(grid)
            Me.Text = "Daftar Journal Template"
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Disposing on close means this instance cannot be shown again after it closes. The caller can
    ''' still read SelectedObject, because the getter only returns a field.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' On focus the count goes to the main form's status label, not this form's, and shows
    ''' GridView1's current filtered row count.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' The order matters. Auto-population is decided first, then data is bound, and then the layout
    ''' is applied. Cost columns are removed last, after a restored layout could have brought them
    ''' back.
    ''' </summary>
    Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetbuttonBackColor()
        ' For Bank, CustomerDetail and Category, auto-population is turned off before RefreshData
        ' binds data. The grid then keeps only the columns that CreateColumns adds by hand, rather
        ' than one column per data field. The Branch case changes nothing.
        If _Types = BrowseTypes.Bank Then
            GridView1.OptionsBehavior.AutoPopulateColumns = False
        ElseIf _Types = BrowseTypes.CustomerDetail Then
            GridView1.OptionsBehavior.AutoPopulateColumns = False
        ElseIf _Types = BrowseTypes.Category Then
            GridView1.OptionsBehavior.AutoPopulateColumns = False
        ElseIf _Types = BrowseTypes.Branch Then
        End If
        ' Data is bound before CreateColumns, so layouts and renames act on the columns that the
        ' binding generated.
        RefreshData()
        CreateColumns(GridView1)
        ' Odd rows use the shared tab-page color, so picker grids look like the list pages.
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        MainForm.ApplyListViewSetting(GridView1)
        ' Without the TampilkanModalPadaProduk module, the five price and value columns are taken
        ' out of GridView1 in every mode. This happens after the layout has been applied, so a
        ' saved layout cannot show them again.
        If Not SQL.HasOtherModule(OtherModuleItemTypes.TampilkanModalPadaProduk, BISFramework.Query.ObjectTypes.Form) Then
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.LastPurchasePrice))
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.LastFIFOPrice))
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.AVGPrice))
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.FIFOPrice))
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.TotalValue))
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Enter triggers Filter only when PressEnterToSearch is on. The TextChanged handler covers the
    ''' opposite setting, so exactly one of the two handlers does the filtering.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(Keys.Enter) Then Filter()
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch off, the grid is filtered on every character typed or deleted.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then Filter()
    End Sub

    Private Sub FastDataListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs)

    End Sub

    ''' <summary>
    ''' These shared builders add caption and field-name pairs. Setting VisibleIndex to 1 and 2
    ''' makes both columns visible in that order.
    ''' </summary>
    Public Shared Sub CreateColumnAdvanceReport(grid As GridView)
        With grid
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.VisibleIndex = 1
                col.Caption = "No"
                col.FieldName = DbColumns.AdvanceReportNo
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.VisibleIndex = 2
                col.Caption = "Nama Laporan"
                col.FieldName = DbColumns.AdvanceReportName
                .Add(col)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Unlike the shared builders, each column here is made visible through Visible = True, so the
    ''' columns show in the order they are added: first and last name, business numbers, extensions,
    ''' mobile, home, fax, pager and email.
    ''' </summary>
    Public Sub CreateCustomerDetailColumn(grid As GridView)
        With grid
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "Nama Depan"
                col.FieldName = DbColumns.FirstName
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "Nama Belakang"
                col.FieldName = DbColumns.LastName
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "Bisnis 1"
                col.FieldName = DbColumns.ContactBisnis1
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "Bisnis 2"
                col.FieldName = DbColumns.ContactBisnis2
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "Ext 1"
                col.FieldName = DbColumns.ContactExt1
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "Ext 2"
                col.FieldName = DbColumns.ContactExt2
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "HP"
                col.FieldName = DbColumns.HP
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "Rumah"
                col.FieldName = DbColumns.PhoneHome
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "Fax"
                col.FieldName = DbColumns.Fax
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "Pager"
                col.FieldName = DbColumns.Pager
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.Visible = True
                col.Caption = "Email"
                col.FieldName = DbColumns.Email
                .Add(col)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Two bank columns, number then name. Because auto-population is off in Bank mode, these are
    ''' the only bank fields the grid shows.
    ''' </summary>
    Public Shared Sub CreateColumnsBank(grid As GridView)
        With grid
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.VisibleIndex = 1
                col.Caption = "Bank No"
                col.FieldName = DbColumns.BankNo
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.VisibleIndex = 2
                col.Caption = "Nama Bank"
                col.FieldName = DbColumns.BankName
                .Add(col)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Two branch columns, number then name, added in the same way as the bank columns.
    ''' </summary>
    Public Shared Sub CreateColumnsBranch(grid As GridView)
        With grid
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.VisibleIndex = 1
                col.Caption = "No Cabang"
                col.FieldName = DbColumns.BranchNo
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.VisibleIndex = 2
                col.Caption = "Nama Cabang"
                col.FieldName = DbColumns.BranchName
                .Add(col)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Two category columns, number then name. The TotalChild column used to filter the rows is not
    ''' displayed.
    ''' </summary>
    Public Shared Sub CreateColumnsCategory(grid As GridView)
        With grid
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.VisibleIndex = 1
                col.Caption = "No Kategori"
                col.FieldName = DbColumns.CategoryNo
                .Add(col)
            End With
            With .Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn()
                col.VisibleIndex = 2
                col.Caption = "Nama Kategori"
                col.FieldName = DbColumns.CategoryName
                .Add(col)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Passes every key press on the grid, together with the view as sender, to CheckCopyGridview.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        CheckCopyGridview(sender, e)
    End Sub

    ''' <summary>
    ''' Only a left double-click selects; a single click or another button leaves the form open. The
    ''' focused row is turned into the mode's type through SQL.ConvertToObject. A DataRow is
    ''' converted directly, a DataRowView is first unwrapped to its Row, and anything else is stored
    ''' or cast as it is.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        If e.Button = System.Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim obj As Object = GridView1.GetFocusedRow
            If _Types = BrowseTypes.AllInventoryItems Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
                Else
                    ' A row that is neither a DataRow nor a DataRowView, as with a data source of
                    ' objects, is kept unchanged.
                    _SelectedObject = obj
                End If

            ElseIf _Types = BrowseTypes.Products Or _Types = BrowseTypes.ProductResult Or _Types = BrowseTypes.ProductRelease Or _Types = BrowseTypes.ProductWithActiveDays Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.AllProductExcludeGroup Or _Types = BrowseTypes.AllProductIncludeGroup Or _Types = BrowseTypes.AllProductIncludeGroupWithoutService Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If

            ElseIf _Types = BrowseTypes.Warehouse Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Warehouse)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Warehouse)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Supplier Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Supplier)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Supplier)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Account Or _Types = BrowseTypes.AccountWithNoParent Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Account)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Account)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Customer Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Customer)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Customer)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.SalesTeam Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of SalesTeam)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of SalesTeam)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Salesman Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Salesman)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Salesman)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Collector Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Collector)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Collector)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Sales Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Sales)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Sales)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Servis Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Service)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Service)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Voucher Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Voucher)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Voucher)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Therapyst Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Therapyst)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Therapyst)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Rooms Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Room)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Room)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.ProductSerualNumber Or _Types = BrowseTypes.SerialNumber Or _Types = BrowseTypes.AllProductSerialNumber Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of ProductSerialNumber)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of ProductSerialNumber)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.ConvertionCost Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of ConvertionCost)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of ConvertionCost)(CType(obj, DataRowView).Row)
                Else
                    ' From here on several branches use CType instead of plain assignment. CType
                    ' throws InvalidCastException when the focused row is not a DataRow, not a
                    ' DataRowView and not the target type, where the plain branches store it
                    ' unchanged.
                    _SelectedObject = CType(obj, ConvertionCost)
                End If
            ElseIf _Types = BrowseTypes.BillofMaterial Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of BillOfMaterial)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of BillOfMaterial)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = CType(obj, BillOfMaterial)
                End If
            ElseIf _Types = BrowseTypes.WorkOrder Or _Types = BrowseTypes.WorkOrderNotClosed Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of WorkOrder)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of WorkOrder)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = CType(obj, WorkOrder)
                End If
            ElseIf _Types = BrowseTypes.VoucherType Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of VoucherType)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of VoucherType)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = CType(obj, VoucherType)
                End If
            ElseIf _Types = BrowseTypes.ProspectiveCustomer Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of ProspectiveCustomer)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of ProspectiveCustomer)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = CType(obj, ProspectiveCustomer)
                End If
            ElseIf _Types = BrowseTypes.AllInventoryFinishedOrWIPMaterial Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.TechnicianType Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of TechnicianType)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of TechnicianType)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = CType(obj, TechnicianType)
                End If
            ElseIf _Types = BrowseTypes.CustomerDP Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of CustomerDownPayment)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of CustomerDownPayment)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = CType(obj, CustomerDownPayment)
                End If
            ElseIf _Types = BrowseTypes.Technician Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Technician)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Technician)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = CType(obj, Technician)
                End If
            ElseIf _Types = BrowseTypes.Ticket OrElse _Types = BrowseTypes.AllTicket Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Ticket)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Ticket)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = CType(obj, Ticket)
                End If
            ElseIf _Types = BrowseTypes.Jasa Or _Types = BrowseTypes.AllJasaIncludeParent Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = CType(obj, Product)
                End If
            ElseIf _Types = BrowseTypes.AllInventoryIncludeParent Or _Types = BrowseTypes.AllNonInventoryIncludeParent Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If

            ElseIf _Types = BrowseTypes.Bank Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Bank)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Bank)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.ServiceWorkOrder OrElse _Types = BrowseTypes.AllServiceWorkOrder Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of ServiceWorkOrder)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of ServiceWorkOrder)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.CustomerDetail Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of CustomerDetail)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of CustomerDetail)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Branch Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Branch)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Branch)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.Category Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of Category)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of Category)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            ElseIf _Types = BrowseTypes.JournalTemplate Then
                If TypeOf obj Is DataRow Then
                    _SelectedObject = SQL.ConvertToObject(Of JournalTemplate)(obj)
                ElseIf TypeOf obj Is DataRowView Then
                    _SelectedObject = SQL.ConvertToObject(Of JournalTemplate)(CType(obj, DataRowView).Row)
                Else
                    _SelectedObject = obj
                End If
            End If
            ' DialogResult is set to OK and the form closes for every left double-click, including
            ' in modes with no branch above. In those modes SelectedObject keeps its earlier
            ' value, which is Nothing on first use.
            Me.DialogResult = DialogResult.OK
            ' Close raises FormClosing, which disposes the form, so nothing after this line should
            ' touch its controls.
            Me.Close()
        End If
    End Sub
End Class
