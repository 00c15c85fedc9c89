Imports System.Reflection
Imports Xunit

''' <summary>Creates, shows and closes each BIS25 form and tab page, as the program does with New, Show and Close.</summary>
Public Class FormsTests

    ''' <summary>Screens left out, each because it queries SQL Server while it opens (in New or Load: its grid, combos or
    ''' record come from the database), and SQL Server cannot run here.</summary>
    Private Shared ReadOnly QueriesSqlServer As New HashSet(Of String) From {
        "AccountForm", "AccountTabPage", "AdjustmentForm", "AdjustmentTabPage", "AdvanceReportTabPage", "AreaTabPage",
        "AttributeTabPage", "BillofMaterialForm", "BillofMaterialTabPage", "BranchForm", "BranchTabPage",
        "BrandTabPage", "BrowseForm", "BrowseForm2", "BudgetForm", "BudgetTabPage", "CategoryForm", "CategoryTabPage",
        "ChangeSNTabPage", "CheckInForm", "CityTabPage", "CollectorForm", "CollectorTabPage", "ConsolidateTabPage",
        "ContactForm", "ContactTabPage", "ConvertionCostForm", "ConvertionCostTabPage", "CostCenterTabPage",
        "CountryTabPage", "CurrencyForm", "CurrencyTabPage", "CustomFilterReportForm", "CustomSettingForm",
        "CustomerDownPaymentTabPage", "CustomerForm", "CustomerPaymentForm", "CustomerPaymentTabPage",
        "CustomerTabPage", "CustomerTypeForm", "CustomerTypeTabPage", "DatabaseForm", "DeliveryOrderForm",
        "DeliveryOrderTabPage", "EFakturTabPage", "FeedbackForm", "FeedbackTabPage", "FilterReportKolomLainForm",
        "FixedAssetForm", "FixedAssetTabPage", "FixedAssetTypeTabPage", "GroupTabPage", "HistoryPointTabPage",
        "ItemHistoryAVGTabPage", "ItemTransferInForm", "ItemTransferInTabPage", "ItemTransferOutForm",
        "ItemTransferOutTabPage", "JobTypeTabPage", "JournalTemplateTabPage", "JournalVoucherForm",
        "JournalVoucherTabPage", "LokerForm", "LokerStatusTabpage", "LokerTabPage", "LotteryScheduleTabPage",
        "MaterialReleaseForm", "MaterialReleaseTabPage", "MaterialResultForm", "MaterialResultTabPage",
        "MessageTabPage", "MultiFilterAdjustmentDetailReportForm", "MultiFilterDODetailReportForm",
        "MultiFilterDOReportForm", "MultiFilterMaterialReleaseDetailReportForm",
        "MultiFilterMaterialReleaseReportForm", "MultiFilterMaterialResultDetailReportForm",
        "MultiFilterMaterialResultReportForm", "MultiFilterPODetailReportForm", "MultiFilterPOReportForm",
        "MultiFilterPOSSalesDetailReportForm", "MultiFilterPOSSalesReportForm",
        "MultiFilterProductionDetailReportForm", "MultiFilterPurchaseDetailReportForm",
        "MultiFilterPurchaseReportForm", "MultiFilterPurchaseReturnDetailReportForm", "MultiFilterRIDetailReportForm",
        "MultiFilterRIReportForm", "MultiFilterSODetailReportForm", "MultiFilterSOReportForm",
        "MultiFilterSalesDetailReportForm", "MultiFilterSalesReportForm", "MultiFilterSalesReturnDetailReportForm",
        "MultiFilterStockProductReportForm", "MultiSelectForm", "MyDataTabPage", "NewsForm", "NewsTabPage",
        "OtherDepositTabPage", "OtherPaymentTabPage", "POSSalesForm", "PaymentMethodeTabPage", "PointForm",
        "PrinterTabPage", "PrizeTabPage", "ProductCombinationForm", "ProductDetailForm", "ProductDetailTabPage",
        "ProductForm", "ProductSerialNumberTabPage", "ProductTabPage", "ProductionDepartmentTabPage",
        "ProductionForm", "ProductionTabPage", "PromoDetailForm", "PromoTabPage", "ProspectiveCustomerForm",
        "ProspectiveCustomerTabPage", "ProvinceTabPage", "PurchaseForm", "PurchaseOrderForm", "PurchaseOrderTabPage",
        "PurchaseRequisitionForm", "PurchaseRequisitionTabPage", "PurchaseReturnForm", "PurchaseReturnTabPage",
        "PurchaseTabPage", "QueueDepartmentTabPage", "QueueTabPage", "ReceivedItemTabPage", "ReceivingForm",
        "ReceivingForm2", "ReceivingTabPage", "ReceivingTabPage2", "RecurringTabPage", "RegionTabPage",
        "RejectReasonTabPage", "ReminderTabPage", "ReportTabPage", "RequestInfoTabPage", "RoleForm", "RoleTabPage",
        "RoomReservationTabPage", "RoomStatusTabpage", "RoomTabPage", "SMSForm", "SMSNotepadForm", "SPTTahunanForm",
        "SPTTahunanTabPage", "SalesForm", "SalesOrderForm", "SalesOrderTabPage", "SalesQuotationForm",
        "SalesQuotationTabPage", "SalesReturnForm", "SalesReturnTabPage", "SalesTabPage", "SalesTeamTabPage",
        "SalesVoucherForm", "SalesVoucherTabPage", "SalesmanAttendencesForm", "SalesmanAttendencesTabPage",
        "SalesmanForm", "SalesmanTabPage", "ServiceHistoryForm", "ServiceHistoryTabPage", "ServiceTabPage",
        "ServiceWorkOrderDataTabPage", "ServiceWorkOrderForm", "ServiceWorkOrderStatusTabpage",
        "ServiceWorkOrderTabPage", "ServicesForm", "SetColumnForm", "SettingForm", "SetupColumnForm",
        "ShipmentTabPage", "ShippingForm", "ShippingForm2", "ShippingTabPage", "ShippingTabPage2",
        "SupplierDownPaymentForm", "SupplierDownPaymentTabPage", "SupplierForm", "SupplierPaymentForm",
        "SupplierPaymentTabPage", "SupplierTabPage", "SupplierTypeTabPage", "TableForm", "TableReservationTabPage",
        "TableStatusTabpage", "TableTabPage", "TaxTabPage", "TechnicianFieldReportForm",
        "TechnicianFieldReportTabPage", "TechnicianForm", "TechnicianTabPage", "TechnicianTypeTabPage",
        "TemplateTabPage", "TermsTabPage", "TherapistTabPage", "TherapystForm", "TherapystStatusTabpage",
        "TicketCategoryTabPage", "TicketDepartmentForm", "TicketDepartmentTabPage", "TicketResponForm",
        "TicketTabPage", "TransactionPointTypeTabPage", "UserForm", "UserTabPage", "VoucherForm", "VoucherTabPage",
        "VoucherTypeTabPage", "WarehouseTabPage", "WarehouseTransferForm", "WarehouseTransferTabPage",
        "WorkOrderForm", "WorkOrderTabPage", "eFakturForm"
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
        For Each screen In screens.Where(Function(t) Not QueriesSqlServer.Contains(t.Name))
            current = screen.Name
            Try
                Using f = CType(Activator.CreateInstance(screen), Form)
                    f.Show()
                    Application.DoEvents()
                    If Not f.IsDisposed AndAlso Not f.Visible Then failures.Add(current & ": not shown")
                    f.Close()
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
