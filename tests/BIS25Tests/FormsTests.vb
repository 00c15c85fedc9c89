Imports System.Reflection
Imports Xunit

''' <summary>Creates, shows and closes each BIS25 form and tab page, as the program does with New, Show and Close.</summary>
Public Class FormsTests

    ''' <summary>Screens left out, each because it queries SQL Server while it opens (in New or Load: its grid, combos or
    ''' record come from the database, or from the role the SQL Server login sets), and SQL Server cannot run here.</summary>
    Private Shared ReadOnly QueriesSqlServer As New HashSet(Of String) From {
        "AccountForm", "AccountHistoryTabPage", "AccountTabPage", "AdjustmentForm", "AdjustmentTabPage",
        "AdvanceReportForm", "AdvanceReportTabPage", "APSJournalForm", "AreaTabPage", "AttributeTabPage",
        "BankBookTabPage", "BillofMaterialForm", "BillofMaterialTabPage", "BranchForm", "BranchTabPage",
        "BrandTabPage", "BrowseForm", "BrowseForm2", "BudgetForm", "BudgetTabPage", "CategoryForm",
        "CategoryTabPage", "ChangeSNHistoryTabPage", "ChangeSNTabPage", "ChatForm", "CheckInForm", "CheckOutForm",
        "CityTabPage", "ClosePeriodForm", "CollectorForm", "CollectorTabPage", "CombinationForms",
        "ConsolidateTabPage", "ContactForm", "ContactTabPage", "ConvertionCostForm", "ConvertionCostTabPage",
        "CostCenterTabPage", "CountryTabPage", "CurrencyForm", "CurrencyTabPage", "CustomerDownPaymentForm",
        "CustomerDownPaymentTabPage", "CustomerForm", "CustomerHistoryPointTabPage", "CustomerLogTabPage",
        "CustomerPaymentForm", "CustomerPaymentTabPage", "CustomerTabPage", "CustomerTypeForm",
        "CustomerTypeTabPage", "CustomFilterReportForm", "CustomSettingForm", "DashboardViewerForm", "DatabaseForm",
        "DeliveryOrderForm", "DeliveryOrderTabPage", "Disc2Form", "eFakturForm", "EFakturTabPage", "FastVoucherForm",
        "FeedbackForm", "FeedbackTabPage", "FilterReportForm", "FilterReportKolomLainForm", "FixedAssetForm",
        "FixedAssetTabPage", "FixedAssetTypeTabPage", "GroupTabPage", "HistoryPointTabPage", "ImportForm2",
        "ItemHistoryAVGTabPage", "ItemTransferInForm", "ItemTransferInTabPage", "ItemTransferOutForm",
        "ItemTransferOutTabPage", "JobTypeTabPage", "JournalTemplateTabPage", "JournalVoucherForm",
        "JournalVoucherTabPage", "ListTypeTabPage", "LoginForm", "LokerForm", "LokerStatusTabpage", "LokerTabPage",
        "LotteryScheduleTabPage", "MainForm", "MaterialReleaseForm", "MaterialReleaseTabPage", "MaterialResultForm",
        "MaterialResultTabPage", "MessageTabPage", "MultiFilterAdjustmentDetailReportForm",
        "MultiFilterAdjustmentReportForm", "MultiFilterDODetailReportForm", "MultiFilterDOReportForm",
        "MultiFilterMaterialReleaseDetailReportForm", "MultiFilterMaterialReleaseReportForm",
        "MultiFilterMaterialResultDetailReportForm", "MultiFilterMaterialResultReportForm",
        "MultiFilterPODetailReportForm", "MultiFilterPOReportForm", "MultiFilterPOSSalesDetailReportForm",
        "MultiFilterPOSSalesReportForm", "MultiFilterProductionDetailReportForm",
        "MultiFilterPurchaseDetailReportForm", "MultiFilterPurchaseReportForm",
        "MultiFilterPurchaseReturnDetailReportForm", "MultiFilterRIDetailReportForm", "MultiFilterRIReportForm",
        "MultiFilterSalesDetailReportForm", "MultiFilterSalesReportForm", "MultiFilterSalesReturnDetailReportForm",
        "MultiFilterSODetailReportForm", "MultiFilterSOReportForm", "MultiFilterStockProductReportForm",
        "MultiSelectForm", "MyDataTabPage", "NewsForm", "NewsTabPage", "OtherDepositForm", "OtherDepositTabPage",
        "OtherPaymentForm", "OtherPaymentTabPage", "PaidForm", "PaymentMethodeForm", "PaymentMethodeTabPage",
        "PointForm", "POSSalesForm", "POSSalesTabPage", "PrinterTabPage", "PrizeForm", "PrizeTabPage",
        "ProductCombinationForm", "ProductDetailForm", "ProductDetailTabPage", "ProductForm",
        "ProductionDepartmentTabPage", "ProductionForm", "ProductionTabPage", "ProductPurchaseHistoryTabPage",
        "ProductSalesHistoryTabPage", "ProductSerialNumberTabPage", "ProductTabPage", "PromoDetailForm",
        "PromoTabPage", "ProspectiveCustomerForm", "ProspectiveCustomerTabPage", "ProvinceTabPage", "PurchaseForm",
        "PurchaseOrderForm", "PurchaseOrderTabPage", "PurchaseRequisitionForm", "PurchaseRequisitionTabPage",
        "PurchaseReturnForm", "PurchaseReturnTabPage", "PurchaseTabPage", "QueueDepartmentTabPage", "QueueTabPage",
        "ReceivedItemsForm", "ReceivedItemTabPage", "ReceivingForm", "ReceivingForm2", "ReceivingTabPage",
        "ReceivingTabPage2", "ReconciledForm", "RecurringForm", "RecurringTabPage", "RegionTabPage",
        "RejectReasonTabPage", "ReminderTabPage", "ReportTabPage", "RequestInfoTabPage", "RoleForm", "RoleTabPage",
        "RoomForm", "RoomReservationForm", "RoomReservationTabPage", "RoomStatusTabpage", "RoomTabPage", "SalesForm",
        "SalesmanAttendencesForm", "SalesmanAttendencesTabPage", "SalesmanForm", "SalesmanTabPage", "SalesOrderForm",
        "SalesOrderTabPage", "SalesQuotationForm", "SalesQuotationTabPage", "SalesReturnForm", "SalesReturnTabPage",
        "SalesTabPage", "SalesTeamTabPage", "SalesVoucherForm", "SalesVoucherTabPage", "ServiceHistoryForm",
        "ServiceHistoryTabPage", "ServicesForm", "ServiceTabPage", "ServiceWorkOrderDataTabPage",
        "ServiceWorkOrderForm", "ServiceWorkOrderStatusTabpage", "ServiceWorkOrderTabPage", "SetColumnForm",
        "SettingForm", "SetTypeForm", "SetupColumnForm", "ShipmentTabPage", "ShippingForm", "ShippingForm2",
        "ShippingTabPage", "ShippingTabPage2", "SMSForm", "SMSMainForm", "SMSNotepadForm", "SMSReportTabPage",
        "SPTTahunanForm", "SPTTahunanTabPage", "SupplierDownPaymentForm", "SupplierDownPaymentTabPage",
        "SupplierForm", "SupplierPaymentForm", "SupplierPaymentTabPage", "SupplierTabPage", "SupplierTypeTabPage",
        "TableForm", "TableReservationForm", "TableReservationTabPage", "TableStatusTabpage", "TableTabPage",
        "TaxForm", "TaxTabPage", "TeamSalesmanForm", "TechnicianFieldReportForm", "TechnicianFieldReportTabPage",
        "TechnicianForm", "TechnicianTabPage", "TechnicianTypeTabPage", "TemplateTabPage", "TermsTabPage",
        "TherapistTabPage", "TherapystForm", "TherapystStatusTabpage", "TicketCategoryTabPage",
        "TicketDepartmentForm", "TicketDepartmentTabPage", "TicketForm", "TicketResponForm", "TicketTabPage",
        "TransactionPointTypeTabPage", "UpgradeProgressForm", "UserForm", "UserTabPage", "VoucherForm",
        "VoucherTabPage", "VoucherTypeTabPage", "WarehouseItemTabPage", "WarehouseTabPage", "WarehouseTransferForm",
        "WarehouseTransferTabPage", "WorkOrderForm", "WorkOrderTabPage"
    }

    ''' <summary>Screens the program opens only after something this machine cannot give: each with its reason.</summary>
    Private Shared ReadOnly OpenedOnlyAfter As New Dictionary(Of String, String) From {
        {"BrowserForm", "its Load pings and opens the vendor's web host; this machine reaches no network"},
        {"DownloadProgressForm", "opened only with the update list read from the update web host, whose files its Load downloads"},
        {"RegistrationForm", "its Load asks the licence manager; StartTests opens it with ZendeRix running"},
        {"DesktopTabPage", "opened only from MainForm after the SQL Server login, with the desktop layout the start-up and login build"},
        {"InputVoucherForm", "opened only with the product row its caller reads from SQL Server; closing it sums that product's quantities"},
        {"SerialNumberForm", "opened only with the product and serial rows its caller reads from SQL Server"},
        {"UnitLevelForm", "opened only by ProductForm, with the unit list it reads from SQL Server"}
    }

    <Fact>
    Public Sub EveryScreenOpensAndCloses()
        Dim failures As New List(Of String)
        Dim current As String = ""
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) failures.Add(current & ": " & e.Exception.GetBaseException().Message)
        AddHandler Application.ThreadException, onError
        ' A dialog shown while a screen opens (an error, a question) is noted and closed.
        Dim closer As New Timer With {.Interval = 500}
        AddHandler closer.Tick, Sub()
                                    For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                        failures.Add(current & ": showed """ & dialog.Text & """")
                                        dialog.Close()
                                    Next
                                End Sub
        closer.Start()
        Dim screens = GetType(BIS25.RegistrationForm).Assembly.GetTypes().
            Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing).
            OrderBy(Function(t) t.Name).ToList()
        For Each screen In screens.Where(Function(t) Not QueriesSqlServer.Contains(t.Name) AndAlso Not OpenedOnlyAfter.ContainsKey(t.Name))
            current = screen.Name
            Try
                Using f = CType(Activator.CreateInstance(screen), Form)
                    f.Show()
                    Application.DoEvents()
                    If Not f.IsDisposed AndAlso Not f.Visible Then failures.Add(current & ": not shown")
                    f.Close()
                    ' What the screen started while it opened (a timer, a posted call) runs before the next one opens.
                    For pass = 1 To 10
                        Application.DoEvents()
                        Threading.Thread.Sleep(50)
                    Next
                End Using
            Catch ex As Exception
                failures.Add(current & ": " & ex.GetBaseException().Message)
            End Try
            Application.DoEvents()
        Next
        closer.Dispose()
        RemoveHandler Application.ThreadException, onError
        Assert.True(screens.Count > 100, screens.Count & " screens")
        Assert.True(failures.Count = 0, String.Join(vbLf, failures))
    End Sub

End Class
