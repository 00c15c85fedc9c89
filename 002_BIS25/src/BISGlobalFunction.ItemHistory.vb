' Opens history, report and schedule views as tabs of the main form, reusing an already open tab
' of the matching kind instead of creating a second one. Most methods follow one sequence: mark
' the status as loading, then search My.Application.OpenForms for a tab page of the wanted class
' whose kind property equals the wanted kind. A match is pointed at the new subject, selected and
' refreshed; otherwise a new tab is built, given its kind and subject, passed to ShowForm and
' selected. The kind filter lets several tabs of one class stay open at once, one per kind. The
' last function turns a panel's value editors into ColumnReferencesValue records.
Imports DevExpress.XtraReports.UI
Imports BIS.SQLBuilder
Imports ZENTAVIO.AlriVio.Query
Imports System.Transactions
Imports DevExpress.Utils
Partial Public Class BISGlobalFunction

#Region "Data"

    ''' <summary>
    ''' Opens the average-cost item history for a product. The tab for this kind is shared, so a
    ''' second call with another product replaces the first product in the same tab rather than
    ''' opening another.
    ''' </summary>
    Public Shared Sub DataProductHistory(product As ZENTAVIO.Product)

        ' The status is marked loading before the form search and reset by SetStatusReady at the
        ' end. There is no Try/Finally, so an exception from ShowForm or RefreshData skips the
        ' reset.
        GlobalModule.SetStatusLoading()

        ' The query is deferred: it is evaluated against the forms open when Count and ToList run,
        ' not when it is declared.
        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryAVG

        ' Count enumerates the query once and ToList enumerates it again. With two matching tabs
        ' open, Count is 2 and ToList(0) takes whichever comes first in OpenForms, leaving the
        ' other untouched.
        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryAVG
            ' Only the subject changes in practice on reuse, because the kind assigned above is
            ' the value the filter already matched.
            tabHistory.Product = product
            ' The reused tab is selected in the main tab control and through SelectForm before
            ' RefreshData runs, so the reload happens with the new Product already assigned.
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            ' Kind and subject are set before ShowForm, so the tab is handed over already
            ' configured; this branch makes no RefreshData call.
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryAVG
            tabHistory.Product = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Follows the same sequence for FIFO history, but on the separate ItemHistoryFIFOTabPage class
    ''' filtered by FormTypes, so it never reuses a tab found by DataProductHistory.
    ''' </summary>
    Public Shared Sub DataProductHistoryFifo(product As ZENTAVIO.Product)

        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryFIFOTabPage)() Where a.FormTypes = ItemHistoryFIFOTabPage.FormType.FIFO

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.FormTypes = ItemHistoryFIFOTabPage.FormType.FIFO
            tabHistory.Product = product
            ' As in the average-cost case, selection comes first and RefreshData last, after
            ' Product holds the new product.
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryFIFOTabPage
            tabHistory.FormTypes = ItemHistoryFIFOTabPage.FormType.FIFO
            tabHistory.Product = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
#Region "ItemHistoryAVG"
    ''' <summary>
    ''' Shows sales history for a product. It shares ItemHistoryAVGTabPage with DataProductHistory
    ''' but filters on ItemHistorySales, so the average history of product A and the sales history
    ''' of product B can be open side by side, and a later call with product C changes only the
    ''' sales tab.
    ''' </summary>
    Public Shared Sub DataProductHistoryJual(product As ZENTAVIO.Product)
        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistorySales

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistorySales
            tabHistory.Product = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistorySales
            tabHistory.Product = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Purchase counterpart of DataProductHistoryJual, matched on ItemHistoryPurchase and kept in
    ''' its own tab.
    ''' </summary>
    Public Shared Sub DataProductHistoryBeli(product As ZENTAVIO.Product)

        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPurchase

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPurchase
            tabHistory.Product = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPurchase
            tabHistory.Product = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows customer-based sales history, with the subject going into Customer rather than
    ''' Product. The reuse branch assigns Customer only, so any other subject property on the tab
    ''' keeps whatever it held before.
    ''' </summary>
    Public Shared Sub DataCustomerHistoryJual(Cust As ZENTAVIO.Customer)

        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistorySalesByCustomer

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistorySalesByCustomer
            tabHistory.Customer = Cust
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistorySalesByCustomer
            tabHistory.Customer = Cust
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shows a customer's payment history in its own tab under the ItemHistoryPembayaranByCustomer
    ''' kind, fed through Customer like DataCustomerHistoryJual.
    ''' </summary>
    Public Shared Sub DataCustomerHistoryPembayaran(Cust As ZENTAVIO.Customer)

        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPembayaranByCustomer

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPembayaranByCustomer
            tabHistory.Customer = Cust
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPembayaranByCustomer
            tabHistory.Customer = Cust
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows supplier-based purchase history, with the subject passed through Supplier.
    ''' </summary>
    Public Shared Sub DataSupplierHistoryBeli(Sup As ZENTAVIO.Supplier)

        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPurchaseBySupplier

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPurchaseBySupplier
            tabHistory.Supplier = Sup
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPurchaseBySupplier
            tabHistory.Supplier = Sup
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shows a supplier's payment history under the ItemHistoryPembayaranBySupplier kind, so it
    ''' shares no tab with DataSupplierHistoryBeli even though both set Supplier.
    ''' </summary>
    Public Shared Sub DataSupplierHistoryPelunasan(Sup As ZENTAVIO.Supplier)

        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPembayaranBySupplier

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPembayaranBySupplier
            tabHistory.Supplier = Sup
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.ItemHistoryPembayaranBySupplier
            tabHistory.Supplier = Sup
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub

#Region "SN"
    ''' <summary>
    ''' The serial-number views pass a ProductSerialNumber through SN. Each of the seven kinds
    ''' (sales, purchase, both returns, warehouse transfer, adjustment and general history) gets its
    ''' own reusable tab, starting here with SNHistorySales.
    ''' </summary>
    Public Shared Sub DataProductSNHistoryJual(product As ZENTAVIO.ProductSerialNumber)
        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistorySales

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistorySales
            ' Assigning SN to a reused tab replaces the serial number it showed; the previous one
            ' is not kept anywhere.
            tabHistory.SN = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistorySales
            tabHistory.SN = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shows one serial number's purchase history under SNHistoryPurchase.
    ''' </summary>
    Public Shared Sub DataProductSNHistoryBeli(product As ZENTAVIO.ProductSerialNumber)
        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryPurchase

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryPurchase
            tabHistory.SN = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryPurchase
            tabHistory.SN = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shows one serial number's sales return history under SNHistorySalesReturn.
    ''' </summary>
    Public Shared Sub DataProductSNHistoryReturJual(product As ZENTAVIO.ProductSerialNumber)
        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistorySalesReturn

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistorySalesReturn
            tabHistory.SN = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistorySalesReturn
            tabHistory.SN = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shows one serial number's purchase return history under SNHistoryPurchaseReturn.
    ''' </summary>
    Public Shared Sub DataProductSNHistoryReturBeli(product As ZENTAVIO.ProductSerialNumber)
        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryPurchaseReturn

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryPurchaseReturn
            tabHistory.SN = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryPurchaseReturn
            tabHistory.SN = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shows one serial number's warehouse transfer history under SNHistoryWarehouseTransfer.
    ''' </summary>
    Public Shared Sub DataProductSNHistoryWarehouseTransfer(product As ZENTAVIO.ProductSerialNumber)
        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryWarehouseTransfer

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryWarehouseTransfer
            tabHistory.SN = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryWarehouseTransfer
            tabHistory.SN = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shows one serial number's adjustment history under SNHistoryAdjustment.
    ''' </summary>
    Public Shared Sub DataProductSNHistoryAdjustment(product As ZENTAVIO.ProductSerialNumber)
        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryAdjustment

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryAdjustment
            tabHistory.SN = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistoryAdjustment
            tabHistory.SN = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shows the general serial-number history under SNHistory, in a tab separate from the six
    ''' specific serial-number kinds above.
    ''' </summary>
    Public Shared Sub DataProductSNHistory(product As ZENTAVIO.ProductSerialNumber)
        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistory

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistory
            tabHistory.SN = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.SNHistory
            tabHistory.SN = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
#End Region

#End Region

#Region "UnshippinitemItems & UnReceivedItems"
    ''' <summary>
    ''' Shows the UnshippingItems kind for a product, passing the product through Product like the
    ''' item history methods.
    ''' </summary>
    Public Shared Sub DataUnshipingItems(product As ZENTAVIO.Product)
        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.UnshippingItems

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.UnshippingItems
            tabHistory.Product = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.UnshippingItems
            tabHistory.Product = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' UnReceivedItems counterpart of DataUnshipingItems, kept in its own tab by its kind.
    ''' </summary>
    Public Shared Sub DataUnReceivedItems(product As ZENTAVIO.Product)
        GlobalModule.SetStatusLoading()

        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of ItemHistoryAVGTabPage)() Where a.Types = ItemHistoryAVGTabPage.ItemHistoryType.UnReceivedItems

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.UnReceivedItems
            tabHistory.Product = product
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New ItemHistoryAVGTabPage
            tabHistory.Types = ItemHistoryAVGTabPage.ItemHistoryType.UnReceivedItems
            tabHistory.Product = product
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
#End Region

    Public Shared Sub DataAccountHistory(Account As ZENTAVIO.Account)
        GlobalModule.SetStatusLoading()

        ' Only an open AccountHistoryTabPage of the Account history type is reused, so a tab opened
        ' by DataCustomerDPHistory is left alone. HistoryType is only assigned when the tab
        ' is created, and on reuse only Account changes before the refresh.
        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of AccountHistoryTabPage)() Where a.HistoryType = AccountHistoryTabPage.HistoryTypes.Account

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.Account = Account
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            ' Unlike the reuse branch, a new tab gets its HistoryType here, before ShowForm, which
            ' lets later calls find it.
            Dim tabHistory As New AccountHistoryTabPage
            tabHistory.HistoryType = AccountHistoryTabPage.HistoryTypes.Account
            tabHistory.Account = Account
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens the reference-based history for one customer down payment. Without the null check of
    ''' other callers, a Nothing argument fails on the first property read, after the status has
    ''' already been set to loading.
    ''' </summary>
    Public Shared Sub DataCustomerDPHistory(CustomerDownPayment As ZENTAVIO.CustomerDownPayment)
        GlobalModule.SetStatusLoading()

        ' This lookup matches the Ref history type, so down payment history and account
        ' history use separate AccountHistoryTabPage tabs. On reuse only RefNo and Title change.
        Dim tabHistorys = From a In My.Application.OpenForms.OfType(Of AccountHistoryTabPage)() Where a.HistoryType = AccountHistoryTabPage.HistoryTypes.Ref

        If tabHistorys.Count > 0 Then
            Dim tabHistory = tabHistorys.ToList(0)
            tabHistory.RefNo = CustomerDownPayment.CustomerDownPaymentNo
            ' The title uses CustomerDownPaymentID while RefNo carries CustomerDownPaymentNo; for
            ' an ID of 15 the title reads "History Customer DP 15".
            tabHistory.Title = "History Customer DP " & CustomerDownPayment.CustomerDownPaymentID
            MainForm.TabControl1.SelectForm(tabHistory)
            SelectForm(tabHistory)
            tabHistory.RefreshData()
        Else
            Dim tabHistory As New AccountHistoryTabPage
            tabHistory.HistoryType = AccountHistoryTabPage.HistoryTypes.Ref
            tabHistory.Title = "History Customer DP " & CustomerDownPayment.CustomerDownPaymentID
            tabHistory.RefNo = CustomerDownPayment.CustomerDownPaymentNo
            ShowForm(tabHistory, Nothing)
            SelectForm(tabHistory)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens the advance report tab, guarded by two permission checks that the other methods here
    ''' do not make.
    ''' </summary>
    Public Shared Sub DataAdvanceReport()
        GlobalModule.SetStatusLoading()

        ' HasModule is checked before CanView. A failing check resets the status to ready, shows
        ' the no-access message and leaves, so no tab is searched for or created and the status is
        ' not left at loading.
        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.AdvanceReport, ObjectTypes.NA) Then GlobalModule.SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        If Not GlobalModule.SQL.CanView(ModuleItemTypes.AdvanceReport, ObjectTypes.NA) Then GlobalModule.SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub

        ' No kind filter applies here: any open AdvanceReportTabPage is reused. With no subject to
        ' pass, reuse amounts to selecting the tab and calling RefreshData.
        Dim tabs = From a In My.Application.OpenForms.OfType(Of AdvanceReportTabPage)()

        If tabs.Count > 0 Then
            Dim tab = tabs.ToList(0)

            MainForm.TabControl1.SelectForm(tab)
            SelectForm(tab)
            tab.RefreshData()
        Else
            Dim tab As New AdvanceReportTabPage
            ShowForm(tab, Nothing)
            SelectForm(tab)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens the sales price schedule as a single reusable tab, with no permission check in this
    ''' method.
    ''' </summary>
    Public Shared Sub DataSalesPriceSchedule()
        GlobalModule.SetStatusLoading()

        ' Any open SalesPriceScheduleTabPage counts as a match, so a second call never opens a
        ' second schedule tab.
        Dim tabs = From a In My.Application.OpenForms.OfType(Of SalesPriceScheduleTabPage)()

        If tabs.Count > 0 Then
            Dim tab = tabs.ToList(0)

            MainForm.TabControl1.SelectForm(tab)
            SelectForm(tab)
            tab.RefreshData()
        Else
            Dim tab As New SalesPriceScheduleTabPage
            ShowForm(tab, Nothing)
            SelectForm(tab)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Purchase counterpart of DataSalesPriceSchedule, reusing any open
    ''' PurchasePriceScheduleTabPage.
    ''' </summary>
    Public Shared Sub DataPurchasePriceSchedule()
        GlobalModule.SetStatusLoading()

        Dim tabs = From a In My.Application.OpenForms.OfType(Of PurchasePriceScheduleTabPage)()

        If tabs.Count > 0 Then
            Dim tab = tabs.ToList(0)

            MainForm.TabControl1.SelectForm(tab)
            SelectForm(tab)
            tab.RefreshData()
        Else
            Dim tab As New PurchasePriceScheduleTabPage
            ShowForm(tab, Nothing)
            SelectForm(tab)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens the serial-number change tab; an open one is selected and refreshed, since there is no
    ''' subject to reassign.
    ''' </summary>
    Public Shared Sub DataChangeSN()
        GlobalModule.SetStatusLoading()

        Dim tabs = From a In My.Application.OpenForms.OfType(Of ChangeSNTabPage)()

        If tabs.Count > 0 Then
            Dim tab = tabs.ToList(0)

            MainForm.TabControl1.SelectForm(tab)
            SelectForm(tab)
            tab.RefreshData()
        Else
            Dim tab As New ChangeSNTabPage
            ShowForm(tab, Nothing)
            SelectForm(tab)
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

    ''' <summary>
    ''' Reads back the extra-column editors a form builds in its panel (each named OrderNo &amp; ValueBox)
    ''' as the values to store for one record. Empty editors and unchecked dates store nothing.
    ''' </summary>
    Public Shared Function GetColumnReferencesValues(ByVal Panel As Control, ByVal SourceNo As Integer, ByVal RefNo As String) As List(Of ZENTAVIO.ColumnReferencesValue)
        Dim values As New List(Of ZENTAVIO.ColumnReferencesValue)
        ' Only direct children of Panel are scanned, so an editor inside a nested container is not
        ' read. Records come out in the order of Panel.Controls.
        For Each ctl As Control In Panel.Controls
            ' Controls whose name lacks the ValueBox suffix, such as captions, are skipped.
            If Not ctl.Name.EndsWith(GlobalModule.ValueBox) Then Continue For
            Dim value As String
            If TypeOf ctl Is DateTimePicker Then
                Dim dtp As DateTimePicker = CType(ctl, DateTimePicker)
                ' A checked picker stores only its date part, converted with the current culture's
                ' format. An unchecked one yields "" and is dropped below.
                value = If(dtp.Checked, dtp.Value.Date.ToString, "")
            Else
                value = ctl.Text
            End If
            ' Nothing, empty and whitespace-only text store nothing, so a panel with every editor
            ' blank returns an empty list, not Nothing. Non-blank text is stored untrimmed.
            If value Is Nothing OrElse value.Trim = "" Then Continue For
            ' OrderNo is the control name with the suffix cut off, so a control named 3 followed
            ' by the ValueBox suffix yields 3. A non-numeric prefix makes CInt throw, and a
            ' SourceNo outside 0 to 255 makes CByte throw an OverflowException.
            values.Add(New ZENTAVIO.ColumnReferencesValue With {.SourceNo = CByte(SourceNo), .RefNo = RefNo, .Value = value,
                                                                 .OrderNo = CInt(ctl.Name.Substring(0, ctl.Name.Length - GlobalModule.ValueBox.Length))})
        Next
        Return values
    End Function
End Class
