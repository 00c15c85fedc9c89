' Finds an open screen of a given type among the application's open forms and tells it to reload
' its data, so that any screen currently showing that kind of record can be brought up to date.
' Each routine queries My.Application.OpenForms with OfType, does nothing when no match is open,
' and otherwise calls RefreshData on the match. Most routines reload only the first match. The
' three product routines and the delivery order, sales price schedule and adjustment routines loop
' over every match, and the product routines also filter ProductTabPage by FormType. The routines
' share no state, so they can be called in any order.
Imports BIS25.BISFramework
Imports BIS25.Tools
Imports BIS25.IxroRel

Partial Public Class BISGlobalFunction
    ''' <summary>
    ''' Reloads the first open PrinterTabPage, if there is one, and this lookup is repeated by most
    ''' routines below. OfType can only find objects that are in OpenForms, so a screen type is
    ''' reached only while an instance of it is open as a form.
    ''' </summary>
    Public Shared Sub RefreshPrinter()
        ' The query is lazy: Count and ToList below each enumerate OpenForms afresh and read the
        ' forms that are open at that moment.
        Dim forms As IEnumerable(Of PrinterTabPage) = My.Application.OpenForms.OfType(Of PrinterTabPage)()
        Dim obj As PrinterTabPage
        ' When no screen of this type is open there is nothing to refresh, and the empty Then
        ' branch makes the call a quiet no-op. This test also keeps Item(0) from being read on an
        ' empty list.
        If forms.Count = 0 Then
        Else
            ' With two PrinterTabPage forms open, only the one listed first in OpenForms is
            ' reloaded, and the second keeps the data it already showed.
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                ' How the screen reloads is left to its own RefreshData, and this routine only
                ' triggers it.
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Targets AccountTabPage, the same screen type as RefreshAccount, so calling either routine
    ''' reloads the same first open account screen.
    ''' </summary>
    Public Shared Sub RefreshAccountHistory()
        Dim forms As IEnumerable(Of AccountTabPage) = My.Application.OpenForms.OfType(Of AccountTabPage)()
        Dim obj As AccountTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open JournalTemplateTabPage and leaves any further instances as they are.
    ''' </summary>
    Public Shared Sub RefreshJournalTemplate()
        Dim forms As IEnumerable(Of JournalTemplateTabPage) = My.Application.OpenForms.OfType(Of JournalTemplateTabPage)()
        Dim obj As JournalTemplateTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Identical in effect to RefreshAccountHistory, because both find and reload the first open
    ''' AccountTabPage.
    ''' </summary>
    Public Shared Sub RefreshAccount()
        Dim forms As IEnumerable(Of AccountTabPage) = My.Application.OpenForms.OfType(Of AccountTabPage)()
        Dim obj As AccountTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open ConsolidateTabPage, and does nothing when none is open.
    ''' </summary>
    Public Shared Sub RefreshConsolidate()
        Dim forms As IEnumerable(Of ConsolidateTabPage) = My.Application.OpenForms.OfType(Of ConsolidateTabPage)()
        Dim obj As ConsolidateTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Status screens follow the same first-match rule as the master data screens, so with no
    ''' LokerStatusTabpage open nothing happens.
    ''' </summary>
    Public Shared Sub RefreshLokerStatus()
        Dim forms As IEnumerable(Of LokerStatusTabpage) = My.Application.OpenForms.OfType(Of LokerStatusTabpage)()
        Dim obj As LokerStatusTabpage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only one RoomStatusTabpage is reloaded even if several are open.
    ''' </summary>
    Public Shared Sub RefreshRoomStatus()
        Dim forms As IEnumerable(Of RoomStatusTabpage) = My.Application.OpenForms.OfType(Of RoomStatusTabpage)()
        Dim obj As RoomStatusTabpage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the first open RoomReservationTabPage, found by its exact type.
    ''' </summary>
    Public Shared Sub RefreshRoomReservation()
        Dim forms As IEnumerable(Of RoomReservationTabPage) = My.Application.OpenForms.OfType(Of RoomReservationTabPage)()
        Dim obj As RoomReservationTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open TableReservationTabPage, leaving any others unchanged.
    ''' </summary>
    Public Shared Sub RefreshTableReservation()
        Dim forms As IEnumerable(Of TableReservationTabPage) = My.Application.OpenForms.OfType(Of TableReservationTabPage)()
        Dim obj As TableReservationTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open TherapystStatusTabpage, and does nothing when none is open.
    ''' </summary>
    Public Shared Sub RefreshTherapystStatus()
        Dim forms As IEnumerable(Of TherapystStatusTabpage) = My.Application.OpenForms.OfType(Of TherapystStatusTabpage)()
        Dim obj As TherapystStatusTabpage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Reloads the first open BillofMaterialTabPage.
    ''' </summary>
    Public Shared Sub RefreshBillOfMaterial()
        Dim forms As IEnumerable(Of BillofMaterialTabPage) = My.Application.OpenForms.OfType(Of BillofMaterialTabPage)()
        Dim obj As BillofMaterialTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open ReminderTabPage, and a closed reminder screen is simply skipped.
    ''' </summary>
    Public Shared Sub RefreshReminder()
        Dim forms As IEnumerable(Of ReminderTabPage) = My.Application.OpenForms.OfType(Of ReminderTabPage)()
        Dim obj As ReminderTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open RecurringTabPage.
    ''' </summary>
    Public Shared Sub RefreshRecurring()
        Dim forms As IEnumerable(Of RecurringTabPage) = My.Application.OpenForms.OfType(Of RecurringTabPage)()
        Dim obj As RecurringTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' FixedAssetTypeTabPage and FixedAssetTabPage are separate types, so this routine and the next
    ''' each reach only their own screen.
    ''' </summary>
    Public Shared Sub RefreshFixedAssetType()
        Dim forms As IEnumerable(Of FixedAssetTypeTabPage) = My.Application.OpenForms.OfType(Of FixedAssetTypeTabPage)()
        Dim obj As FixedAssetTypeTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    Public Shared Sub RefreshFixedAsset()
        Dim forms As IEnumerable(Of FixedAssetTabPage) = My.Application.OpenForms.OfType(Of FixedAssetTabPage)()
        Dim obj As FixedAssetTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open CurrencyTabPage. If a currency screen has been closed, OpenForms no
    ''' longer lists it, and the routine does nothing.
    ''' </summary>
    Public Shared Sub RefreshCurrency()
        Dim forms As IEnumerable(Of CurrencyTabPage) = My.Application.OpenForms.OfType(Of CurrencyTabPage)()
        Dim obj As CurrencyTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open ShipmentTabPage.
    ''' </summary>
    Public Shared Sub RefreshShipment()
        Dim forms As IEnumerable(Of ShipmentTabPage) = My.Application.OpenForms.OfType(Of ShipmentTabPage)()
        Dim obj As ShipmentTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The screen reloaded is NewsTabPage, found by its type and not by the routine's name.
    ''' </summary>
    Public Shared Sub RefreshNew()
        Dim forms As IEnumerable(Of NewsTabPage) = My.Application.OpenForms.OfType(Of NewsTabPage)()
        Dim obj As NewsTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open TableStatusTabpage. The routine below handles TableTabPage, which is
    ''' a different type.
    ''' </summary>
    Public Shared Sub RefreshTableStatus()
        Dim forms As IEnumerable(Of TableStatusTabpage) = My.Application.OpenForms.OfType(Of TableStatusTabpage)()
        Dim obj As TableStatusTabpage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Reloads the first open TableTabPage.
    ''' </summary>
    Public Shared Sub RefreshTable()
        Dim forms As IEnumerable(Of TableTabPage) = My.Application.OpenForms.OfType(Of TableTabPage)()
        Dim obj As TableTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The screen reloaded is ProductDetailTabPage. ProductTabPage lists are handled separately by
    ''' the three routines filtered by FormType.
    ''' </summary>
    Public Shared Sub RefreshProductGroup()
        ' Only the first open ProductDetailTabPage is reloaded, so a second open detail screen
        ' keeps what it showed.
        Dim forms As IEnumerable(Of ProductDetailTabPage) = My.Application.OpenForms.OfType(Of ProductDetailTabPage)()
        Dim obj As ProductDetailTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open JournalVoucherTabPage.
    ''' </summary>
    Public Shared Sub RefreshJournalVoucher()
        Dim forms As IEnumerable(Of JournalVoucherTabPage) = My.Application.OpenForms.OfType(Of JournalVoucherTabPage)()
        Dim obj As JournalVoucherTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open OtherDepositTabPage. Payments are handled separately by the routine
    ''' below.
    ''' </summary>
    Public Shared Sub RefreshOtherDeposit()
        Dim forms As IEnumerable(Of OtherDepositTabPage) = My.Application.OpenForms.OfType(Of OtherDepositTabPage)()
        Dim obj As OtherDepositTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open OtherPaymentTabPage.
    ''' </summary>
    Public Shared Sub RefreshOtherPaymentt()
        Dim forms As IEnumerable(Of OtherPaymentTabPage) = My.Application.OpenForms.OfType(Of OtherPaymentTabPage)()
        Dim obj As OtherPaymentTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' OfType also matches subclasses, so a screen type derived from SupplierTabPage would be found
    ''' and reloaded here too. SupplierTypeTabPage is reached only by the next routine.
    ''' </summary>
    Public Shared Sub RefreshSupplier()
        Dim forms As IEnumerable(Of SupplierTabPage) = My.Application.OpenForms.OfType(Of SupplierTabPage)()
        Dim obj As SupplierTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    Public Shared Sub RefreshSupplierType()
        Dim forms As IEnumerable(Of SupplierTypeTabPage) = My.Application.OpenForms.OfType(Of SupplierTypeTabPage)()
        Dim obj As SupplierTypeTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open SalesmanTabPage.
    ''' </summary>
    Public Shared Sub RefreshSalesman()
        Dim forms As IEnumerable(Of SalesmanTabPage) = My.Application.OpenForms.OfType(Of SalesmanTabPage)()
        Dim obj As SalesmanTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open TechnicianTabPage.
    ''' </summary>
    Public Shared Sub RefreshTechnician()
        Dim forms As IEnumerable(Of TechnicianTabPage) = My.Application.OpenForms.OfType(Of TechnicianTabPage)()
        Dim obj As TechnicianTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open RoleTabPage.
    ''' </summary>
    Public Shared Sub RefreshRole()
        Dim forms As IEnumerable(Of RoleTabPage) = My.Application.OpenForms.OfType(Of RoleTabPage)()
        Dim obj As RoleTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open CollectorTabPage.
    ''' </summary>
    Public Shared Sub RefreshCollector()
        Dim forms As IEnumerable(Of CollectorTabPage) = My.Application.OpenForms.OfType(Of CollectorTabPage)()
        Dim obj As CollectorTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike most routines here, this one reloads every matching screen, not just the first. Only
    ''' ProductTabPage instances whose FormType is Inventory qualify. NonInventory and Service
    ''' screens are left to their own routines.
    ''' </summary>
    Public Shared Sub RefreshInventoryProduct()
        ' The Where filter is part of the same lazy query, so FormType is read from each open
        ' ProductTabPage every time the query is enumerated. Example: with three ProductTabPage
        ' screens open whose FormType values are Inventory, Services and Inventory, forms yields
        ' the first and the third.
        Dim forms As IEnumerable(Of ProductTabPage) = My.Application.OpenForms.OfType(Of ProductTabPage)().Where(Function(x) x.FormType = ProductTabPage.ProductTypes.Inventory)
        Dim obj As ProductTabPage
        If forms.Count = 0 Then
        Else
            ' For two matching screens, Count is 2, so i runs from 0 to 1. The loop bound is taken
            ' once, before the first pass.
            For i = 0 To forms.Count - 1
                ' ToList re-runs the filtered query on every pass, so the list being indexed holds
                ' the matching forms that are open at that moment, in OpenForms order.
                obj = forms.ToList.Item(i)
                If Not obj Is Nothing Then
                    obj.RefreshData()

                End If
            Next
        End If
    End Sub
    Public Shared Sub RefreshNonInventoryProduct()
        ' Uses the same loop as the Inventory routine but matches ProductTypes.NonInventory, so
        ' Inventory and Services screens are skipped.
        Dim forms As IEnumerable(Of ProductTabPage) = My.Application.OpenForms.OfType(Of ProductTabPage)().Where(Function(x) x.FormType = ProductTabPage.ProductTypes.NonInventory)
        Dim obj As ProductTabPage
        If forms.Count = 0 Then
        Else
            For i = 0 To forms.Count - 1
                obj = forms.ToList.Item(i)
                If Not obj Is Nothing Then
                    obj.RefreshData()

                End If
            Next
        End If
    End Sub
    Public Shared Sub RefreshServiceProduct()
        ' Matches ProductTypes.Services. Each of the three product routines reloads only the
        ' ProductTabPage screens whose FormType equals its own value.
        Dim forms As IEnumerable(Of ProductTabPage) = My.Application.OpenForms.OfType(Of ProductTabPage)().Where(Function(x) x.FormType = ProductTabPage.ProductTypes.Services)
        Dim obj As ProductTabPage
        If forms.Count = 0 Then
        Else
            For i = 0 To forms.Count - 1
                obj = forms.ToList.Item(i)
                If Not obj Is Nothing Then
                    obj.RefreshData()

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reloads every open DeliveryOrderTabPage, not just the first, using the same index loop as
    ''' the product routines but with no FormType filter.
    ''' </summary>
    Public Shared Sub RefreshDeliveryOrder()
        Dim forms As IEnumerable(Of DeliveryOrderTabPage) = My.Application.OpenForms.OfType(Of DeliveryOrderTabPage)()
        Dim obj As DeliveryOrderTabPage
        If forms.Count = 0 Then
        Else
            For i = 0 To forms.Count - 1
                obj = forms.ToList.Item(i)
                If Not obj Is Nothing Then
                    obj.RefreshData()

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Every open SalesPriceScheduleTabPage is reloaded in OpenForms order.
    ''' </summary>
    Public Shared Sub RefreshSalesPriceSchedule()
        Dim forms As IEnumerable(Of SalesPriceScheduleTabPage) = My.Application.OpenForms.OfType(Of SalesPriceScheduleTabPage)()
        Dim obj As SalesPriceScheduleTabPage
        If forms.Count = 0 Then
        Else
            For i = 0 To forms.Count - 1
                obj = forms.ToList.Item(i)
                If Not obj Is Nothing Then
                    obj.RefreshData()

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Every open AdjustmentTabPage is reloaded, and when none is open the loop is never reached.
    ''' </summary>
    Public Shared Sub RefreshAdjustment()
        Dim forms As IEnumerable(Of AdjustmentTabPage) = My.Application.OpenForms.OfType(Of AdjustmentTabPage)()
        Dim obj As AdjustmentTabPage
        If forms.Count = 0 Then
        Else
            For i = 0 To forms.Count - 1
                obj = forms.ToList.Item(i)
                If Not obj Is Nothing Then
                    obj.RefreshData()

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns to the first-match rule, so only one UserTabPage is reloaded even if several are
    ''' open.
    ''' </summary>
    Public Shared Sub RefreshUsers()
        Dim forms As IEnumerable(Of UserTabPage) = My.Application.OpenForms.OfType(Of UserTabPage)()
        Dim obj As UserTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open CategoryTabPage. TicketCategoryTabPage is a separate type and is
    ''' handled further down.
    ''' </summary>
    Public Shared Sub RefreshCategory()
        Dim forms As IEnumerable(Of CategoryTabPage) = My.Application.OpenForms.OfType(Of CategoryTabPage)()
        Dim obj As CategoryTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open VoucherTypeTabPage.
    ''' </summary>
    Public Shared Sub RefreshVoucherType()
        Dim forms As IEnumerable(Of VoucherTypeTabPage) = My.Application.OpenForms.OfType(Of VoucherTypeTabPage)()
        Dim obj As VoucherTypeTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open RejectReasonTabPage.
    ''' </summary>
    Public Shared Sub RefreshRejectReason()
        Dim forms As IEnumerable(Of RejectReasonTabPage) = My.Application.OpenForms.OfType(Of RejectReasonTabPage)()
        Dim obj As RejectReasonTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open TicketCategoryTabPage.
    ''' </summary>
    Public Shared Sub RefreshTicketCategory()
        Dim forms As IEnumerable(Of TicketCategoryTabPage) = My.Application.OpenForms.OfType(Of TicketCategoryTabPage)()
        Dim obj As TicketCategoryTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open TicketTabPage. The MyDataTabPage screen is handled by the next
    ''' routine.
    ''' </summary>
    Public Shared Sub RefreshTicket()
        Dim forms As IEnumerable(Of TicketTabPage) = My.Application.OpenForms.OfType(Of TicketTabPage)()
        Dim obj As TicketTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The screen reloaded is MyDataTabPage, found by type, not by the routine's name.
    ''' </summary>
    Public Shared Sub RefreshMyTicket()
        Dim forms As IEnumerable(Of MyDataTabPage) = My.Application.OpenForms.OfType(Of MyDataTabPage)()
        Dim obj As MyDataTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open TicketDepartmentTabPage.
    ''' </summary>
    Public Shared Sub RefreshTicketDepartment()
        Dim forms As IEnumerable(Of TicketDepartmentTabPage) = My.Application.OpenForms.OfType(Of TicketDepartmentTabPage)()
        Dim obj As TicketDepartmentTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open ProductSerialNumberTabPage. ChangeSNTabPage is reached separately.
    ''' </summary>
    Public Shared Sub RefreshProductSerialNumber()
        Dim forms As IEnumerable(Of ProductSerialNumberTabPage) = My.Application.OpenForms.OfType(Of ProductSerialNumberTabPage)()
        Dim obj As ProductSerialNumberTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open HistoryPointTabPage.
    ''' </summary>
    Public Shared Sub RefreshHistoryPoint()
        Dim forms As IEnumerable(Of HistoryPointTabPage) = My.Application.OpenForms.OfType(Of HistoryPointTabPage)()
        Dim obj As HistoryPointTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open PaymentMethodeTabPage.
    ''' </summary>
    Public Shared Sub RefreshPaymentMethode()
        Dim forms As IEnumerable(Of PaymentMethodeTabPage) = My.Application.OpenForms.OfType(Of PaymentMethodeTabPage)()
        Dim obj As PaymentMethodeTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the first open ContactTabPage.
    ''' </summary>
    Public Shared Sub RefreshContact()
        Dim forms As IEnumerable(Of ContactTabPage) = My.Application.OpenForms.OfType(Of ContactTabPage)()
        Dim obj As ContactTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the first open LokerTabPage. The loker status screen has its own routine above.
    ''' </summary>
    Public Shared Sub RefreshLoker()
        Dim forms As IEnumerable(Of LokerTabPage) = My.Application.OpenForms.OfType(Of LokerTabPage)()
        Dim obj As LokerTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open AreaTabPage, and does nothing when none is open.
    ''' </summary>
    Public Shared Sub RefreshaArea()
        Dim forms As IEnumerable(Of AreaTabPage) = My.Application.OpenForms.OfType(Of AreaTabPage)()
        Dim obj As AreaTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open ChangeSNTabPage.
    ''' </summary>
    Public Shared Sub RefreshChangeSN()
        Dim forms As IEnumerable(Of ChangeSNTabPage) = My.Application.OpenForms.OfType(Of ChangeSNTabPage)()
        Dim obj As ChangeSNTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the first open AttributeTabPage, following the same first-match rule as most
    ''' routines here.
    ''' </summary>
    Public Shared Sub RefreshaAttribute()
        Dim forms As IEnumerable(Of AttributeTabPage) = My.Application.OpenForms.OfType(Of AttributeTabPage)()
        Dim obj As AttributeTabPage
        If forms.Count = 0 Then
        Else
            obj = forms.ToList.Item(0)
            If Not obj Is Nothing Then
                obj.RefreshData()
            End If
        End If
    End Sub
End Class
