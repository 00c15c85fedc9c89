' Opens the entry forms and list pages for journal vouchers, sales, purchases, returns and
' payments, each from a shared static routine that first checks the current user's module access
' and then the insert or view right. Every routine sets the status to loading on entry and back to
' ready on each exit, including the early exits for missing rights. The create routines look among
' the application's open forms for one of the same type still in Add status. They reuse the first
' match unless MySettings.AllowShowMultipleNewForm permits another blank form. The data routines
' keep one list page per type and reload it when it is already open.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraTabbedMdi

Partial Public Class BISGlobalFunction

#Region "Transaction"
    ''' <summary>
    ''' Opens a blank journal voucher form, or brings forward a blank one that is already open,
    ''' after the module and insert checks pass.
    ''' </summary>
    Public Shared Sub CreateNewJournalVoucher()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.JournalVoucher
        ' Module access is checked before the insert right. Both failures give the same no-access
        ' message, and each resets the status before it leaves, so the status bar never stays in
        ' the loading state.
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanInsert(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        ' The query is deferred, so Count and the later ToList each enumerate OpenForms again.
        ' Only forms still in Add status count; a voucher opened for editing never blocks a new
        ' one.
        Dim jvList = From A As JournalVoucherForm In My.Application.OpenForms.OfType(Of JournalVoucherForm)() Where A.Status = JournalVoucherForm.StatusForm.Add
        If jvList.Count > 0 Then
            ' With the setting on, a second blank voucher opens beside the existing one. For
            ' example, one Add-status voucher is open and the setting is True, so Count is 1 and a
            ' new form is still created.
            If MySettings.AllowShowMultipleNewForm Then
                Dim jvNew As New JournalVoucherForm
                jvNew.Status = JournalVoucherForm.StatusForm.Add
                ShowForm(jvNew, Nothing)
                SelectForm(jvNew)
            Else
                ' With the setting off, the first Add-status voucher in OpenForms order is reused
                ' instead of creating another.
                Dim jv As JournalVoucherForm = jvList.ToList(0)
                ' This checks whether any Add-status voucher is among the main tab control's
                ' pages. It does not check whether that page is jv, and the result decides how the
                ' reused form is brought forward.
                Dim a = From result In My.Forms.MainForm.TabControl1.TabPages Where TypeOf result Is JournalVoucherForm AndAlso CType(result, JournalVoucherForm).Status = JournalVoucherForm.StatusForm.Add
                If a.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(jv)
                    SelectForm(jv)
                Else
                    ' When no matching tab page is found, the form is shown and focused directly
                    ' rather than through the tab control.
                    jv.Show()
                    jv.Select()
                End If
            End If
        Else
            ' No Add-status voucher is open, so a fresh one is created whatever the setting.
            Dim jvNew As New JournalVoucherForm
            jvNew.Status = JournalVoucherForm.StatusForm.Add
            ShowForm(jvNew, Nothing)
            SelectForm(jvNew)
        End If


        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens a purchase entry form. When a supplier is passed, a new form prefilled with it always
    ''' opens, and the reuse rules are skipped.
    ''' </summary>
    Public Shared Sub CreateNewPurchase(Optional ByVal Supplier As Supplier = Nothing)
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.Purchase
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanInsert(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        ' A supplier-specific form is never matched against existing blank forms, so two calls
        ' with the same supplier give two forms.
        If Not Supplier Is Nothing Then
            Dim p As New PurchaseForm
            p.Supplier = Supplier
            p.Status = PurchaseForm.StatusForm.Add
            ShowForm(p, Nothing)
            SelectForm(p)
        Else
            ' Without a supplier, this follows the same Add-status reuse rules as the journal
            ' voucher routine, restricted to PurchaseForm instances.
            Dim purchaseList = From A As PurchaseForm In My.Application.OpenForms.OfType(Of PurchaseForm)() Where A.Status = PurchaseForm.StatusForm.Add
            If purchaseList.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim pNew As New PurchaseForm
                    pNew.Status = PurchaseForm.StatusForm.Add
                    ShowForm(pNew, Nothing)
                    SelectForm(pNew)
                Else
                    ' With the setting off, the first blank purchase form found is brought forward
                    ' instead of opening a second.
                    Dim p As PurchaseForm = purchaseList.ToList(0)
                    Dim a = From result In My.Forms.MainForm.TabControl1.TabPages Where TypeOf result Is PurchaseForm AndAlso CType(result, PurchaseForm).Status = PurchaseForm.StatusForm.Add
                    If a.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(p)
                        SelectForm(p)
                    Else
                        p.Show()
                        p.Select()
                    End If
                End If
            Else
                Dim pNew As New PurchaseForm
                pNew.Status = PurchaseForm.StatusForm.Add
                ShowForm(pNew, Nothing)
                SelectForm(pNew)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens a sales form. The Obj argument is untyped, and its runtime type chooses the path: a
    ''' Customer prefills a new form, a Sales record opens or reuses its recurring-sales form, and
    ''' anything else, including Nothing, follows the blank-form rules.
    ''' </summary>
    Public Shared Sub CreateNewSales(Optional Obj As Object = Nothing)
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.Sales
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanInsert(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        ' A Customer always gets a new form, even if another form for the same customer is open,
        ' and the routine exits after resetting the status.
        If TypeOf Obj Is Customer Then
            Dim p As New SalesForm
            p.Customer = Obj
            p.Status = SalesForm.StatusForm.Add
            ShowForm(p, Nothing)
            SelectForm(p)
            SetStatusReady()
            Exit Sub
        ElseIf TypeOf Obj Is Sales Then
            Dim sls As Sales = Obj
            ' Forms are matched on object identity with Is, not on equal field values. Only a form
            ' built from this same Sales instance is reused, whatever that form's status.
            Dim salesList = From A As SalesForm In My.Application.OpenForms.OfType(Of SalesForm)() Where A.RecurringSales Is sls
            If salesList.Count > 0 Then
                Dim p As SalesForm = salesList.ToList(0)
                Dim a = From result In My.Forms.MainForm.TabControl1.TabPages Where TypeOf result Is SalesForm AndAlso CType(result, SalesForm).RecurringSales Is sls
                ' As in the other routines, this checks for any tab page bound to the same
                ' recurring record and then activates the first match found in OpenForms.
                If a.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(p)
                    SelectForm(p)
                Else
                    p.Show()
                    p.Select()
                End If
                SetStatusReady()
                Exit Sub
            Else
                ' The first open of a recurring record creates an Add-status form carrying it, so
                ' later calls with the same instance find this form and reuse it.
                Dim p As New SalesForm
                p.RecurringSales = sls
                p.Status = SalesForm.StatusForm.Add
                ShowForm(p, Nothing)
                SelectForm(p)
                SetStatusReady()
                Exit Sub
            End If
        End If

        ' A Sales record does not reach this point, as both of its branches exit above. The
        ' Add-form rules below run only for Nothing or any other type.
        Dim salesList2 = From A As SalesForm In My.Application.OpenForms.OfType(Of SalesForm)() Where A.Status = SalesForm.StatusForm.Add
        ' This is the same blank-form reuse as the other create routines, reached only when Obj is
        ' neither a Customer nor a Sales record.
        If salesList2.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim pNew As New SalesForm
                pNew.Status = SalesForm.StatusForm.Add
                ShowForm(pNew, Nothing)
                SelectForm(pNew)
            Else
                Dim p As SalesForm = salesList2.ToList(0)
                Dim a = From result In My.Forms.MainForm.TabControl1.TabPages Where TypeOf result Is SalesForm AndAlso CType(result, SalesForm).Status = SalesForm.StatusForm.Add
                If a.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(p)
                    SelectForm(p)
                Else
                    p.Show()
                    p.Select()
                End If
            End If
        Else
            Dim pNew As New SalesForm
            pNew.Status = SalesForm.StatusForm.Add
            ShowForm(pNew, Nothing)
            SelectForm(pNew)
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the sales list page. It needs the view right rather than the insert right, because it
    ''' shows existing records rather than creating one.
    ''' </summary>
    Public Shared Sub DataSales()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.Sales
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanView(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' No status filter is applied here: at most one list page of this type is meant to be
        ' open, so the first one found is reused.
        Dim s = From A As SalesTabPage In My.Application.OpenForms.OfType(Of SalesTabPage)()
        If s.Count > 0 Then
            Dim sls As SalesTabPage = s.ToList(0)
            My.Forms.MainForm.TabControl1.SelectForm(sls)
            SelectForm(sls)
            ' An existing page is refreshed after it is selected, so reopening it shows records
            ' saved since it was first loaded. A newly created page gets no explicit refresh call
            ' here.
            sls.RefreshData()
        Else
            Dim sls As New SalesTabPage
            ShowForm(sls, Nothing)
            SelectForm(sls)
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the purchase list page under the view right. An open page is selected and reloaded,
    ''' otherwise a new one is shown.
    ''' </summary>
    Public Shared Sub DataPurchase()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.Purchase
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanView(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Any open PurchaseTabPage counts, and the first one in OpenForms order is the one reused.
        Dim p = From A As PurchaseTabPage In My.Application.OpenForms.OfType(Of PurchaseTabPage)()
        If p.Count > 0 Then
            Dim pur As PurchaseTabPage = p.ToList(0)
            My.Forms.MainForm.TabControl1.SelectForm(pur)
            SelectForm(pur)
            pur.RefreshData()
        Else
            Dim pur As New PurchaseTabPage
            ShowForm(pur, Nothing)
            SelectForm(pur)
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens a blank purchase return form after the module and insert checks. It reuses an open
    ''' Add-status return form unless multiple new forms are allowed.
    ''' </summary>
    Public Shared Sub CreateNewPurchaseReturn()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.PurchaseReturn
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanInsert(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        Dim purchaseReturnList = From A As PurchaseReturnForm In My.Application.OpenForms.OfType(Of PurchaseReturnForm)() Where A.Status = PurchaseReturnForm.StatusForm.Add
        If purchaseReturnList.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim prNew As New PurchaseReturnForm
                prNew.Status = PurchaseReturnForm.StatusForm.Add
                ShowForm(prNew, Nothing)
                SelectForm(prNew)
            Else
                ' With the setting off, the first Add-status return form is brought forward,
                ' either through the tab control or by showing it directly.
                Dim pr As PurchaseReturnForm = purchaseReturnList.ToList(0)
                Dim a = From result In My.Forms.MainForm.TabControl1.TabPages Where TypeOf result Is PurchaseReturnForm AndAlso CType(result, PurchaseReturnForm).Status = PurchaseReturnForm.StatusForm.Add
                If a.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(pr)
                    SelectForm(pr)
                Else
                    pr.Show()
                    pr.Select()
                End If
            End If
        Else
            Dim prNew As New PurchaseReturnForm
            prNew.Status = PurchaseReturnForm.StatusForm.Add
            ShowForm(prNew, Nothing)
            SelectForm(prNew)
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens a blank supplier payment form. It reuses an existing blank one when multiple new forms
    ''' are not allowed.
    ''' </summary>
    Public Shared Sub CreateNewSupplierPayment()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.SupplierPayment
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanInsert(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Only supplier payment forms in Add status are matched, so payments open for editing do
        ' not prevent a new entry.
        Dim supplierPayList = From A As SupplierPaymentForm In My.Application.OpenForms.OfType(Of SupplierPaymentForm)() Where A.Status = SupplierPaymentForm.StatusForm.Add
        If supplierPayList.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim spNew As New SupplierPaymentForm
                spNew.Status = SupplierPaymentForm.StatusForm.Add
                ShowForm(spNew, Nothing)
                SelectForm(spNew)
            Else
                Dim sp As SupplierPaymentForm = supplierPayList.ToList(0)
                Dim a = From result In My.Forms.MainForm.TabControl1.TabPages Where TypeOf result Is SupplierPaymentForm AndAlso CType(result, SupplierPaymentForm).Status = SupplierPaymentForm.StatusForm.Add
                If a.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(sp)
                    SelectForm(sp)
                Else
                    sp.Show()
                    sp.Select()
                End If
            End If
        Else
            Dim spNew As New SupplierPaymentForm
            spNew.Status = SupplierPaymentForm.StatusForm.Add
            ShowForm(spNew, Nothing)
            SelectForm(spNew)
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens a blank customer payment form with the same reuse rules as the supplier payment
    ''' routine.
    ''' </summary>
    Public Shared Sub CreateNewCustomerPayment()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.CustomerPayment
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanInsert(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim customerPayList = From A As CustomerPaymentForm In My.Application.OpenForms.OfType(Of CustomerPaymentForm)() Where A.Status = CustomerPaymentForm.StatusForm.Add
        If customerPayList.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim cpNew As New CustomerPaymentForm
                cpNew.Status = CustomerPaymentForm.StatusForm.Add
                ShowForm(cpNew, Nothing)
                SelectForm(cpNew)
            Else
                ' With the setting off, the first Add-status customer payment form found is reused
                ' rather than a new one being opened.
                Dim cp As CustomerPaymentForm = customerPayList.ToList(0)
                Dim a = From result In My.Forms.MainForm.TabControl1.TabPages Where TypeOf result Is CustomerPaymentForm AndAlso CType(result, CustomerPaymentForm).Status = CustomerPaymentForm.StatusForm.Add
                If a.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(cp)
                    SelectForm(cp)
                Else
                    cp.Show()
                    cp.Select()
                End If
            End If
        Else
            Dim cpNew As New CustomerPaymentForm
            cpNew.Status = CustomerPaymentForm.StatusForm.Add
            ShowForm(cpNew, Nothing)
            SelectForm(cpNew)
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens a blank sales return form. An existing Add-status one is reused unless the setting
    ''' allows several.
    ''' </summary>
    Public Shared Sub CreateNewSalesReturn()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.SalesReturn
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanInsert(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Forms in any status other than Add are ignored here, so a sales return opened for
        ' editing never counts as a blank form.
        Dim salesReturnList = From A As SalesReturnForm In My.Application.OpenForms.OfType(Of SalesReturnForm)() Where A.Status = SalesReturnForm.StatusForm.Add
        If salesReturnList.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim srNew As New SalesReturnForm
                srNew.Status = SalesReturnForm.StatusForm.Add
                ShowForm(srNew, Nothing)
                SelectForm(srNew)
            Else
                Dim sr As SalesReturnForm = salesReturnList.ToList(0)
                Dim a = From result In My.Forms.MainForm.TabControl1.TabPages Where TypeOf result Is SalesReturnForm AndAlso CType(result, SalesReturnForm).Status = SalesReturnForm.StatusForm.Add
                If a.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(sr)
                    SelectForm(sr)
                Else
                    sr.Show()
                    sr.Select()
                End If
            End If
        Else
            Dim srNew As New SalesReturnForm
            srNew.Status = SalesReturnForm.StatusForm.Add
            ShowForm(srNew, Nothing)
            SelectForm(srNew)
        End If


        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the sales return list page under the view right. The existing page is reloaded when it
    ''' is reopened.
    ''' </summary>
    Public Shared Sub DataSalesReturn()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.SalesReturn
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanView(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim sr = From A As SalesReturnTabPage In My.Application.OpenForms.OfType(Of SalesReturnTabPage)()
        If sr.Count > 0 Then
            Dim sls As SalesReturnTabPage = sr.ToList(0)
            My.Forms.MainForm.TabControl1.SelectForm(sls)
            SelectForm(sls)
            ' This refresh runs only for a page that was already open, so reopening it shows
            ' current data.
            sls.RefreshData()
        Else
            Dim sls As New SalesReturnTabPage
            ShowForm(sls, Nothing)
            SelectForm(sls)
        End If

        SetStatusReady()
    End Sub


    ''' <summary>
    ''' Opens the purchase return list page. The first open instance is selected and refreshed,
    ''' otherwise a new page is shown.
    ''' </summary>
    Public Shared Sub DataPurchaseReturn()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.PurchaseReturn
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanView(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim pr = From A As PurchaseReturnTabPage In My.Application.OpenForms.OfType(Of PurchaseReturnTabPage)()
        If pr.Count > 0 Then
            Dim pur As PurchaseReturnTabPage = pr.ToList(0)
            My.Forms.MainForm.TabControl1.SelectForm(pur)
            SelectForm(pur)
            pur.RefreshData()
        Else
            Dim pur As New PurchaseReturnTabPage
            ShowForm(pur, Nothing)
            SelectForm(pur)
        End If


        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the supplier payment list page under the view right, reusing and reloading an open
    ''' one.
    ''' </summary>
    Public Shared Sub DataSupplierPayment()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.SupplierPayment
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanView(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' The first open SupplierPaymentTabPage is the one brought forward. A new page is created
        ' only when none is open.
        Dim p = From A As SupplierPaymentTabPage In My.Application.OpenForms.OfType(Of SupplierPaymentTabPage)()
        If p.Count > 0 Then
            Dim pay As SupplierPaymentTabPage = p.ToList(0)
            My.Forms.MainForm.TabControl1.SelectForm(pay)
            SelectForm(pay)
            pay.RefreshData()
        Else
            Dim pay As New SupplierPaymentTabPage
            ShowForm(pay, Nothing)
            SelectForm(pay)
        End If


        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the customer payment list page under the view right. The single open instance is
    ''' reused and refreshed, otherwise a new page is shown.
    ''' </summary>
    Public Shared Sub DataCustomerPayment()
        SetStatusLoading()

        Dim moduleItemType As ModuleItemTypes = ModuleItemTypes.CustomerPayment
        If Not SQL.HasModule(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not SQL.CanView(moduleItemType, ObjectTypes.Header) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim p = From A As CustomerPaymentTabPage In My.Application.OpenForms.OfType(Of CustomerPaymentTabPage)()
        If p.Count > 0 Then
            Dim pay As CustomerPaymentTabPage = p.ToList(0)
            My.Forms.MainForm.TabControl1.SelectForm(pay)
            SelectForm(pay)
            ' Reloading follows selection, so the page is already in front when its data is
            ' refreshed.
            pay.RefreshData()
        Else
            Dim pay As New CustomerPaymentTabPage
            ShowForm(pay, Nothing)
            SelectForm(pay)
        End If

        SetStatusReady()
    End Sub
#End Region
End Class
