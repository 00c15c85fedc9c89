' Reloads an open list screen after the data behind it changes, so callers need no reference to
' that screen. Each shared method searches My.Application.OpenForms for forms of one tab page
' type, returns when there are none, and otherwise calls RefreshData on the first match. The
' methods share no state and rely on no call order, so a caller may invoke any number of them, in
' any sequence, after one change. A screen is reached only by the method whose OfType call names
' its type or one of its base types.
Imports BISFramework.My.Resources
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPivotGrid.Customization
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraReports.UI

Partial Public Class BISGlobalFunction

#Region "RefreshData"

    ''' <summary>
    ''' Refreshes the open check-in list screen after a check-in record changes, and does nothing
    ''' when that screen is not open. Every Refresh method in this region follows the same steps
    ''' against its own tab page type.
    ''' </summary>
    Public Shared Sub RefreshaCheckIn()
        ' OpenForms lists only forms that are open now, so a closed screen is never touched.
        ' OfType also matches forms whose type derives from CheckInOutTabPage. The collection and
        ' the form are used directly, so call this from the UI thread that owns the forms.
        Dim mTabPages = My.Application.OpenForms.OfType(Of CheckInOutTabPage)()
        ' Leaving early when nothing matches keeps the index 0 lookup below from throwing on an
        ' empty list. It also lets callers call this after any change without checking whether the
        ' screen is shown.
        If mTabPages.Count = 0 Then Exit Sub
        ' Only the first match in OpenForms order is refreshed. If two CheckInOutTabPage windows
        ' are open at once, the second keeps showing its old rows.
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        ' RefreshData runs on the caller's thread and finishes before this method returns. Nothing
        ' here catches an exception it throws, so any failure reaches the caller.
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Same steps as RefreshaCheckIn. If the lookup rule changes, for example to refresh every open
    ''' instance instead of the first, change each method in this region so all screens keep
    ''' behaving alike.
    ''' </summary>
    Public Shared Sub RefreshTemplate()
        ' The OfType query is lazy, so Count below walks OpenForms once and ToList walks it again.
        ' Both walks run back to back on the calling thread.
        Dim mTabPages = My.Application.OpenForms.OfType(Of TemplateTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        ' With one open TemplateTabPage, Count is 1 and index 0 is that form. With three, Count is
        ' 3, and index 0 is whichever of them comes first in OpenForms.
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        ' This call passes nothing to the screen, so any filter or selection the reload uses is
        ' not supplied from here.
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Reaches only GroupTabPage and any form type that derives from it. A screen of an unrelated
    ''' type that shows the same records is not refreshed by this call.
    ''' </summary>
    Public Shared Sub RefreshGroup()
        Dim mTabPages = My.Application.OpenForms.OfType(Of GroupTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' VoucherTabPage and SalesVoucherTabPage are looked up separately. Unless one type derives
    ''' from the other, a change shown on both screens needs this call and RefreshSalesVoucher.
    ''' </summary>
    Public Shared Sub RefreshVoucher()
        Dim mTabPages = My.Application.OpenForms.OfType(Of VoucherTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshQueueDepartment()
        Dim mTabPages = My.Application.OpenForms.OfType(Of QueueDepartmentTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' RegionTabPage is named directly as a type, not looked up by a string. Renaming or removing
    ''' that class makes this method fail to compile instead of silently refreshing nothing.
    ''' </summary>
    Public Shared Sub RefreshRegion()
        Dim mTabPages = My.Application.OpenForms.OfType(Of RegionTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Refreshes TechnicianTypeTabPage. The method is public and shared, so renaming it breaks
    ''' every caller.
    ''' </summary>
    Public Shared Sub RefreshtechnicionType()
        ' The type name TechnicianTypeTabPage is spelled differently from the method name. The
        ' lookup goes by the type, and callers use the method name as it stands.
        Dim mTabPages = My.Application.OpenForms.OfType(Of TechnicianTypeTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshBrand()
        Dim mTabPages = My.Application.OpenForms.OfType(Of BrandTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshRequestInfo()
        Dim mTabPages = My.Application.OpenForms.OfType(Of RequestInfoTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' When no BudgetTabPage is open, the whole call costs one scan of OpenForms and changes
    ''' nothing.
    ''' </summary>
    Public Shared Sub RefreshBudget()
        Dim mTabPages = My.Application.OpenForms.OfType(Of BudgetTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' The method name is plural but the type is RoomTabPage. The lookup matches by type, so any
    ''' open RoomTabPage, or a form derived from it, is the target.
    ''' </summary>
    Public Shared Sub RefreshRooms()
        Dim mTabPages = My.Application.OpenForms.OfType(Of RoomTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshPromo()
        Dim mTabPages = My.Application.OpenForms.OfType(Of PromoTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshCostCenter()
        Dim mTabPages = My.Application.OpenForms.OfType(Of CostCenterTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Reaches ServiceTabPage only. The two work order screens below are separate types with their
    ''' own methods, unless their types derive from ServiceTabPage.
    ''' </summary>
    Public Shared Sub RefreshService()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ServiceTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Refreshes only ServiceWorkOrderDataTabPage. The work order status screen is refreshed by the
    ''' method below, so a change shown on both screens needs both calls.
    ''' </summary>
    Public Shared Sub RefreshServiceWorkOrder()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ServiceWorkOrderDataTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Refreshes ServiceWorkOrderStatusTabpage. The word Template in this name has no link to
    ''' TemplateTabPage, which RefreshTemplate handles.
    ''' </summary>
    Public Shared Sub RefreshServiceWorkOrderStatusTemplate()
        ' Visual Basic type names are not case-sensitive, so the lower-case p in
        ' ServiceWorkOrderStatusTabpage still resolves to the declared tab page type, whatever its
        ' casing.
        Dim mTabPages = My.Application.OpenForms.OfType(Of ServiceWorkOrderStatusTabpage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' CustomerTabPage, CustomerTypeTabPage, CustomerPaymentTabPage and CustomerDownPaymentTabPage
    ''' each have their own method in this region. A customer change that several of those screens
    ''' display needs one call per screen.
    ''' </summary>
    Public Shared Sub RefreshCustomer()
        Dim mTabPages = My.Application.OpenForms.OfType(Of CustomerTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshPrize()
        Dim mTabPages = My.Application.OpenForms.OfType(Of PrizeTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshCustomerDownPayment()
        Dim mTabPages = My.Application.OpenForms.OfType(Of CustomerDownPaymentTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshConvertionCost()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ConvertionCostTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Supplier payments and supplier down payments are looked up as separate types, so each call
    ''' refreshes only its own screen. RefreshSupplierDownPayment handles the other one.
    ''' </summary>
    Public Shared Sub RefreshSupplierPayment()
        Dim mTabPages = My.Application.OpenForms.OfType(Of SupplierPaymentTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshCustomerPayment()
        Dim mTabPages = My.Application.OpenForms.OfType(Of CustomerPaymentTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshSupplierDownPayment()
        Dim mTabPages = My.Application.OpenForms.OfType(Of SupplierDownPaymentTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshCustomerType()
        Dim mTabPages = My.Application.OpenForms.OfType(Of CustomerTypeTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshTax()
        Dim mTabPages = My.Application.OpenForms.OfType(Of TaxTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' The purchase return, purchase order and purchase requisition screens each have their own
    ''' method further down. This method reaches one of them only if its type derives from
    ''' PurchaseTabPage.
    ''' </summary>
    Public Shared Sub RefreshPurchase()
        Dim mTabPages = My.Application.OpenForms.OfType(Of PurchaseTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshPOSSales()
        Dim mTabPages = My.Application.OpenForms.OfType(Of POSSalesTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshLotterySchedule()
        Dim mTabPages = My.Application.OpenForms.OfType(Of LotteryScheduleTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshSalesVoucher()
        Dim mTabPages = My.Application.OpenForms.OfType(Of SalesVoucherTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' The same holds for sales. The sales order, quotation, return and voucher screens are
    ''' refreshed by their own methods, not by this one, unless their types derive from
    ''' SalesTabPage.
    ''' </summary>
    Public Shared Sub RefreshSales()
        Dim mTabPages = My.Application.OpenForms.OfType(Of SalesTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshPurchaseReturn()
        Dim mTabPages = My.Application.OpenForms.OfType(Of PurchaseReturnTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshSalesReturn()
        Dim mTabPages = My.Application.OpenForms.OfType(Of SalesReturnTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshPurchaseOrder()
        Dim mTabPages = My.Application.OpenForms.OfType(Of PurchaseOrderTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshSalesOrder()
        Dim mTabPages = My.Application.OpenForms.OfType(Of SalesOrderTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshSalesQuotation()
        Dim mTabPages = My.Application.OpenForms.OfType(Of SalesQuotationTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshPurchaseRequisition()
        Dim mTabPages = My.Application.OpenForms.OfType(Of PurchaseRequisitionTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' WarehouseTransferTabPage is a different type from WarehouseTabPage. RefreshWarehouse below
    ''' reaches the transfer screen only if that type derives from WarehouseTabPage.
    ''' </summary>
    Public Shared Sub RefreshWarehouseTransfer()
        Dim mTabPages = My.Application.OpenForms.OfType(Of WarehouseTransferTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshTransactionPointType()
        Dim mTabPages = My.Application.OpenForms.OfType(Of TransactionPointTypeTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Transfer out and transfer in are separate tab page types. A transfer that appears on both
    ''' screens needs RefreshItemTransferOut and RefreshItemTransferIn.
    ''' </summary>
    Public Shared Sub RefreshItemTransferOut()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ItemTransferOutTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshItemTransferIn()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ItemTransferInTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshShipping()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ShippingTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' ShippingTabPage2 is looked up on its own. RefreshShipping reaches a ShippingTabPage2 only if
    ''' that type derives from ShippingTabPage. Otherwise, a change that appears on both screens
    ''' needs both calls.
    ''' </summary>
    Public Shared Sub RefreshShipping2()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ShippingTabPage2)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshReceiving()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ReceivingTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Refreshes ReceivedItemTabPage only. The receiving screen has its own method above, so a
    ''' change shown on both screens needs both calls.
    ''' </summary>
    Public Shared Sub RefreshReceivedItems()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ReceivedItemTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Material release, material result and production screens are each refreshed on their own.
    ''' When several are called after one change, their order does not matter, since none of these
    ''' methods reads anything left by another.
    ''' </summary>
    Public Shared Sub RefreshMaterialRelease()
        Dim mTabPages = My.Application.OpenForms.OfType(Of MaterialReleaseTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshMaterialResult()
        Dim mTabPages = My.Application.OpenForms.OfType(Of MaterialResultTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshProduction()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ProductionTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshTherapist()
        Dim mTabPages = My.Application.OpenForms.OfType(Of TherapistTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshTerms()
        Dim mTabPages = My.Application.OpenForms.OfType(Of TermsTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshSalesTeam()
        Dim mTabPages = My.Application.OpenForms.OfType(Of SalesTeamTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    Public Shared Sub RefreshWarehouse()
        Dim mTabPages = My.Application.OpenForms.OfType(Of WarehouseTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' WorkOrderTabPage is looked up apart from ServiceWorkOrderDataTabPage.
    ''' RefreshServiceWorkOrder does not reach this screen, and this method does not reach that one,
    ''' unless one type derives from the other.
    ''' </summary>
    Public Shared Sub RefreshWorkOrder()
        Dim mTabPages = My.Application.OpenForms.OfType(Of WorkOrderTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' A call made while RefreshData is already running on the same ReportTabPage, such as from
    ''' code inside that reload, starts a second reload on the same thread before the first one
    ''' ends.
    ''' </summary>
    Public Shared Sub RefreshReport()
        Dim mTabPages = My.Application.OpenForms.OfType(Of ReportTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub

    ''' <summary>
    ''' Like every method in this region, this returns without any signal when the screen is closed.
    ''' A caller cannot tell whether a refresh took place.
    ''' </summary>
    Public Shared Sub RefreshJobType()
        Dim mTabPages = My.Application.OpenForms.OfType(Of JobTypeTabPage)()
        If mTabPages.Count = 0 Then Exit Sub
        Dim mTabPage = mTabPages.ToList()(0)
        If mTabPage Is Nothing Then Exit Sub
        mTabPage.RefreshData()
    End Sub


#End Region

End Class
