' Opens the entry and list screens for requisition, reconciliation, sales quotation, item
' transfer, receiving and shipping transactions through static methods on the partial
' BISGlobalFunction class. Each method puts the application status into loading, runs permission
' checks through GlobalModule.SQL, then either reuses an open form or builds a new one and passes
' it to ShowForm and SelectForm, and finally sets the status back to ready. The CreateNew methods
' match only open forms whose Status is Add and consult MySettings.AllowShowMultipleNewForm. The
' Data methods reuse the first open list page of their type and refresh it. A failed check
' restores the ready status, shows the no-access message and leaves without touching any form.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Utility
Imports ZENTAVIO.AlriVio.Query

Partial Public Class BISGlobalFunction

#Region "Form Transaction"

    ''' <summary>
    ''' Opens a blank requisition entry form. HasModule is tested before CanInsert, so a user
    ''' lacking the module never reaches the insert test, and either false result ends the call with
    ''' the same no-access message.
    ''' </summary>
    Public Shared Sub CreateNewPurchaseRequisition()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.PurchaseRequisition
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            ' Each early exit resets the status itself, because nothing else in this method sets
            ' it back once loading has been set.
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Only forms already in Add mode match, so a requisition form showing any other status
        ' never blocks a new one and is never reused here. The query is deferred: Count and the
        ' later ToList each scan OpenForms again.
        Dim getForm = From closed In My.Application.OpenForms.OfType(Of PurchaseRequisitionForm)() Where closed.Status = PurchaseRequisitionForm.StatusForm.Add Select closed

        If getForm.Count > 0 Then
            ' With the setting on, another Add form is created even though one exists. With it
            ' off, the existing one is brought forward. Example: two Add forms open and the
            ' setting off gives no new form, and the first form in OpenForms order is the one
            ' shown.
            If MySettings.AllowShowMultipleNewForm Then
                Dim frm As New PurchaseRequisitionForm
                frm.Status = PurchaseRequisitionForm.StatusForm.Add
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = getForm.ToList()(0)
                ' Is compares by reference, so this tests whether the form object itself is hosted
                ' as a page of the main tab control rather than open as a separate window.
                Dim tabPage = From tp In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tp Is frm Select tp
                If tabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    ' The form is not among the tab pages, so it is activated as an ordinary
                    ' window instead of through the tab control.
                    frm.Show()
                    frm.Select()
                End If
            End If
        Else
            Dim frm As New PurchaseRequisitionForm
            ' Status is set before ShowForm so the form opens in Add mode, and a later call of
            ' this method then finds it through the Add filter above.
            frm.Status = PurchaseRequisitionForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        ' This line is reached on every path that did not exit early, including the reuse paths
        ' that create nothing.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or revisits the requisition list. The second gate here is CanView, not CanInsert, so
    ''' view rights alone are enough to open the list.
    ''' </summary>
    Public Shared Sub DataPurchaseRequisition()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.PurchaseRequisition
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanView(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' List pages get no Status filter and the multiple-form setting is not read, so an open
        ' page is always reused and this method never opens a second one while one exists.
        Dim getForm = From closed In My.Application.OpenForms.OfType(Of PurchaseRequisitionTabPage)() Select closed

        If getForm.Count > 0 Then
            Dim frm = getForm.ToList()(0)
            ' Unlike the entry paths, this goes straight to TabControl1.SelectForm without first
            ' checking that the page is one of the tab pages.
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            ' RefreshData runs only on a reused page, after it is selected, so going back to the
            ' list reloads it. A newly built page gets no RefreshData call from here.
            frm.RefreshData()
        Else
            Dim frm As New PurchaseRequisitionTabPage
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    Public Shared Sub CreateNewReconciled()
        GlobalModule.SetStatusLoading()

        ' This is the only permission test before a ReconciledForm opens: one HasOtherModule call
        ' for Rekonsiliasi, and no CanInsert call.
        If Not GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.Rekonsiliasi, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Apart from the permission test, the lookup, reuse and creation steps are the same as in
        ' the other entry methods, matching only ReconciledForm instances in Add mode.
        Dim getForm = From closed In My.Application.OpenForms.OfType(Of ReconciledForm)() Where closed.Status = ReconciledForm.StatusForm.Add Select closed

        If getForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frm As New ReconciledForm
                frm.Status = ReconciledForm.StatusForm.Add
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = getForm.ToList()(0)
                Dim tabPage = From tp In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tp Is frm Select tp
                If tabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            End If
        Else
            Dim frm As New ReconciledForm
            frm.Status = ReconciledForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the requisition entry method. SalesQuotation is the module
    ''' checked for both existence and insert rights, and SalesQuotationForm is the type matched and
    ''' created.
    ''' </summary>
    Public Shared Sub CreateNewSalesQuotation()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.SalesQuotation
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim getForm = From closed In My.Application.OpenForms.OfType(Of SalesQuotationForm)() Where closed.Status = SalesQuotationForm.StatusForm.Add Select closed

        If getForm.Count > 0 Then
            ' Example: one quotation form in Add mode is open and the setting is on, so a second
            ' Add form is built and selected, and both stay open.
            If MySettings.AllowShowMultipleNewForm Then
                Dim frm As New SalesQuotationForm
                frm.Status = SalesQuotationForm.StatusForm.Add
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = getForm.ToList()(0)
                Dim tabPage = From tp In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tp Is frm Select tp
                If tabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            End If
        Else
            Dim frm As New SalesQuotationForm
            frm.Status = SalesQuotationForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or revisits the quotation list. It needs the SalesQuotation module plus view rights,
    ''' and insert rights are not tested.
    ''' </summary>
    Public Shared Sub DataSalesQuotation()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.SalesQuotation
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanView(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim getForm = From closed In My.Application.OpenForms.OfType(Of SalesQuotationTabPage)() Select closed

        ' If an open quotation page exists, the first one is selected and then refreshed, and no
        ' new page is built.
        If getForm.Count > 0 Then
            Dim frm = getForm.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New SalesQuotationTabPage
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens a blank outgoing transfer form after the ItemTransferOut module and insert checks.
    ''' Only ItemTransferOutForm instances in Add mode count as existing forms.
    ''' </summary>
    Public Shared Sub CreateNewItemTransferOut()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.ItemTransferOut
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim getForm = From closed In My.Application.OpenForms.OfType(Of ItemTransferOutForm)() Where closed.Status = ItemTransferOutForm.StatusForm.Add Select closed

        If getForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frm As New ItemTransferOutForm
                frm.Status = ItemTransferOutForm.StatusForm.Add
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = getForm.ToList()(0)
                ' The same tab membership test as in the other entry methods decides between tab
                ' selection and plain window activation.
                Dim tabPage = From tp In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tp Is frm Select tp
                If tabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            End If
        Else
            Dim frm As New ItemTransferOutForm
            frm.Status = ItemTransferOutForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or revisits the outgoing transfer list, gated by the ItemTransferOut module and view
    ''' rights, and refreshes a page it reuses.
    ''' </summary>
    Public Shared Sub DataItemTransferOut()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.ItemTransferOut
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanView(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim getForm = From closed In My.Application.OpenForms.OfType(Of ItemTransferOutTabPage)() Select closed

        If getForm.Count > 0 Then
            Dim frm = getForm.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New ItemTransferOutTabPage
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens a blank incoming transfer form after the ItemTransferIn module and insert checks, with
    ''' the same reuse rules as the other entry methods.
    ''' </summary>
    Public Shared Sub CreateNewItemTransferIn()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.ItemTransferIn
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim getForm = From closed In My.Application.OpenForms.OfType(Of ItemTransferInForm)() Where closed.Status = ItemTransferInForm.StatusForm.Add Select closed

        If getForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frm As New ItemTransferInForm
                frm.Status = ItemTransferInForm.StatusForm.Add
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = getForm.ToList()(0)
                Dim tabPage = From tp In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tp Is frm Select tp
                If tabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            End If
        Else
            Dim frm As New ItemTransferInForm
            frm.Status = ItemTransferInForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens a blank receiving form after the Receiving module and insert checks. Only
    ''' ReceivingForm instances in Add mode are matched.
    ''' </summary>
    Public Shared Sub CreateNewReceiving()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.Receiving
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim getForm = From closed In My.Application.OpenForms.OfType(Of ReceivingForm)() Where closed.Status = ReceivingForm.StatusForm.Add Select closed

        If getForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frm As New ReceivingForm
                frm.Status = ReceivingForm.StatusForm.Add
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = getForm.ToList()(0)
                Dim tabPage = From tp In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tp Is frm Select tp
                If tabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            End If
        Else
            Dim frm As New ReceivingForm
            frm.Status = ReceivingForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Checks the same Receiving module and insert right as CreateNewReceiving, so one grant allows
    ''' both forms. It matches only ReceivingForm2 instances, so an open ReceivingForm in Add mode
    ''' does not count as an existing form here, and the reverse also holds.
    ''' </summary>
    Public Shared Sub CreateNewReceiving2()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.Receiving
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' The OfType filter keeps the two receiving form types apart, so each type has its own
        ' single Add form when multiple new forms are not allowed.
        Dim getForm = From closed In My.Application.OpenForms.OfType(Of ReceivingForm2)() Where closed.Status = ReceivingForm2.StatusForm.Add Select closed

        If getForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frm As New ReceivingForm2
                frm.Status = ReceivingForm2.StatusForm.Add
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = getForm.ToList()(0)
                Dim tabPage = From tp In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tp Is frm Select tp
                If tabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            End If
        Else
            Dim frm As New ReceivingForm2
            frm.Status = ReceivingForm2.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens a blank shipping form after the Shipping module and insert checks. Only ShippingForm
    ''' instances in Add mode are matched.
    ''' </summary>
    Public Shared Sub CreateNewShipping()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.Shipping
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim getForm = From closed In My.Application.OpenForms.OfType(Of ShippingForm)() Where closed.Status = ShippingForm.StatusForm.Add Select closed

        If getForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frm As New ShippingForm
                frm.Status = ShippingForm.StatusForm.Add
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = getForm.ToList()(0)
                Dim tabPage = From tp In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tp Is frm Select tp
                If tabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            End If
        Else
            Dim frm As New ShippingForm
            frm.Status = ShippingForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Uses the same Shipping module and insert right as CreateNewShipping but looks only at
    ''' ShippingForm2 instances, so an open ShippingForm in Add mode neither blocks nor is reused by
    ''' this method.
    ''' </summary>
    Public Shared Sub CreateNewShipping2()
        GlobalModule.SetStatusLoading()

        Dim checkModuleID As ModuleItemTypes = ModuleItemTypes.Shipping
        If Not GlobalModule.SQL.HasModule(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(checkModuleID, ObjectTypes.Transaction) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim getForm = From closed In My.Application.OpenForms.OfType(Of ShippingForm2)() Where closed.Status = ShippingForm2.StatusForm.Add Select closed

        If getForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frm As New ShippingForm2
                frm.Status = ShippingForm2.StatusForm.Add
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = getForm.ToList()(0)
                Dim tabPage = From tp In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tp Is frm Select tp
                If tabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            End If
        Else
            ' Reached when no ShippingForm2 is in Add mode. The new form gets its Add status
            ' before it is shown and selected.
            Dim frm As New ShippingForm2
            frm.Status = ShippingForm2.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        ' The status returns to ready only after the form has been shown or selected, so it stays
        ' in loading for the whole form opening.
        GlobalModule.SetStatusReady()
    End Sub

#End Region

End Class
