' Brings up a transaction form in view mode for a given ZENTAVIO.UserLog, and reuses a form
' already open for that same log object when one exists. Every method follows the same path for
' its own form type. It marks the status as loading, then searches My.Application.OpenForms for a
' form of that type whose EditedUserLog is the very object passed in. It then either brings that
' form forward or builds a new one with Status set to View and passes it to ShowForm and
' SelectForm. Each call ends by marking the status ready, and a Nothing argument opens and focuses
' no form.
Imports BIS.SQLBuilder
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraCharts
Imports System.Web
Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Opens or brings forward an OtherDepositForm for obj. Example: the first call with a given
    ''' UserLog object creates a view-mode form. A second call with the same object finds that form
    ''' in OpenForms and selects it instead of opening another. A different UserLog instance does
    ''' not match, even one holding the same data, so it gets a second form.
    ''' </summary>
    Public Shared Sub ShowViewOtherDepositForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        ' The query is deferred, so it is not run when obj is Nothing. Otherwise it runs once for
        ' Count and again for ToList below. Matching uses Is, so only the identical object counts.
        Dim myform = From c In My.Application.OpenForms.OfType(Of OtherDepositForm)() Where c.EditedUserLog Is obj Select c
        ' With obj Nothing both branches are skipped, and only the loading and ready status calls
        ' run.
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                ' ToList(0) takes the first match only, so if several OtherDepositForm instances
                ' hold the same log, the rest are left as they are. OfType has already typed the
                ' elements, so TryCast here never yields Nothing for a match.
                Dim myEditForm = TryCast(myform.ToList(0), OtherDepositForm)
                ' Every tab page must implement ITabStripPage. For a page that doesn't, TryCast
                ' gives Nothing and reading Form throws. A tab matches the form only when it
                ' hosts this very form.
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                ' The form can be open while no tab page hosts it. In that case it is
                ' shown and focused directly rather than through the tab strip.
                If findpage.Count > 0 Then
                    ' The tab strip selects the form first, then BISGlobalFunction.SelectForm runs
                    ' on it. This mirrors the new-form branch, where SelectForm also comes last.
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    ' Show makes the form visible if it was hidden, and Select then gives it
                    ' focus.
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                ' The object initializer sets Status to View and links obj before ShowForm
                ' receives the form, so both values are in place when it is shown. EditedUserLog
                ' is also what the lookup above matches on in later calls.
                Dim newform As New OtherDepositForm With {.Status = OtherDepositForm.StatusForm.View, .EditedUserLog = obj}
                ' Nothing is passed as ShowForm's second argument, and ShowForm runs before
                ' SelectForm, the same order used for every form type in this class.
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        ' Reached on every path that does not throw, including obj Nothing. No Try/Finally
        ' surrounds the body, so an exception above skips this call and leaves the loading status
        ' in place.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same lookup-or-open path for SupplierPaymentForm. Example: with three SupplierPaymentForm
    ''' windows open and one holding obj, that one is reused. If none holds obj, a fourth is created
    ''' in View status.
    ''' </summary>
    Public Shared Sub ShowViewSupplierPaymnetForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        ' OfType(Of SupplierPaymentForm) skips open forms of every other type, so an
        ' OtherDepositForm holding the same log is never reused here.
        Dim myform = From c In My.Application.OpenForms.OfType(Of SupplierPaymentForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), SupplierPaymentForm)
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                ' An open SupplierPaymentForm that no tab page hosts goes to the Else branch and
                ' is shown and selected directly.
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                Dim newform As New SupplierPaymentForm With {.Status = SupplierPaymentForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Reuses or opens a CustomerPaymentForm for obj with the same steps as the supplier payment
    ''' method. Only the form type and its StatusForm.View value differ.
    ''' </summary>
    Public Shared Sub ShowViewCustomerPaymnetForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        ' Because the filter compares references, a UserLog reloaded as a new object will not find
        ' a form that was opened with an earlier instance.
        Dim myform = From c In My.Application.OpenForms.OfType(Of CustomerPaymentForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), CustomerPaymentForm)
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                Dim newform As New CustomerPaymentForm With {.Status = CustomerPaymentForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Reuses or opens a ReceivedItemsForm. The status stays loading for the whole search and show,
    ''' and is set ready at the end whichever branch ran.
    ''' </summary>
    Public Shared Sub ShowViewReceivedItemForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of ReceivedItemsForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), ReceivedItemsForm)
                ' findpage is only counted and never read, so one hosting page is enough to take
                ' the tab route.
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                Dim newform As New ReceivedItemsForm With {.Status = ReceivedItemsForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Reuses or opens a SupplierDownPaymentForm keyed on the identity of obj. When more than one
    ''' open form matches, the first one wins.
    ''' </summary>
    Public Shared Sub ShowViewSupplierDPForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of SupplierDownPaymentForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            ' A reused form keeps whatever Status it already has. Only a form built in the Else
            ' branch is set to View.
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), SupplierDownPaymentForm)
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                Dim newform As New SupplierDownPaymentForm With {.Status = SupplierDownPaymentForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Reuses or opens a CustomerDownPaymentForm for obj with the same lookup, tab check and
    ''' creation steps.
    ''' </summary>
    Public Shared Sub ShowViewCustomerDPForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of CustomerDownPaymentForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), CustomerDownPaymentForm)
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                ' The new form is tied to obj through EditedUserLog, so a later call with the same
                ' object lands in the reuse branch instead of creating a duplicate.
                Dim newform As New CustomerDownPaymentForm With {.Status = CustomerDownPaymentForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Reuses or opens a DeliveryOrderForm. Example: if the matching form sits in a tab page, both
    ''' SelectForm calls run; if it is open but not tabbed, Show and Select run instead.
    ''' </summary>
    Public Shared Sub ShowViewDeliveryOrderForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of DeliveryOrderForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), DeliveryOrderForm)
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                ' Status and EditedUserLog are assigned before ShowForm, so the form never reaches
                ' ShowForm without a log.
                Dim newform As New DeliveryOrderForm With {.Status = DeliveryOrderForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Reuses or opens a RecurringForm for obj in view mode, following the shared pattern of this
    ''' class.
    ''' </summary>
    Public Shared Sub ShowViewRecurringForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of RecurringForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), RecurringForm)
                ' The tab search compares the hosted Form by reference against the single form
                ' picked above.
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                Dim newform As New RecurringForm With {.Status = RecurringForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Reuses or opens an ItemTransferInForm. It is separate from the transfer-out method, so a
    ''' transfer-out form holding the same log is not matched here.
    ''' </summary>
    Public Shared Sub ShowViewItemTransferInForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of ItemTransferInForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), ItemTransferInForm)
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                ' Creates the view-mode ItemTransferInForm only when no open ItemTransferInForm
                ' holds obj.
                Dim newform As New ItemTransferInForm With {.Status = ItemTransferInForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Reuses or opens an ItemTransferOutForm keyed on the identity of obj.
    ''' </summary>
    Public Shared Sub ShowViewItemTransferOutForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of ItemTransferOutForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), ItemTransferOutForm)
                ' Only TabControl1 on MainForm is searched, so a form hosted anywhere else counts
                ' as not tabbed.
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                Dim newform As New ItemTransferOutForm With {.Status = ItemTransferOutForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Reuses or opens a ProductionForm for obj in view mode.
    ''' </summary>
    Public Shared Sub ShowViewProductionForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of ProductionForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), ProductionForm)
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    ' This branch uses the form's own Show and Select rather than the two
                    ' SelectForm helpers used for tabbed forms.
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                Dim newform As New ProductionForm With {.Status = ProductionForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Reuses or opens a MaterialReleaseForm. With obj Nothing the OpenForms query is never
    ''' enumerated.
    ''' </summary>
    Public Shared Sub ShowViewMaterialReleaseForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of MaterialReleaseForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), MaterialReleaseForm)
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                ' The new MaterialReleaseForm starts in View status with obj as its log.
                Dim newform As New MaterialReleaseForm With {.Status = MaterialReleaseForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Reuses or opens a MaterialResultForm by the same reference match on EditedUserLog.
    ''' </summary>
    Public Shared Sub ShowViewMaterialResultForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of MaterialResultForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                ' Only the first matching MaterialResultForm is used, and any later duplicates are
                ' left untouched.
                Dim myEditForm = TryCast(myform.ToList(0), MaterialResultForm)
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                Dim newform As New MaterialResultForm With {.Status = MaterialResultForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Reuses or opens a LotteryScheduleForm for obj, completing the set of view helpers that all
    ''' share the lookup, tab check and creation order.
    ''' </summary>
    Public Shared Sub ShowViewLotteryScheduleForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        Dim myform = From c In My.Application.OpenForms.OfType(Of LotteryScheduleForm)() Where c.EditedUserLog Is obj Select c
        If obj IsNot Nothing Then
            If myform.Count > 0 Then
                Dim myEditForm = TryCast(myform.ToList(0), LotteryScheduleForm)
                Dim findpage = From c In MainForm.TabControl1.TabPages Where TryCast(c, ITabStripPage).Form Is myEditForm Select c
                If findpage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(myEditForm)
                    BISGlobalFunction.SelectForm(myEditForm)
                Else
                    myEditForm.Show()
                    myEditForm.Select()
                End If
            Else
                ' As in every method here, Status is set to View, so the new form opens for
                ' viewing.
                Dim newform As New LotteryScheduleForm With {.Status = LotteryScheduleForm.StatusForm.View, .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(newform, Nothing)
                BISGlobalFunction.SelectForm(newform)
            End If
        End If
        ' Sets the ready status on every non-throwing path, matching the SetStatusLoading call at
        ' the start of the method.
        GlobalModule.SetStatusReady()
    End Sub

End Class
