' Opens the entry and list screens for service history, item transfers, salesmen, sales,
' serial-number changes, technicians, service work orders, collectors, warehouses and rooms, each
' only after a two-step permission check through GlobalModule.SQL. Each method first sets the
' loading status, then resets it to ready on every normal exit, and resets it before any no-access
' message. The non-modal methods search My.Application.OpenForms for a form of the target type.
' They then reuse that form, bring it forward in MainForm's TabControl1, or create a new one
' through ShowForm and SelectForm. The dialog methods show a form modally and return its
' DialogResult.
Imports BIS.SQL

Partial Public Class BISGlobalFunction
    ''' <summary>
    ''' Opens a service history form in Add status, or reuses one already open. Access needs both
    ''' the module and insert right on the ServiceHistory form type; the other Add-form methods
    ''' below follow the same pattern with their own form type.
    ''' </summary>
    Shared Sub CreateNewServiceHistory()
        ' Loading status is set before the permission queries so it also covers the time spent on
        ' those checks; every branch below must reset it.
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.ServiceHistory
        ' Two checks run in order: HasModule is tried first, and CanInsert is only reached when
        ' the module exists. Both failures give the same message, so the user cannot tell which
        ' check failed.
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            ' The status is reset before the message box, so it does not stay on loading while the
            ' modal message waits for the user.
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' This is a deferred query, so it is evaluated again by Count and again by ToList.
            ' Only forms in Add status that are past initialization match, so a form opened to
            ' edit a record, or one still being built, is never reused.
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of ServiceHistoryForm)()
                Where form.Status = ServiceHistoryForm.StatusForm.Add AndAlso Not form.IsInitializing
                Select form

            ' When no matching form is open, the else branch always creates one. When one is open,
            ' the AllowShowMultipleNewForm setting decides between opening another and reusing the
            ' first.
            If ListOpen.Count > 0 Then
                ' With the setting on, a second Add form is opened beside the existing one. For
                ' example, two open Add forms plus this call leaves three.
                If ZENTAVIO.AlriVio.MySettings.AllowShowMultipleNewForm Then
                    Dim newFrm As New ServiceHistoryForm
                    newFrm.Status = ServiceHistoryForm.StatusForm.Add
                    ShowForm(newFrm, Nothing)
                    SelectForm(newFrm)
                Else
                    ' The first match in OpenForms order is reused. Any other Add forms that are
                    ' open are left untouched.
                    Dim subFrm = ListOpen.ToList(0)
                    ' Each tab page is cast to the main strip's TabPage. The query only checks
                    ' whether the reused form is hosted in one of the tabs.
                    Dim GetGroup = From tab In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object)()
                            Where DirectCast(DirectCast(tab, TabPage).Form, Object) Is subFrm
                            Select tab

                    ' A form hosted in a tab is activated by selecting its tab and then the form.
                    ' A form living outside the tabs is activated as a normal window.
                    If GetGroup.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                        SelectForm(subFrm)
                    Else
                        ' Show is called before Select so that a hidden form becomes visible
                        ' before it takes focus.
                        subFrm.Show()
                        subFrm.Select()
                    End If
                End If
            Else
                ' A new form has its Status set to Add before ShowForm. This is also what lets the
                ' OpenForms query find it on a later call.
                Dim subFrm As New ServiceHistoryForm
                subFrm.Status = ServiceHistoryForm.StatusForm.Add
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            ' This reset is only reached on the granted path, because the two denial branches
            ' already reset the status themselves.
            GlobalModule.SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Opens the item transfer-in list page. It checks CanView instead of CanInsert, because this
    ''' method only displays data. At most one such page is kept: an open one is reused and
    ''' refreshed, otherwise a new one is created.
    ''' </summary>
    Shared Sub DataItemTransferIn()
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.BarangMasuk 'Data Item Transfer In
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanView(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' No status filter applies here, so any open ItemTransferInTabPage matches, whatever
            ' state it is in.
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of ItemTransferInTabPage)()

            If ListOpen.Count > 0 Then
                Dim subFrm = ListOpen.ToList(0)
                My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                SelectForm(subFrm)
                ' A reused page calls RefreshData after it is brought forward, so it shows current
                ' data. A newly created page is not refreshed here.
                subFrm.RefreshData()
            Else
                Dim subFrm As New ItemTransferInTabPage()
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            GlobalModule.SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Shows a new salesman form modally and returns how it was closed. If either permission check
    ''' fails, no form is shown and the function ends without a Return, so the caller gets the
    ''' default DialogResult.None.
    ''' </summary>
    Shared Function CreateNewSalesmanDialog() As System.Windows.Forms.DialogResult
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Salesman 'Salesman
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' The form is created and disposed inside this method. Callers therefore only get the
            ' DialogResult, never the form.
            Dim frm As New SalesmanForm
            With frm
                .Status = SalesmanForm.StatusForm.Add
                .NextButton.Enabled = False
            End With
            ' The status is reset before ShowDialog, because ShowDialog blocks until the user
            ' closes the form. Otherwise loading would stay shown for the whole dialog.
            GlobalModule.SetStatusReady()
            Dim Result = frm.ShowDialog()
            ' Dispose is called only after the result is read. The returned value is a plain enum,
            ' so it stays valid after the form is gone.
            frm.Dispose()
            Return Result
        End If
    End Function
    ''' <summary>
    ''' The caller passes in the sales form, and this method does not set its Status. Because the
    ''' form is not disposed here, the caller still holds a live form after the dialog returns. On
    ''' denied access the function returns DialogResult.None and the form is never shown.
    ''' </summary>
    Shared Function CreateNewSalesDialog(ByRef SalesFrm As SalesForm) As System.Windows.Forms.DialogResult
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.FakturJual 'Receipt
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            With SalesFrm
                .NextButton.Enabled = False
            End With
            GlobalModule.SetStatusReady()
            ' The result of ShowDialog is returned directly. Cleanup of the form is left to
            ' whoever created it.
            Return SalesFrm.ShowDialog()
        End If
    End Function
    ''' <summary>
    ''' Works like the sales dialog, on a caller-supplied form, but also puts that form into Add
    ''' status before showing it. The form is not disposed here, and on denied access the function
    ''' returns DialogResult.None.
    ''' </summary>
    Shared Function CreateNewChangeSNDialog(ByRef ChangeSNFrm As ChangeSNForm) As System.Windows.Forms.DialogResult
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.ChangeSN 'ChangeSN
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            With ChangeSNFrm
                ' Status is set before ShowDialog, so the form is already in Add mode when it
                ' loads and is shown.
                .Status = ChangeSNForm.StatusForm.Add
                .NextButton.Enabled = False
            End With
            GlobalModule.SetStatusReady()
            Return ChangeSNFrm.ShowDialog()
        End If
    End Function
    ''' <summary>
    ''' Opens a salesman form in Add status or reuses one, after the module and insert checks. This
    ''' is the non-modal counterpart of CreateNewSalesmanDialog, and it follows the same reuse rules
    ''' as CreateNewServiceHistory.
    ''' </summary>
    Shared Sub CreateNewSalesman()
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Salesman 'Salesman
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Only SalesmanForm instances count here. A salesman opened through
            ' CreateNewSalesmanDialog also matches while its modal dialog is open, if it is in Add
            ' status and done initializing.
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of SalesmanForm)()
                Where form.Status = SalesmanForm.StatusForm.Add AndAlso Not form.IsInitializing
                Select form

            If ListOpen.Count > 0 Then
                If ZENTAVIO.AlriVio.MySettings.AllowShowMultipleNewForm Then
                    Dim newFrm As New SalesmanForm
                    newFrm.Status = SalesmanForm.StatusForm.Add
                    ShowForm(newFrm, Nothing)
                    SelectForm(newFrm)
                Else
                    Dim subFrm = ListOpen.ToList(0)
                    ' The same tab-hosting test as for service history: the reused form counts as
                    ' tabbed only if some tab page's Form is that exact instance.
                    Dim GetGroup = From tab In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object)()
                            Where DirectCast(DirectCast(tab, TabPage).Form, Object) Is subFrm
                            Select tab

                    If GetGroup.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                        SelectForm(subFrm)
                    Else
                        subFrm.Show()
                        subFrm.Select()
                    End If
                End If
            Else
                Dim subFrm As New SalesmanForm
                subFrm.Status = SalesmanForm.StatusForm.Add
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            GlobalModule.SetStatusReady()
        End If

    End Sub
    ''' <summary>
    ''' Opens a technician form in Add status or reuses an existing one. It uses the same permission
    ''' order, the same AllowShowMultipleNewForm rule and the same choice between tab and standalone
    ''' window as the other Add-form methods.
    ''' </summary>
    Shared Sub CreateNewTechnician()
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Technician 'Technician
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Technician forms being edited, or still initializing, are excluded. So with only
            ' such forms open, a new Add form is created.
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of TechnicianForm)()
                Where form.Status = TechnicianForm.StatusForm.Add AndAlso Not form.IsInitializing
                Select form

            If ListOpen.Count > 0 Then
                If ZENTAVIO.AlriVio.MySettings.AllowShowMultipleNewForm Then
                    Dim newFrm As New TechnicianForm
                    newFrm.Status = TechnicianForm.StatusForm.Add
                    ShowForm(newFrm, Nothing)
                    SelectForm(newFrm)
                Else
                    Dim subFrm = ListOpen.ToList(0)
                    Dim GetGroup = From tab In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object)()
                            Where DirectCast(DirectCast(tab, TabPage).Form, Object) Is subFrm
                            Select tab

                    If GetGroup.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                        SelectForm(subFrm)
                    Else
                        subFrm.Show()
                        subFrm.Select()
                    End If
                End If
            Else
                Dim subFrm As New TechnicianForm
                subFrm.Status = TechnicianForm.StatusForm.Add
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            GlobalModule.SetStatusReady()
        End If

    End Sub
    ''' <summary>
    ''' Opens a service work order form in Add status and can preload a ticket into it. When Ticket
    ''' is Nothing, SelectedTicket is never assigned, so a reused form keeps whatever ticket it
    ''' already had.
    ''' </summary>
    Shared Sub CreateNewServiceWorkOrder(Optional Ticket As ZENTAVIO.Ticket = Nothing)
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.ServiceWorkOrder 'Service Work Order
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Matching uses only Status and IsInitializing, not the ticket. An Add form already
            ' holding a different ticket can still be reused, and its ticket is then replaced.
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of ServiceWorkOrderForm)()
                Where form.Status = ServiceWorkOrderForm.StatusForm.Add AndAlso Not form.IsInitializing
                Select form

            If ListOpen.Count > 0 Then
                If ZENTAVIO.AlriVio.MySettings.AllowShowMultipleNewForm Then
                    Dim newFrm As New ServiceWorkOrderForm
                    newFrm.Status = ServiceWorkOrderForm.StatusForm.Add
                    ' On a new form the ticket is assigned before ShowForm, so it is already set
                    ' when the form is first shown.
                    If Ticket IsNot Nothing Then
                        newFrm.SelectedTicket = Ticket
                    End If
                    ShowForm(newFrm, Nothing)
                    SelectForm(newFrm)
                Else
                    Dim subFrm = ListOpen.ToList(0)
                    Dim GetGroup = From tab In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object)()
                            Where DirectCast(DirectCast(tab, TabPage).Form, Object) Is subFrm
                            Select tab

                    If GetGroup.Count > 0 Then
                        ' On the tabbed path the ticket is assigned before the tab and form are
                        ' selected. The form therefore already holds the new ticket when it comes
                        ' forward.
                        If Ticket IsNot Nothing Then
                            subFrm.SelectedTicket = Ticket
                        End If
                        My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                        SelectForm(subFrm)
                    Else
                        ' The ticket is applied to the reused form whether it is in a tab or shown
                        ' outside the tabs.
                        If Ticket IsNot Nothing Then
                            subFrm.SelectedTicket = Ticket
                        End If
                        subFrm.Show()
                        subFrm.Select()
                    End If
                End If
            Else
                ' Same order as the other branch: Status, then the optional ticket, then ShowForm
                ' and SelectForm.
                Dim subFrm As New ServiceWorkOrderForm
                subFrm.Status = ServiceWorkOrderForm.StatusForm.Add
                If Ticket IsNot Nothing Then
                    subFrm.SelectedTicket = Ticket
                End If
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the salesman list page, gated by CanView rather than CanInsert. An existing page is
    ''' brought forward and refreshed; otherwise one new page is created.
    ''' </summary>
    Shared Sub DataSalesman()
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Salesman 'Salesman
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanView(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Any open SalesmanTabPage matches, so repeated calls keep returning to the same page
            ' instead of stacking copies.
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of SalesmanTabPage)()

            If ListOpen.Count > 0 Then
                Dim subFrm = ListOpen.ToList(0)
                My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                SelectForm(subFrm)
                ' Refresh runs after selection, so the page is already visible when its data
                ' reloads.
                subFrm.RefreshData()
            Else
                Dim subFrm As New SalesmanTabPage
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            GlobalModule.SetStatusReady()
        End If

    End Sub
    ''' <summary>
    ''' Opens a collector form in Add status or reuses one. Access requires the Kolektor module and
    ''' insert right, and the reuse rules are the same as for the other Add forms.
    ''' </summary>
    Shared Sub CreateNewCollector()
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Kolektor 'Collector
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' For example, with one CollectorForm in Add status and the setting off, that form is
            ' focused and no new form is built.
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of CollectorForm)()
                Where form.Status = CollectorForm.StatusForm.Add AndAlso Not form.IsInitializing
                Select form

            If ListOpen.Count > 0 Then
                If ZENTAVIO.AlriVio.MySettings.AllowShowMultipleNewForm Then
                    Dim newFrm As New CollectorForm
                    newFrm.Status = CollectorForm.StatusForm.Add
                    ShowForm(newFrm, Nothing)
                    SelectForm(newFrm)
                Else
                    Dim subFrm = ListOpen.ToList(0)
                    Dim GetGroup = From tab In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object)()
                            Where DirectCast(DirectCast(tab, TabPage).Form, Object) Is subFrm
                            Select tab

                    If GetGroup.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                        SelectForm(subFrm)
                    Else
                        subFrm.Show()
                        subFrm.Select()
                    End If
                End If
            Else
                Dim subFrm As New CollectorForm
                subFrm.Status = CollectorForm.StatusForm.Add
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            GlobalModule.SetStatusReady()
        End If

    End Sub
    ''' <summary>
    ''' Opens the collector list page after the module and view checks. Unlike the other list-page
    ''' methods, an existing page is only brought forward; RefreshData is not called, so it keeps
    ''' the data it last loaded.
    ''' </summary>
    Shared Sub DataCollector()
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Kolektor 'Collector
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanView(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' This matches the first open CollectorTabPage in any state.
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of CollectorTabPage)()

            If ListOpen.Count > 0 Then
                Dim subFrm = ListOpen.ToList(0)
                My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                SelectForm(subFrm)
            Else
                Dim subFrm As New CollectorTabPage
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            GlobalModule.SetStatusReady()
        End If

    End Sub
    ''' <summary>
    ''' Shows a new warehouse form modally in Add status and returns its DialogResult. On denied
    ''' access, nothing is shown and DialogResult.None is returned.
    ''' </summary>
    Shared Function CreateNewWarehouseDialog() As System.Windows.Forms.DialogResult
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Gudang 'Warehouse
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            Dim frm As New WarehouseForm
            With frm
                .Status = WarehouseForm.StatusForm.Add
                .NextButton.Enabled = False
            End With
            GlobalModule.SetStatusReady()
            ' The form is disposed right after the dialog closes, so the caller only sees the
            ' result.
            Dim Result = frm.ShowDialog()
            frm.Dispose()
            Return Result
        End If
    End Function
    ''' <summary>
    ''' Opens a warehouse form in Add status or reuses an existing one, after the Gudang module and
    ''' insert checks. Reuse, tab selection and standalone-window handling work as in the other
    ''' Add-form methods.
    ''' </summary>
    Shared Sub CreateNewWarehouse()
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Gudang 'Warehouse
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' A warehouse form still open from CreateNewWarehouseDialog can match this query while
            ' its dialog is showing.
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of WarehouseForm)()
                Where form.Status = WarehouseForm.StatusForm.Add AndAlso Not form.IsInitializing
                Select form

            If ListOpen.Count > 0 Then
                If ZENTAVIO.AlriVio.MySettings.AllowShowMultipleNewForm Then
                    Dim newFrm As New WarehouseForm
                    newFrm.Status = WarehouseForm.StatusForm.Add
                    ShowForm(newFrm, Nothing)
                    SelectForm(newFrm)
                Else
                    Dim subFrm = ListOpen.ToList(0)
                    Dim GetGroup = From tab In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object)()
                            Where DirectCast(DirectCast(tab, TabPage).Form, Object) Is subFrm
                            Select tab

                    If GetGroup.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                        SelectForm(subFrm)
                    Else
                        subFrm.Show()
                        subFrm.Select()
                    End If
                End If
            Else
                Dim subFrm As New WarehouseForm
                subFrm.Status = WarehouseForm.StatusForm.Add
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            GlobalModule.SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Opens a room form in Add status or reuses one. Access requires the Rooms module and insert
    ''' right, the same as the other Add-form methods.
    ''' </summary>
    Shared Sub CreateNewRooms()
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Rooms
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Only RoomForm instances in Add status that have finished initializing are candidates
            ' for reuse.
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of RoomForm)()
                Where form.Status = RoomForm.StatusForm.Add AndAlso Not form.IsInitializing
                Select form

            If ListOpen.Count > 0 Then
                If ZENTAVIO.AlriVio.MySettings.AllowShowMultipleNewForm Then
                    Dim newFrm As New RoomForm
                    newFrm.Status = RoomForm.StatusForm.Add
                    ShowForm(newFrm, Nothing)
                    SelectForm(newFrm)
                Else
                    Dim subFrm = ListOpen.ToList(0)
                    Dim GetGroup = From tab In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object)()
                            Where DirectCast(DirectCast(tab, TabPage).Form, Object) Is subFrm
                            Select tab

                    If GetGroup.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                        SelectForm(subFrm)
                    Else
                        subFrm.Show()
                        subFrm.Select()
                    End If
                End If
            Else
                Dim subFrm As New RoomForm
                subFrm.Status = RoomForm.StatusForm.Add
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            GlobalModule.SetStatusReady()
        End If

    End Sub
    ''' <summary>
    ''' Opens the room list page after the Rooms module and view checks. An existing page is reused
    ''' and refreshed, otherwise a new one is created.
    ''' </summary>
    Shared Sub DataRoom()
        GlobalModule.SetStatusLoading()
        Dim iType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Rooms
        If Not GlobalModule.SQL.HasModule(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanView(iType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            Dim ListOpen = From form In My.Application.OpenForms.OfType(Of RoomTabPage)()

            If ListOpen.Count > 0 Then
                Dim subFrm = ListOpen.ToList(0)
                My.Forms.MainForm.TabControl1.SelectForm(subFrm)
                SelectForm(subFrm)
                ' A reused page reloads its data here, so records added through CreateNewRooms
                ' since it was opened can appear.
                subFrm.RefreshData()
            Else
                Dim subFrm As New RoomTabPage
                ShowForm(subFrm, Nothing)
                SelectForm(subFrm)
            End If
            GlobalModule.SetStatusReady()
        End If

    End Sub
End Class
