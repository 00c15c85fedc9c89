''' <summary>
''' Shows, in a read-only grid, the user-log rows recorded for one source type and one reference
''' number, optionally limited to a date range. The caller sets SourceTypes, RefNo and RefObject
''' before the page loads. Load then derives a display key from RefObject, builds the grid columns,
''' restores a saved layout or applies the defaults, and calls RefreshData. RefreshData queries the
''' log view, binds the result and works out the source name used in the tab title. Filter,
''' QuickFilter and SetInfo keep the grid filter and the main form's status bar in step, and the
''' column context menu sends rename, format, type-change and unbound-column actions back to
''' GridView1. Many interface members are empty, so this page offers no create, edit, delete,
''' select-all or custom-draw behaviour.
''' </summary>
Public Class LogHistoryTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Source type that RefreshData writes straight into the WHERE clause. The &amp; operator turns
    ''' the enum into its underlying number, so it appears unquoted in the SQL.
    ''' </summary>
    Private _SourceTypes As ZENTAVIO.AlriVio.Query.EnumSource
    ''' <summary>
    ''' Source name shown in the tab title. RefreshData takes it from the first returned row, or
    ''' from the Source record when no rows come back. When neither supplies a name, the previous
    ''' value stays.
    ''' </summary>
    Private LogSourceName As String = ""
    ''' <summary>
    ''' Business object whose history is shown. Load only reads it to derive _RefID for the title;
    ''' the query itself filters on _RefNo.
    ''' </summary>
    Private _RefObject As Object
    ''' <summary>
    ''' Display key taken from _RefObject during Load. It stays empty when _RefObject is Nothing or
    ''' is of a type the Load chain does not list.
    ''' </summary>
    Private _RefID As String = ""
    ''' <summary>
    ''' Reference number matched against the log's RefNo column. It must be set before Load, because
    ''' Load runs the first query.
    ''' </summary>
    Private _RefNo As String = ""


    ''' <summary>
    ''' Read on every RefreshData, so a new value only takes effect at the next refresh.
    ''' </summary>
    Public Property SourceTypes() As ZENTAVIO.AlriVio.Query.EnumSource
        Get
            Return _SourceTypes
        End Get
        Set(ByVal value As ZENTAVIO.AlriVio.Query.EnumSource)
            _SourceTypes = value
        End Set
    End Property

    ''' <summary>
    ''' Only read during Load, so assigning it after the page has loaded leaves _RefID and the title
    ''' unchanged.
    ''' </summary>
    Public Property RefObject() As Object
        Get
            Return _RefObject
        End Get
        Set(ByVal value As Object)
            _RefObject = value
        End Set
    End Property


    ''' <summary>
    ''' Read on every RefreshData call, so changing it after load needs a refresh before the grid
    ''' shows the new reference's rows.
    ''' </summary>
    Public Property RefNo() As String
        Get
            Return _RefNo
        End Get
        Set(ByVal value As String)
            _RefNo = value
        End Set
    End Property

    ''' <summary>
    ''' Empty, so the Edit toolbar button does nothing on this page.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    ''' <summary>
    ''' Rebuilds the query from the source type, the reference number and the optional date range,
    ''' binds the result, derives LogSourceName, reapplies the quick filter and updates the status.
    ''' The whole body is skipped until the grid's handle exists. Calls from the date controls or
    ''' the checkbox before the form is shown therefore do not touch the database.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Me.GridControl1.IsHandleCreated = True Then
            ' IsInitializing guards both status calls, so the loading and ready calls are made as
            ' a pair or not at all.
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            Dim DataTable As DataTable
            Dim Where As String = ""

            ' Both conditions are qualified with the user-log table name. Single quotes in the
            ' reference number are doubled so the value stays inside one SQL string literal; for
            ' example, a RefNo of AB'1 becomes 'AB''1'.
            Where = " WHERE " & DbTable.UserLog & "." & DbColumns.SourceNo & " = " & _SourceTypes & " AND " & DbTable.UserLog & "." & DbColumns.RefNo & " = '" & Replace(_RefNo, "'", "''") & "'"


            ' With the date box ticked, LogTime is cast to DATE, so the time of day is ignored and
            ' both ends of the range are inclusive. Picking the same day in both pickers returns
            ' every entry logged on that day. The fixed yyyy-MM-dd pattern keeps the literal the
            ' same whatever the local date format is.
            If DateCheckBox.Checked Then
                Where = Where & " AND CAST(" & DbColumns.LogTime & " AS DATE) >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND CAST(" & DbColumns.LogTime & " AS DATE) <='" & ToDateTimePicker.Value.ToString("yyyy-MM-dd") & "'"
            End If

            ' The Where string already starts with the WHERE keyword, so it is handed to
            ' SelectInherit as a complete clause.
            DataTable = SQL.SelectInherit(EnumSelectInheritType.UserLogView, Where, False)

            ' Binding replaces the previous result set, and RefreshDataSource makes the grid
            ' re-read the bound source.
            Me.GridControl1.DataSource = DataTable
            Me.GridControl1.RefreshDataSource()

            ' When rows exist, the name comes from the first row; every row matched the same
            ' SourceNo condition. A Nothing table or zero rows falls through to the Source lookup
            ' below.
            If DataTable IsNot Nothing AndAlso DataTable.Rows.Count > 0 Then
                ' A result without a SourceName column leaves the previous name in place.
                If DataTable.Columns(DbColumns.SourceName) IsNot Nothing Then
                    If IsDBNull(DataTable.Rows(0)(DbColumns.SourceName)) Then
                        LogSourceName = ""
                    Else
                        ' Assigning a DataRow item (Object) to a String relies on implicit
                        ' conversion, as do the typed assignments in Load.
                        LogSourceName = DataTable.Rows(0)(DbColumns.SourceName)
                    End If

                End If

            Else
                ' With no rows, the name is looked up from the Source record whose SourceNo equals
                ' the source type, so the title still names the source. If that lookup returns
                ' Nothing, the previous name stays.
                Dim CurSourceType As ZENTAVIO.Source = SQL.SelectObject(Of ZENTAVIO.Source)(DbColumns.SourceNo, _SourceTypes, "")
                If CurSourceType IsNot Nothing Then
                    LogSourceName = CurSourceType.SourceName
                End If
            End If


            ' Reapplies the current filter text to the fresh rows. Through SetInfo it also updates
            ' the row count in the status bar.
            QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Matches the toolbar to the main form's theme colour. Load calls it once, so a later theme
    ''' change needs another call.
    ''' </summary>
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Handles this page's own FormClosing despite the handler name, and disposes the page once it
    ''' closes.
    ''' </summary>
    Private Sub ItemTransferInTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both reset the status bar, so it shows this page's row count rather
    ''' than the count left by another page.
    ''' </summary>
    Private Sub ItemTransferInTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' MySettings.RefreshWhenQuickFilter chooses between re-querying the database, which ends in
    ''' QuickFilter anyway, and only filtering the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If

    End Sub

    ''' <summary>
    ''' Passes the textbox content to MainForm.QuickFilter, then calls SetInfo so the count reflects
    ''' the rows left visible by the filter.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' Clears any info text left by another page.
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts only the rows that pass the current filter. For example, 40 loaded
        ' rows with 12 matching shows "Count: 12".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Hands the grid and its multi-select flag to the shared helper. Load turns MultiSelect off,
    ''' so the flag passed is False.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Sets the page up in a fixed order: derive _RefID, add the columns, restore the layout or
    ''' apply the defaults, apply formats and list settings, lock editing, then query. The columns
    ''' must exist before RestoreLayout so the saved layout has columns to map onto. RefreshData
    ''' runs before the title is set so the title can use the LogSourceName it fills in.
    ''' </summary>
    Private Sub ItemTransferInTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFormIcon(Me)
        SetButtonBackColor()

        ' Turned off so binding the DataTable does not add a column for every field. Only the
        ' columns from AddColumn appear.
        GridView1.OptionsBehavior.AutoPopulateColumns = False

        ' Chooses one key property per object type: string IDs are used as they are, numeric
        ' numbers go through ToString, and reference data uses its name. The chain stops at the
        ' first type that matches, so an object deriving from a type listed earlier would take
        ' that earlier branch. Nothing or an unlisted type leaves _RefID empty.
        If TypeOf _RefObject Is Adjustment Then
            ' Assigning the Object field to a typed variable without a cast relies on implicit
            ' narrowing, which Option Strict Off allows.
            Dim CurObj As Adjustment = _RefObject
            _RefID = CurObj.AdjustmentID

        ElseIf TypeOf _RefObject Is AdvanceReport Then
            Dim CurObj As AdvanceReport = _RefObject
            _RefID = CurObj.AdvanceReportNo.ToString

        ElseIf TypeOf _RefObject Is ChangeSN Then
            Dim CurObj As ChangeSN = _RefObject
            _RefID = CurObj.ChangeSNID

        ElseIf TypeOf _RefObject Is Customer Then
            Dim CurObj As Customer = _RefObject
            _RefID = CurObj.CustomerID

        ElseIf TypeOf _RefObject Is CustomerPayment Then
            Dim CurObj As CustomerPayment = _RefObject
            _RefID = CurObj.CustomerPaymentID

        ElseIf TypeOf _RefObject Is DeliveryOrder Then
            Dim CurObj As DeliveryOrder = _RefObject
            _RefID = CurObj.DeliveryOrderID

        ElseIf TypeOf _RefObject Is FixedAsset Then
            Dim CurObj As FixedAsset = _RefObject
            _RefID = CurObj.FixedAssetID

        ElseIf TypeOf _RefObject Is Product Then
            Dim CurObj As Product = _RefObject
            _RefID = CurObj.ProductID

        ElseIf TypeOf _RefObject Is ItemTransferIn Then
            Dim CurObj As ItemTransferIn = _RefObject
            _RefID = CurObj.ItemTransferInID

        ElseIf TypeOf _RefObject Is ItemTransferOut Then
            Dim CurObj As ItemTransferOut = _RefObject
            _RefID = CurObj.ItemTransferOutID

        ElseIf TypeOf _RefObject Is LotterySchedule Then
            Dim CurObj As LotterySchedule = _RefObject
            _RefID = CurObj.No.ToString

        ElseIf TypeOf _RefObject Is MaterialRelease Then
            Dim CurObj As MaterialRelease = _RefObject
            _RefID = CurObj.MaterialReleaseID

        ElseIf TypeOf _RefObject Is MaterialResult Then
            Dim CurObj As MaterialResult = _RefObject
            _RefID = CurObj.MaterialResultID

        ElseIf TypeOf _RefObject Is OtherDeposit Then
            Dim CurObj As OtherDeposit = _RefObject
            _RefID = CurObj.OtherDepositID

        ElseIf TypeOf _RefObject Is OtherPayment Then
            Dim CurObj As OtherPayment = _RefObject
            _RefID = CurObj.OtherPaymentID

        ElseIf TypeOf _RefObject Is POSSales Then
            Dim CurObj As POSSales = _RefObject
            _RefID = CurObj.SalesNo.ToString

        ElseIf TypeOf _RefObject Is Production Then
            Dim CurObj As Production = _RefObject
            _RefID = CurObj.ProductionID

        ElseIf TypeOf _RefObject Is Purchase Then
            Dim CurObj As Purchase = _RefObject
            _RefID = CurObj.PurchaseID

        ElseIf TypeOf _RefObject Is SupplierDownPayment Then
            Dim CurObj As SupplierDownPayment = _RefObject
            _RefID = CurObj.SupplierDownPaymentID

        ElseIf TypeOf _RefObject Is PurchaseOrder Then
            Dim CurObj As PurchaseOrder = _RefObject
            _RefID = CurObj.PurchaseOrderID

        ElseIf TypeOf _RefObject Is PurchaseReturn Then
            Dim CurObj As PurchaseReturn = _RefObject
            _RefID = CurObj.PurchaseReturnID

        ElseIf TypeOf _RefObject Is Recurring Then
            Dim CurObj As Recurring = _RefObject
            _RefID = CurObj.RecurringID

        ElseIf TypeOf _RefObject Is ReceivedItem Then
            Dim CurObj As ReceivedItem = _RefObject
            _RefID = CurObj.ReceiptID

        ElseIf TypeOf _RefObject Is Sales Then
            Dim CurObj As Sales = _RefObject
            _RefID = CurObj.SalesID

        ElseIf TypeOf _RefObject Is CustomerDownPayment Then
            Dim CurObj As CustomerDownPayment = _RefObject
            _RefID = CurObj.CustomerDownPaymentID

        ElseIf TypeOf _RefObject Is SalesOrder Then
            Dim CurObj As SalesOrder = _RefObject
            _RefID = CurObj.SalesOrderID

        ElseIf TypeOf _RefObject Is SalesQuotation Then
            Dim CurObj As SalesQuotation = _RefObject
            _RefID = CurObj.SalesQuotationID

        ElseIf TypeOf _RefObject Is SalesReturn Then
            Dim CurObj As SalesReturn = _RefObject
            _RefID = CurObj.SalesReturnID

        ElseIf TypeOf _RefObject Is Service Then
            Dim CurObj As Service = _RefObject
            _RefID = CurObj.ServiceID

        ElseIf TypeOf _RefObject Is ServiceWorkOrder Then
            Dim CurObj As ServiceWorkOrder = _RefObject
            _RefID = CurObj.ServiceWorkOrderID

        ElseIf TypeOf _RefObject Is Shipping Then
            Dim CurObj As Shipping = _RefObject
            _RefID = CurObj.ShippingID

        ElseIf TypeOf _RefObject Is Supplier Then
            Dim CurObj As Supplier = _RefObject
            _RefID = CurObj.SupplierID

        ElseIf TypeOf _RefObject Is SupplierPayment Then
            Dim CurObj As SupplierPayment = _RefObject
            _RefID = CurObj.SupplierPaymentID

        ElseIf TypeOf _RefObject Is TechnicianFieldReport Then
            Dim CurObj As TechnicianFieldReport = _RefObject
            _RefID = CurObj.TechnicianFieldReportNo.ToString

        ElseIf TypeOf _RefObject Is Ticket Then
            Dim CurObj As Ticket = _RefObject
            _RefID = CurObj.TicketID

        ElseIf TypeOf _RefObject Is TicketReponse Then
            Dim CurObj As TicketReponse = _RefObject
            _RefID = CurObj.TicketReplyNo.ToString

        ElseIf TypeOf _RefObject Is JournalVoucher Then
            Dim CurObj As JournalVoucher = _RefObject
            _RefID = CurObj.JournalVoucherID

        ElseIf TypeOf _RefObject Is CheckIn Then
            Dim CurObj As CheckIn = _RefObject
            _RefID = CurObj.No.ToString

        ElseIf TypeOf _RefObject Is LotteryWinner Then
            Dim CurObj As LotteryWinner = _RefObject
            _RefID = CurObj.LotteryWinnerNo.ToString

        ElseIf TypeOf _RefObject Is Lottery Then
            Dim CurObj As Lottery = _RefObject
            _RefID = CurObj.LotteryID

        ElseIf TypeOf _RefObject Is TableReservation Then
            Dim CurObj As TableReservation = _RefObject
            _RefID = CurObj.TableReservationNo.ToString

        ElseIf TypeOf _RefObject Is SalesmanAttendence Then
            Dim CurObj As SalesmanAttendence = _RefObject
            _RefID = CurObj.No.ToString

        ElseIf TypeOf _RefObject Is ZENTAVIO.Queue Then
            Dim CurObj As ZENTAVIO.Queue = _RefObject
            _RefID = CurObj.QueueID.ToString

        ElseIf TypeOf _RefObject Is RejectReason Then
            Dim CurObj As RejectReason = _RefObject
            _RefID = CurObj.RejectReasonName

        ElseIf TypeOf _RefObject Is QueueCurrent Then
            Dim CurObj As QueueCurrent = _RefObject
            _RefID = CurObj.CurrentQueueNo.ToString


        ElseIf TypeOf _RefObject Is Salesman Then
            Dim CurObj As Salesman = _RefObject
            _RefID = CurObj.SalesmanID

        ElseIf TypeOf _RefObject Is ZENTAVIO.Attribute Then
            Dim CurObj As ZENTAVIO.Attribute = _RefObject
            _RefID = CurObj.AttributeName

        ElseIf TypeOf _RefObject Is FixedAssetType Then
            Dim CurObj As FixedAssetType = _RefObject
            _RefID = CurObj.FixedAssetTypeName

        ElseIf TypeOf _RefObject Is Budget Then
            Dim CurObj As Budget = _RefObject
            _RefID = CurObj.BudgetID

        ElseIf TypeOf _RefObject Is Collector Then
            Dim CurObj As Collector = _RefObject
            _RefID = CurObj.CollectorID

        ElseIf TypeOf _RefObject Is HistoryPoint Then
            Dim CurObj As HistoryPoint = _RefObject
            _RefID = CurObj.HistoryPointNo.ToString

        ElseIf TypeOf _RefObject Is SalesTeam Then
            Dim CurObj As SalesTeam = _RefObject
            _RefID = CurObj.SalesTeamName

        ElseIf TypeOf _RefObject Is Warehouse Then
            Dim CurObj As Warehouse = _RefObject
            _RefID = CurObj.WarehouseName

        ElseIf TypeOf _RefObject Is Tax Then
            Dim CurObj As Tax = _RefObject
            _RefID = CurObj.TaxName

        ElseIf TypeOf _RefObject Is Term Then
            Dim CurObj As Term = _RefObject
            _RefID = CurObj.TermName

        ElseIf TypeOf _RefObject Is Shipment Then
            Dim CurObj As Shipment = _RefObject
            _RefID = CurObj.ShipmentName

        ElseIf TypeOf _RefObject Is CustomerType Then
            Dim CurObj As CustomerType = _RefObject
            _RefID = CurObj.CustomerTypeName

        ElseIf TypeOf _RefObject Is TransactionPointType Then
            Dim CurObj As TransactionPointType = _RefObject
            _RefID = CurObj.TransactionPointTypeName

        ElseIf TypeOf _RefObject Is PaymentMethod Then
            Dim CurObj As PaymentMethod = _RefObject
            _RefID = CurObj.PaymentMethodName

        ElseIf TypeOf _RefObject Is SupplierType Then
            Dim CurObj As SupplierType = _RefObject
            _RefID = CurObj.SupplierTypeName

        ElseIf TypeOf _RefObject Is ProspectiveCustomer Then
            Dim CurObj As ProspectiveCustomer = _RefObject
            _RefID = CurObj.ProspectiveCustomerNo.ToString

        ElseIf TypeOf _RefObject Is Contact Then
            Dim CurObj As Contact = _RefObject
            _RefID = CurObj.ContactNo.ToString

        ElseIf TypeOf _RefObject Is Group Then
            Dim CurObj As Group = _RefObject
            _RefID = CurObj.GroupName

        ElseIf TypeOf _RefObject Is CostCenter Then
            Dim CurObj As CostCenter = _RefObject
            _RefID = CurObj.CostCenterName

        ElseIf TypeOf _RefObject Is Currency Then
            Dim CurObj As Currency = _RefObject
            _RefID = CurObj.CurrencyName

        ElseIf TypeOf _RefObject Is TicketDepartment Then
            Dim CurObj As TicketDepartment = _RefObject
            _RefID = CurObj.TicketDepartmentName

        ElseIf TypeOf _RefObject Is VoucherType Then
            Dim CurObj As VoucherType = _RefObject
            _RefID = CurObj.VoucherTypeName

        ElseIf TypeOf _RefObject Is TicketCategory Then
            Dim CurObj As TicketCategory = _RefObject
            _RefID = CurObj.TicketCategoryName

        ElseIf TypeOf _RefObject Is Category Then
            Dim CurObj As Category = _RefObject
            _RefID = CurObj.CategoryName

        ElseIf TypeOf _RefObject Is ConvertionCost Then
            Dim CurObj As ConvertionCost = _RefObject
            _RefID = CurObj.ConvertionCostID

        ElseIf TypeOf _RefObject Is ProductionDepartment Then
            Dim CurObj As ProductionDepartment = _RefObject
            _RefID = CurObj.ProductionDepartmentName

        ElseIf TypeOf _RefObject Is WorkOrder Then
            Dim CurObj As WorkOrder = _RefObject
            _RefID = CurObj.WorkOrderID

        ElseIf TypeOf _RefObject Is BillOfMaterial Then
            Dim CurObj As BillOfMaterial = _RefObject
            _RefID = CurObj.BillOfMaterialID

        ElseIf TypeOf _RefObject Is SalesPriceSchedule Then
            Dim CurObj As SalesPriceSchedule = _RefObject
            _RefID = CurObj.No.ToString

        ElseIf TypeOf _RefObject Is PurchasePriceSchedule Then
            Dim CurObj As PurchasePriceSchedule = _RefObject
            _RefID = CurObj.No.ToString

        ElseIf TypeOf _RefObject Is Account Then
            Dim CurObj As Account = _RefObject
            _RefID = CurObj.AccountID

        ElseIf TypeOf _RefObject Is Shippings2 Then
            Dim CurObj As Shippings2 = _RefObject
            _RefID = CurObj.ShippingID

        ElseIf TypeOf _RefObject Is Receiving Then
            Dim CurObj As Receiving = _RefObject
            _RefID = CurObj.ReceivingID

        ElseIf TypeOf _RefObject Is Receivings2 Then
            Dim CurObj As Receivings2 = _RefObject
            _RefID = CurObj.ReceivingID

        ElseIf TypeOf _RefObject Is WarehouseTransfer Then
            Dim CurObj As WarehouseTransfer = _RefObject
            _RefID = CurObj.WarehouseTransferID

        ElseIf TypeOf _RefObject Is Voucher Then
            Dim CurObj As Voucher = _RefObject
            _RefID = CurObj.VoucherID

        ElseIf TypeOf _RefObject Is Printer Then
            Dim CurObj As Printer = _RefObject
            _RefID = CurObj.PrinterName

        ElseIf TypeOf _RefObject Is Prize Then
            Dim CurObj As Prize = _RefObject
            _RefID = CurObj.PrizeNo.ToString

        ElseIf TypeOf _RefObject Is SalesVoucher Then
            Dim CurObj As SalesVoucher = _RefObject
            _RefID = CurObj.SalesVoucherID


        ElseIf TypeOf _RefObject Is ZENTAVIO.User Then
            Dim CurObj As ZENTAVIO.User = _RefObject
            _RefID = CurObj.UserName

        ElseIf TypeOf _RefObject Is Role Then
            Dim CurObj As Role = _RefObject
            _RefID = CurObj.RoleName.ToString

        ElseIf TypeOf _RefObject Is ProductSerialNumber Then
            Dim CurObj As ProductSerialNumber = _RefObject
            _RefID = CurObj.ProductSerialNumberID

        ElseIf TypeOf _RefObject Is PurchaseRequisition Then
            Dim CurObj As PurchaseRequisition = _RefObject
            _RefID = CurObj.PurchaseRequisitionID

        ElseIf TypeOf _RefObject Is RoomReservation Then
            Dim CurObj As RoomReservation = _RefObject
            _RefID = CurObj.RoomReservationNo.ToString

        ElseIf TypeOf _RefObject Is Promo Then
            Dim CurObj As Promo = _RefObject
            _RefID = CurObj.PromoName

        ElseIf TypeOf _RefObject Is Room Then
            Dim CurObj As Room = _RefObject
            _RefID = CurObj.RoomName

        ElseIf TypeOf _RefObject Is Loker Then
            Dim CurObj As Loker = _RefObject
            _RefID = CurObj.LokerName

        ElseIf TypeOf _RefObject Is Feedback Then
            Dim CurObj As Feedback = _RefObject
            _RefID = CurObj.FeedbackName

        ElseIf TypeOf _RefObject Is Area Then
            Dim CurObj As Area = _RefObject
            _RefID = CurObj.AreaName

        ElseIf TypeOf _RefObject Is Template Then
            Dim CurObj As Template = _RefObject
            _RefID = CurObj.TemplateID.ToString

        ElseIf TypeOf _RefObject Is ZENTAVIO.Region Then
            Dim CurObj As ZENTAVIO.Region = _RefObject
            _RefID = CurObj.RegionID

        ElseIf TypeOf _RefObject Is Branch Then
            Dim CurObj As Branch = _RefObject
            _RefID = CurObj.BranchName

        ElseIf TypeOf _RefObject Is Country Then
            Dim CurObj As Country = _RefObject
            _RefID = CurObj.CountryName

        ElseIf TypeOf _RefObject Is Province Then
            Dim CurObj As Province = _RefObject
            _RefID = CurObj.ProvinceName

        ElseIf TypeOf _RefObject Is City Then
            Dim CurObj As City = _RefObject
            _RefID = CurObj.CityName

        ElseIf TypeOf _RefObject Is QueueDepartment Then
            Dim CurObj As QueueDepartment = _RefObject
            _RefID = CurObj.QueueDepartmentName

        ElseIf TypeOf _RefObject Is RoomStatus Then
            Dim CurObj As RoomStatus = _RefObject
            _RefID = CurObj.RoomStatusName

        ElseIf TypeOf _RefObject Is LokerStatus Then
            Dim CurObj As LokerStatus = _RefObject
            _RefID = CurObj.LokerStatusName

        ElseIf TypeOf _RefObject Is TherapystStatus Then
            Dim CurObj As TherapystStatus = _RefObject
            _RefID = CurObj.TherapystStatusName

        ElseIf TypeOf _RefObject Is TableStatus Then
            Dim CurObj As TableStatus = _RefObject
            _RefID = CurObj.TableStatusName

        ElseIf TypeOf _RefObject Is Technician Then
            Dim CurObj As Technician = _RefObject
            _RefID = CurObj.TechnicianID

        ElseIf TypeOf _RefObject Is TechnicianType Then
            Dim CurObj As TechnicianType = _RefObject
            _RefID = CurObj.TechnicianTypeName

        ElseIf TypeOf _RefObject Is Brand Then
            Dim CurObj As Brand = _RefObject
            _RefID = CurObj.BrandName

        ElseIf TypeOf _RefObject Is POSRequestInfo Then
            Dim CurObj As POSRequestInfo = _RefObject
            _RefID = CurObj.POSRequestName

        ElseIf TypeOf _RefObject Is ServiceHistory Then
            Dim CurObj As ServiceHistory = _RefObject
            _RefID = CurObj.ServiceHistoryID

        ElseIf TypeOf _RefObject Is Therapyst Then
            Dim CurObj As Therapyst = _RefObject
            _RefID = CurObj.TherapystName

        ElseIf TypeOf _RefObject Is Table Then
            Dim CurObj As Table = _RefObject
            _RefID = CurObj.TableName

        ElseIf TypeOf _RefObject Is News Then
            Dim CurObj As News = _RefObject
            _RefID = CurObj.NewsNo.ToString

        ElseIf TypeOf _RefObject Is JournalTemplate Then
            Dim CurObj As JournalTemplate = _RefObject
            _RefID = CurObj.JournalTemplateName.ToString

        ElseIf TypeOf _RefObject Is JobType Then
            Dim CurObj As JobType = _RefObject
            _RefID = CurObj.JobTypeName
        End If

        ' Columns are added before the layout is restored so the saved layout has columns to apply
        ' to.
        AddColumn(GridView1)

        ' A saved layout file takes precedence over the default hidden columns. DefaultHideColumn
        ' is empty, so without a file all six columns show.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            Call RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' Runs after the layout restore so the LogTime format from settings overrides any format
        ' stored in the layout file.
        RenameColumn(GridView1)

        ' The shared list-view settings are applied before the options below, so these options are
        ' the values that end up on the grid.
        MainForm.ApplyListViewSetting(GridView1)

        ' Read-only with single-row selection. This fits RowCellDoubleClick, which reads only the
        ' focused row, and Save and Print, which receive False for multi-select.
        GridView1.OptionsBehavior.Editable = False
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = False
        GridView1.OptionsSelection.MultiSelect = False

        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways

        ' Makes SaveLayout store every column option, not just the visible arrangement, so the
        ' next RestoreLayout brings back the full setup.
        GridView1.OptionsLayout.Columns.StoreAllOptions = True

        RefreshData()
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        ' Joins the parts with single spaces. For example, a source name of Sales and a key of
        ' SO-001 give "Log History Sales SO-001". If both are empty, only the two separating
        ' spaces follow "Log History".
        Me.Text = "Log History " & LogSourceName & " " & _RefID
    End Sub

    ''' <summary>
    ''' Empty, so the New toolbar button has no effect on this page.
    ''' </summary>
    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        ' False tells DeleteObject the request came from the toolbar rather than the Delete key.
        DeleteObject(False)
    End Sub
    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectAll()
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, only Enter (character 13) runs Filter. With it off, the
    ''' TextChanged handler below filters on every change. Between them, exactly one of the two
    ''' handlers acts for a given setting.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then Filter()
        End If
    End Sub

    ''' <summary>
    ''' Handles the filter textbox's TextChanged despite the handler name. It runs Filter only when
    ''' Enter-to-search is off.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Empty, so neither the Delete toolbar button nor the Delete key removes log rows.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    ''' <summary>
    ''' Creates the six bound columns. Each FieldName must match a column name returned by the
    ''' user-log view, or that column shows blank. Name mirrors FieldName, so lookups such as
    ''' grid.Columns(DbColumns.LogTime) and saved layouts refer to the same identifier.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Caption = "Log No", .FieldName = DbColumns.LogNo, .Name = DbColumns.LogNo, .Visible = True})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Caption = "Log Time", .FieldName = DbColumns.LogTime, .Name = DbColumns.LogTime, .Visible = True})

        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Caption = "Source", .FieldName = DbColumns.SourceName, .Name = DbColumns.SourceName, .Visible = True})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Caption = "Action", .FieldName = DbColumns.ActionName, .Name = DbColumns.ActionName, .Visible = True})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Caption = "UserName", .FieldName = DbColumns.UserName, .Name = DbColumns.UserName, .Visible = True})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.Caption = "Description", .FieldName = DbColumns.Description, .Name = DbColumns.Description, .Visible = True})

    End Sub

    ''' <summary>
    ''' Builds the Rename item. The column travels in Tag so RenameHeader knows which header was
    ''' clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem

        Dim NewItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        NewItem.Tag = Column
        Return NewItem

    End Function

    ''' <summary>
    ''' Empty, so cells are drawn with the grid's default painting.
    ''' </summary>
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    ''' <summary>
    ''' Empty, so no custom summary values are computed for this grid.
    ''' </summary>
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    ''' <summary>
    ''' Empty, so a first open without a layout file shows every column AddColumn created.
    ''' </summary>
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn


    End Sub

    ''' <summary>
    ''' Builds the Format item. FormatColumn reads the target column back from Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat

        Dim NewItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        NewItem.Tag = Column
        Return NewItem

    End Function

    ''' <summary>
    ''' Extends only the column-header menu. When a column is present, Rename, Change Column Type
    ''' and Add Column are always added. Remove is added only for unbound-expression columns, and
    ''' Format only for DateTime, Integer, Decimal or Byte columns. Other menu types are left
    ''' unchanged.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            ' For the Column menu type, e.Menu is a column menu, and the implicit narrowing relies
            ' on that. The Nothing check below covers a menu opened without a column.
            Dim view As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If view.Column IsNot Nothing Then
                view.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, view.Column))

                ' Built inline rather than through a factory method. Its Tag carries the column
                ' for ChangeColumnTypeHeader.
                Dim NewItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                NewItem.Tag = view.Column
                view.Items.Add(NewItem)


                view.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, view.Column))

                'Mengecek apakah kolom tersebut adalah hasil dari unbound column. jika hasil unbound column, maka menu removefield muncul 
                If IsFieldUnboundExpression(view.Column) Then
                    view.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, view.Column))
                End If

                ' Or evaluates all four comparisons, which gives the same result as OrElse for
                ' plain type checks. A Double or Long column gets no Format item.
                If view.Column.ColumnType = GetType(DateTime) Or view.Column.ColumnType = GetType(Integer) Or view.Column.ColumnType = GetType(Decimal) Or view.Column.ColumnType = GetType(Byte) Then
                    view.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, view.Column))
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Changes the column type through the shared helper, then re-queries so the grid rebinds its
    ''' data after the change.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column held in the menu item's Tag. A sender that is not a menu item, or a Tag
    ''' of Nothing, leaves the grid unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        Dim ItemContextMenu As DevExpress.Utils.Menu.DXMenuItem
        Dim Col As DevExpress.XtraGrid.Columns.GridColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            ItemContextMenu = sender
            Col = ItemContextMenu.Tag
            If Col IsNot Nothing Then
                GridView1.Columns.Remove(Col)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The item built here runs RemoveField when clicked, with the column carried in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField

        Dim NewItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        NewItem.Tag = Column
        Return NewItem

    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn

        Dim NewItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        NewItem.Tag = Column
        Return NewItem

    End Function

    ''' <summary>
    ''' Passes the clicked column to the shared helper that adds the unbound column. A sender that
    ''' is not a menu item is ignored.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim ItemContextMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = ItemContextMenu.Tag
            BISGlobalFunction.AddUnboundColumn(Col)
        End If
    End Sub


    ''' <summary>
    ''' Asks for a format string, picks FormatType from the column's data type and applies both. The
    ''' menu offers this item only for DateTime, Integer, Decimal and Byte columns; any other type
    ''' would get FormatType None.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim ItemContextMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = ItemContextMenu.Tag
            Dim FormatString As String = FormatColumnResult(Col)

            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If Col.ColumnType = GetType(DateTime) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Col.ColumnType = GetType(Integer) Or Col.ColumnType = GetType(Decimal) Or Col.ColumnType = GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If


            Col.DisplayFormat.FormatType = FormatType
            Col.DisplayFormat.FormatString = FormatString


            ' Writes the format string again through GridView1's field-name lookup, so the grid
            ' column with that field name carries it too.
            GridView1.Columns(Col.FieldName).DisplayFormat.FormatString = FormatString
        End If
    End Sub

    ''' <summary>
    ''' Layout file under the shared layout folder. One file serves every log-history tab, whatever
    ''' source or reference it shows.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "LogHistoryTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        ' Like Save, passes the multi-select flag, which Load has set to False.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Only sets LogTime's display format from the long date-time setting; captions stay as
    ''' AddColumn or the layout left them. The Nothing check guards against a grid without a LogTime
    ''' column.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.LogTime) IsNot Nothing Then
            grid.Columns(DbColumns.LogTime).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.LogTime).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
        End If

    End Sub

    ''' <summary>
    ''' Gets a new caption from RenameColumnResult. The comparison parses as (Trim = "") = False, so
    ''' the caption changes only if text remains after trimming; an answer of three spaces keeps the
    ''' old caption.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim ItemContextMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = ItemContextMenu.Tag
            Dim ResultString As String = RenameColumnResult(Col)
            If ResultString.Trim = "" = False Then
                Col.Caption = ResultString
                GridView1.Columns(Col.FieldName).Caption = ResultString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called from every RowCellClick. It acts only when the click is the second click of a
    ''' left-button click, so a single left click or a right double-click does nothing. The grid is
    ''' bound to a DataTable, so the focused row is a DataRowView, and its LogNo is handed to
    ''' ShowOldObject.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow()
                If obj IsNot Nothing Then
                    BISGlobalFunction.ShowOldObject(CType(obj, DataRowView).Row(DbColumns.LogNo))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Empty, so right-clicking a cell adds no behaviour beyond the grid's own.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Writes to LayoutName, the same file Load restores the next time a log-history tab opens.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' Empty, so select-all requests do nothing on this page.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    ''' <summary>
    ''' Identifies this page to shared code as the Log module.
    ''' </summary>
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Log
        End Get
    End Property

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Both click handlers run on every cell click. RowCellDoubleClick checks the click count
    ''' itself, so no separate double-click event is wired.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Delete passes True to mark the request as coming from the keyboard. DeleteObject is empty,
    ''' so nothing is removed.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Forwards every key-down to the shared helper that selects the focused cell when Space is
    ''' pressed.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs)
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Enables the pickers only while the date filter is on, then re-queries so ticking or
    ''' unticking the box applies immediately.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked

        RefreshData()
    End Sub

    ''' <summary>
    ''' Every picker change re-queries, even with the box unticked; RefreshData adds the date
    ''' condition only when the box is checked.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged_1(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Same as the From picker: the new end date takes effect at once when the date filter is on.
    ''' </summary>
    Private Sub ToDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles ToDateTimePicker.ValueChanged
        RefreshData()
    End Sub
End Class
