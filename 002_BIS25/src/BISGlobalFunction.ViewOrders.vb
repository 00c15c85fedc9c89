' Opens record screens of many kinds in read-only view mode for a user log entry, reusing a screen
' that already shows that entry. Every method follows the same steps: mark the application as
' loading, then scan My.Application.OpenForms for a form of its own type whose EditedUserLog
' matches the entry by CompareTo, and either bring that form forward or build a new one. A reused
' form is activated through MainForm.TabControl1 when a tab page hosts it, and otherwise as a free
' window. A new form gets Status set to View and EditedUserLog set to the entry before ShowForm
' and SelectForm display it. Each method ends by marking the application ready; the state they
' share is the open-form list, the main tab control and the global status.
Imports BIS.SQLBuilder
Imports DevExpress.Dashboard
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraReports.UI
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports DevExpress.XtraBars.Docking2010.Views.WindowsUI
Imports DevExpress.XtraBars.Docking2010.Views.Widget
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.Utils
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraEditors.Repository
Imports BIS.RTModule
Imports DevExpress.XtraRichEdit

Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Opens the ticket screen in view mode for the given log entry, or brings forward the one
    ''' already showing that entry.
    ''' </summary>
    Public Shared Sub ShowViewTicketForm(ByVal obj As ZENTAVIO.UserLog)
        ' The loading status is set on entry and reset to ready at the end on every path,
        ' including when obj is Nothing.
        GlobalModule.SetStatusLoading()

        ' A Nothing entry opens no form; the method only toggles the status.
        If obj IsNot Nothing Then
            ' Only forms opened from a log entry carry an EditedUserLog. Forms where it is Nothing
            ' are skipped, so a screen the user opened for normal editing is never reused as the
            ' read-only view. A separate view form is created instead.
            Dim EditingFormList = From EditingForm As TicketForm In My.Application.OpenForms.OfType(Of TicketForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm


            ' The query is deferred, so Count and ToList each enumerate OpenForms again.
            If EditingFormList.Count > 0 Then
                ' If several open forms match the same entry, the first in OpenForms order is
                ' brought forward and the rest are left untouched.
                Dim ExistingForm = EditingFormList.ToList()(0)
                ' Inside this With block, the .Name in the lambda below is ExistingForm.Name, so
                ' each tab page's hosted form is compared with the form being reused.
                With ExistingForm
                    ' The pages are cast to Object, so PageForm is resolved late-bound at run
                    ' time. Every tab page must expose a PageForm with a Name, or this lookup
                    ' throws. Matching is by Name rather than by reference, so any page whose
                    ' hosted form has the same Name counts as hosting this form.
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    ' When a tab page hosts the form, the tab control switches to it first and
                    ' SelectForm runs after.
                    If ExistingTabPageList.Count > 0 Then
                        ' The first SelectForm belongs to the main form's tab control, and the
                        ' unqualified one below is resolved in this class's scope; both receive
                        ' the same form instance.
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        ' With no tab page hosting it, the form is handled as a free window: Show
                        ' makes it visible if it was hidden, and Select then activates it.
                        .Show()
                        .Select()
                    End If
                End With
            Else
                ' Reached only when no open TicketForm carries an entry that matches obj, which
                ' includes the case where every open TicketForm has EditedUserLog set to Nothing.
                Dim NewForm As New TicketForm
                With NewForm
                    ' Status and EditedUserLog are set before ShowForm, so both are in place when
                    ' the form is displayed. Setting EditedUserLog also lets a later call for the
                    ' same entry find and reuse this form instead of opening another.
                    .Status = TicketForm.StatusForm.View
                    .EditedUserLog = obj
                    ' This method does not add the new form to TabControl1 itself; any placement
                    ' is left to ShowForm, whose second argument is Nothing here and in every
                    ' sibling method.
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for SalesQuotationForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewSalesQuotationForm(ByVal obj As ZENTAVIO.UserLog)
        ' Loading is signalled before the OpenForms scan, so the indicator covers the search and,
        ' on a miss, the building and showing of a new SalesQuotationForm.
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' OfType(Of SalesQuotationForm) keeps forms of this class and of any class derived
            ' from it and drops every other form type, so a TicketForm showing an equal entry is
            ' never reused here.
            Dim EditingFormList = From EditingForm As SalesQuotationForm In My.Application.OpenForms.OfType(Of SalesQuotationForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm


            ' Example: with three open SalesQuotationForm instances, two with EditedUserLog set to
            ' Nothing and one holding an entry that CompareTo matches with obj, the filter yields
            ' one form and Count is 1, so that form is reused instead of a fourth being created.
            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New SalesQuotationForm
                With NewForm
                    ' View comes from the StatusForm enum nested in SalesQuotationForm, so each
                    ' screen type sets its own view value, not a shared one.
                    .Status = SalesQuotationForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for SalesOrderForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewSalesOrderForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' AndAlso short-circuits, so CompareTo is never called on a form whose EditedUserLog
            ' is Nothing; obj itself is already known not to be Nothing at this point.
            Dim EditingFormList = From EditingForm As SalesOrderForm In My.Application.OpenForms.OfType(Of SalesOrderForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm


            If EditingFormList.Count > 0 Then
                ' ToList copies the matches into a list and index 0 takes the first; the Count
                ' check just above keeps this index in range.
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    ' Cast(Of Object) makes every page an Object, so reading PageForm relies on
                    ' late binding, which Visual Basic allows only with Option Strict Off.
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New SalesOrderForm
                With NewForm
                    ' These assignments inside With NewForm act on the new instance; the reuse
                    ' branch above assigns neither property, so a reused form keeps whatever
                    ' Status and EditedUserLog it already had.
                    .Status = SalesOrderForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for ShippingForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewShippingForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' Only ShippingForm instances that have a log entry take part in the search; a
            ' ShippingForm opened without one can never be found or reused by this method.
            Dim EditingFormList = From EditingForm As ShippingForm In My.Application.OpenForms.OfType(Of ShippingForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm


            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    ' Example: if the tab control holds four pages and exactly one page's PageForm
                    ' has a Name equal to this ShippingForm's Name, Count is 1 and the tab path
                    ' runs; if none match, Count is 0 and the form is shown as a free window.
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        ' Only pages of MainForm.TabControl1 are searched, so a matching form
                        ' hosted anywhere else also takes this Show and Select path.
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New ShippingForm
                With NewForm
                    .Status = ShippingForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for ServiceWorkOrderForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewServiceWorkOrderForm(ByVal obj As ZENTAVIO.UserLog)
        ' When obj is Nothing the status still passes from loading to ready, but OpenForms is not
        ' scanned and no ServiceWorkOrderForm is built.
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            Dim EditingFormList = From EditingForm As ServiceWorkOrderForm In My.Application.OpenForms.OfType(Of ServiceWorkOrderForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm


            ' Count walks the whole filtered sequence even though one match would do, and ToList
            ' on the next line walks OpenForms again.
            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    If ExistingTabPageList.Count > 0 Then
                        ' Selection through the tab control comes first and the class-level
                        ' SelectForm second, the same order used when a new form is shown.
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New ServiceWorkOrderForm
                With NewForm
                    .Status = ServiceWorkOrderForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for TechnicianFieldReportForm in view
    ''' mode.
    ''' </summary>
    Public Shared Sub ShowViewTechnicianFieldReportForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' The query's Select clause returns each form unchanged, so the result is the filtered
            ' TechnicianFieldReportForm instances themselves.
            Dim EditingFormList = From EditingForm As TechnicianFieldReportForm In My.Application.OpenForms.OfType(Of TechnicianFieldReportForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm


            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    ' The Name comparison with = follows the Option Compare setting in force,
                    ' which is binary by default, so under that default names that differ only in
                    ' letter case do not match.
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New TechnicianFieldReportForm
                With NewForm
                    ' Status is assigned before EditedUserLog, and both come before ShowForm, so
                    ' any work ShowForm does already sees the form in view mode with its entry
                    ' set.
                    .Status = TechnicianFieldReportForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for PurchaseOrderForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewPurchaseOrderForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' When several PurchaseOrderForm instances hold entries that CompareTo matches with
            ' obj, all of them pass this filter, but only the first one is used below.
            Dim EditingFormList = From EditingForm As PurchaseOrderForm In My.Application.OpenForms.OfType(Of PurchaseOrderForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm


            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    If ExistingTabPageList.Count > 0 Then
                        ' A reused form is brought forward only; its entry is not reloaded and its
                        ' Status is not set again.
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New PurchaseOrderForm
                With NewForm
                    ' The log entry object passed in is stored on the form as it is, and the same
                    ' obj also serves as the key for later lookups.
                    .Status = PurchaseOrderForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for POSSalesForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewPOSSalesForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' For POSSalesForm the search is the same: only an EditedUserLog that matches obj by
            ' CompareTo counts, whatever else the form shows.
            Dim EditingFormList = From EditingForm As POSSalesForm In My.Application.OpenForms.OfType(Of POSSalesForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm


            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    ' Zero matching tab pages, including a tab control with no pages at all, sends
                    ' the form down the free-window path.
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New POSSalesForm
                With NewForm
                    ' The new POSSalesForm is configured fully before it is displayed, and a
                    ' second call for an equal entry will then take the reuse branch.
                    .Status = POSSalesForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for SupplierForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewSupplierForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' SupplierForm instances opened without a log entry are left out here, so this method
            ' never takes over a supplier screen that is open for normal editing.
            Dim EditingFormList = From EditingForm As SupplierForm In My.Application.OpenForms.OfType(Of SupplierForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm

            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    ' Example: a SupplierForm hosted on the second of two tab pages gives a Count
                    ' of 1, so the tab control switches to that page before SelectForm runs.
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New SupplierForm
                With NewForm
                    ' The View value written here comes from SupplierForm.StatusForm, the enum
                    ' nested in this form class.
                    .Status = SupplierForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for CustomerForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewCustomerForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' The query is defined here but runs only when Count is read below, so it sees the
            ' forms that are open at that moment.
            Dim EditingFormList = From EditingForm As CustomerForm In My.Application.OpenForms.OfType(Of CustomerForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm

            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    ' When a matching page exists, the reused form is not shown through Show and
                    ' Select; activation goes only through the two SelectForm calls.
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New CustomerForm
                With NewForm
                    ' Within With NewForm, .Status and .EditedUserLog set properties on the new
                    ' CustomerForm before ShowForm receives it.
                    .Status = CustomerForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for ServicesForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewServiceForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' Although the method is named ShowViewServiceForm, both the search and the new
            ' instance use ServicesForm, so ServiceWorkOrderForm instances are never considered
            ' here.
            Dim EditingFormList = From EditingForm As ServicesForm In My.Application.OpenForms.OfType(Of ServicesForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm

            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    ' The tab lookup reads PageForm on every page, including pages that host forms
                    ' of other types, so each page must expose PageForm with a Name.
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New ServicesForm
                With NewForm
                    ' The Status value is taken from ServicesForm.StatusForm, matching the form
                    ' class built on the line above.
                    .Status = ServicesForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for AdvanceReportForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewAdvanceReportForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' As in the other methods, only forms whose EditedUserLog is not Nothing are compared,
            ' so CompareTo always runs on a real entry against obj.
            Dim EditingFormList = From EditingForm As AdvanceReportForm In My.Application.OpenForms.OfType(Of AdvanceReportForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm

            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    ' Example: with no AdvanceReportForm hosted in a tab, Count is 0 and the
                    ' existing window is made visible and activated through Show and Select.
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New AdvanceReportForm
                With NewForm
                    ' Setting Status before the entry means that when EditedUserLog is assigned
                    ' the form is already in view mode.
                    .Status = AdvanceReportForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for ChangeSNForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewChangeSNForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' Matching depends on the entries alone, so two ChangeSNForm windows holding equal
            ' entries count as two matches, and the first one found is reused.
            Dim EditingFormList = From EditingForm As ChangeSNForm In My.Application.OpenForms.OfType(Of ChangeSNForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm

            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    ' SelectForm on the tab control is passed the form itself, not the tab page
                    ' found by the lookup; that lookup only decides which path is taken.
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New ChangeSNForm
                With NewForm
                    ' A new ChangeSNForm opens in view mode; this method never sets any other
                    ' StatusForm value.
                    .Status = ChangeSNForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-create steps as ShowViewTicketForm, for TableReservationForm in view mode.
    ''' </summary>
    Public Shared Sub ShowViewTableReservationForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()

        If obj IsNot Nothing Then
            ' This last method repeats the same search for TableReservationForm; like the others,
            ' it checks neither the entry's content nor its type beyond CompareTo.
            Dim EditingFormList = From EditingForm As TableReservationForm In My.Application.OpenForms.OfType(Of TableReservationForm)().Where(Function(n) n.EditedUserLog IsNot Nothing AndAlso n.EditedUserLog.CompareTo(obj))
                                  Select EditingForm

            If EditingFormList.Count > 0 Then
                Dim ExistingForm = EditingFormList.ToList()(0)
                With ExistingForm
                    Dim ExistingTabPageList = From ExistingTabPage In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(n) n.PageForm.Name = .Name)
                                              Select ExistingTabPage
                    ' When exactly one page hosts a form with this Name, that page is the one the
                    ' tab control switches to before SelectForm runs.
                    If ExistingTabPageList.Count > 0 Then
                        MainForm.TabControl1.SelectForm(ExistingForm)
                        SelectForm(ExistingForm)
                    Else
                        .Show()
                        .Select()
                    End If
                End With
            Else
                Dim NewForm As New TableReservationForm
                With NewForm
                    ' Status and EditedUserLog are written on the new TableReservationForm only;
                    ' the reuse branch above leaves an existing form's settings untouched.
                    .Status = TableReservationForm.StatusForm.View
                    .EditedUserLog = obj
                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                End With
            End If
        End If

        ' Reached after either branch and after a Nothing entry alike, so every call that gets
        ' this far leaves the status set to ready.
        GlobalModule.SetStatusReady()
    End Sub

End Class
