' Opens or brings forward the application's tabbed windows for order and payment histories,
' serial-number change history, purchase and sales order lists, recurring entries, accounts,
' serial-number information, advanced reports and a browser view. Each routine brackets its work
' with GlobalModule.SetStatusLoading and SetStatusReady. Existing windows are found by scanning
' My.Application.OpenForms by type, and for history lists also by the bound record. A match is
' selected in MainForm.TabControl1, passed to SelectForm and usually refreshed; otherwise a new
' window is configured and handed to ShowForm, then SelectForm.
Imports BIS.SQLProvider
Imports BIS.ERPSystem
Imports BIS.Helper
Imports ZENTAVIO.AlriVio

Partial Public Class BISGlobalFunction
    ''' <summary>
    ''' Looks for an open ListTypeTabPage bound to this exact SalesOrder instance; "Is" compares
    ''' references, so a different object loaded for the same order does not match and a second tab
    ''' opens. The filter ignores Types, so any list tab holding this instance in SalesOrder is
    ''' reused whatever list it shows.
    ''' </summary>
    Public Shared Sub DataSalesOrderHistory(ByVal SO As ZENTAVIO.SalesOrder)
        GlobalModule.SetStatusLoading()
        Dim Ex = From p In My.Application.OpenForms.OfType(Of ListTypeTabPage)()
                 Where p.SalesOrder Is SO
                 Select p

        ' Ex is a deferred query, so Count and ToList each enumerate OpenForms again; with two
        ' matching tabs, the first in OpenForms order is the one reused.
        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            ' Selection happens before RefreshData, so the reused tab is already in front while it
            ' reloads.
            frm.RefreshData()
        Else
            Dim frm As New ListTypeTabPage()
            ' The record and the list type are both set before ShowForm, so they are in place when
            ' the page is first shown.
            frm.SalesOrder = SO
            frm.Types = ListTypeTabPage.ListType.SOItemHistory
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Matches on Purchase alone, so a tab opened by DataSupplierPaymentHistory for the same
    ''' Purchase instance is also found here and refreshed instead of opening a return-history tab.
    ''' </summary>
    Public Shared Sub DataPurchaseReturnHistory(ByVal Purchase As ZENTAVIO.Purchase)
        GlobalModule.SetStatusLoading()
        Dim Ex = From p In My.Application.OpenForms.OfType(Of ListTypeTabPage)()
                 Where p.Purchase Is Purchase
                 Select p

        ' If Purchase is Nothing, the query matches any open list tab whose Purchase is also
        ' Nothing, such as a sales-order history tab.
        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New ListTypeTabPage()
            frm.Purchase = Purchase
            frm.Types = ListTypeTabPage.ListType.PurchaseReturnHistory
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Matches on Sales alone; a tab opened by DataCustomerPaymentHistory for the same Sales
    ''' instance satisfies this search too.
    ''' </summary>
    Public Shared Sub DataSalesReturnHistory(ByVal Sales As ZENTAVIO.Sales)
        GlobalModule.SetStatusLoading()
        Dim Ex = From p In My.Application.OpenForms.OfType(Of ListTypeTabPage)()
                 Where p.Sales Is Sales
                 Select p

        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New ListTypeTabPage()
            frm.Sales = Sales
            frm.Types = ListTypeTabPage.ListType.SalesReturnHistory
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same search key as DataPurchaseReturnHistory, so whichever of the two opened first for this
    ''' Purchase instance is the tab that gets reused.
    ''' </summary>
    Public Shared Sub DataSupplierPaymentHistory(ByVal Purchase As ZENTAVIO.Purchase)
        GlobalModule.SetStatusLoading()
        Dim Ex = From p In My.Application.OpenForms.OfType(Of ListTypeTabPage)()
                 Where p.Purchase Is Purchase
                 Select p

        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New ListTypeTabPage()
            frm.Purchase = Purchase
            frm.Types = ListTypeTabPage.ListType.SupplierPaymentHistory
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shares the Sales-based search with DataSalesReturnHistory; only the Types assigned to a
    ''' newly created tab differ.
    ''' </summary>
    Public Shared Sub DataCustomerPaymentHistory(ByVal Sales As ZENTAVIO.Sales)
        GlobalModule.SetStatusLoading()
        Dim Ex = From p In My.Application.OpenForms.OfType(Of ListTypeTabPage)()
                 Where p.Sales Is Sales
                 Select p

        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New ListTypeTabPage()
            frm.Sales = Sales
            frm.Types = ListTypeTabPage.ListType.CustomerPaymentHistory
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Received-item history follows the same reuse-or-create path, keyed on the ReceivedItem
    ''' reference.
    ''' </summary>
    Public Shared Sub DataRIHistory(ByVal RI As ZENTAVIO.ReceivedItem)
        GlobalModule.SetStatusLoading()
        Dim Ex = From p In My.Application.OpenForms.OfType(Of ListTypeTabPage)()
                 Where p.ReceivedItem Is RI
                 Select p

        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New ListTypeTabPage()
            frm.ReceivedItem = RI
            frm.Types = ListTypeTabPage.ListType.RIItemHistory
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Uses its own ChangeSNHistoryTabPage type, so it never collides with ListTypeTabPage tabs; no
    ''' list type is assigned.
    ''' </summary>
    Public Shared Sub DataChangeSNHistory(ByVal obj As ZENTAVIO.ProductSerialNumber)
        GlobalModule.SetStatusLoading()
        Dim Ex = From p In My.Application.OpenForms.OfType(Of ChangeSNHistoryTabPage)()
                 Where p.ProductSerialNo Is obj
                 Select p

        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New ChangeSNHistoryTabPage()
            frm.ProductSerialNo = obj
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Delivery-order history, keyed on the DeliveryOrder reference and opened with the
    ''' DOItemHistory list type.
    ''' </summary>
    Public Shared Sub DataDOHistory(ByVal Dor As ZENTAVIO.DeliveryOrder)
        GlobalModule.SetStatusLoading()
        Dim Ex = From p In My.Application.OpenForms.OfType(Of ListTypeTabPage)()
                 Where p.DeliveryOrder Is Dor
                 Select p

        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New ListTypeTabPage()
            frm.DeliveryOrder = Dor
            frm.Types = ListTypeTabPage.ListType.DOItemHistory
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Both the module check and the view-permission check must pass. On each failure the status is
    ''' reset to ready before the message is shown, so the status never stays at loading while the
    ''' message is up.
    ''' </summary>
    Public Shared Sub DataPurchaseOrder()
        GlobalModule.SetStatusLoading()
        Dim ModuleID = Query.ModuleItemTypes.PurchaseOrder
        If Not GlobalModule.SQL.HasModule(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' No filter is applied, so at most one purchase-order list is kept: any open
        ' PurchaseOrderTabPage is reused and refreshed.
        Dim Ex = From p In My.Application.OpenForms.OfType(Of PurchaseOrderTabPage)()
        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New PurchaseOrderTabPage
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Requires insert rather than view permission, because the form is opened for adding a sales
    ''' order.
    ''' </summary>
    Public Shared Sub CreateNewSalesOrder()
        GlobalModule.SetStatusLoading()
        Dim ModuleID = Query.ModuleItemTypes.SalesOrder
        If Not GlobalModule.SQL.HasModule(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanInsert(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' Forms in Delete status are excluded, so they are never reused as the entry window; forms
        ' in any other status, including ones not in Add, can be picked up.
        Dim Ex = From p In My.Application.OpenForms.OfType(Of SalesOrderForm)()
                 Where p.Status <> SalesOrderForm.StatusForm.Delete
        Dim NewForm As SalesOrderForm
        ' Three outcomes. With no eligible form, a new one in Add status opens. With one open and
        ' AllowShowMultipleNewForm on, another Add form opens beside it. With the setting off, the
        ' first eligible form is brought forward instead.
        If Ex.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                NewForm = New SalesOrderForm
                NewForm.Status = SalesOrderForm.StatusForm.Add
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            Else
                NewForm = Ex.ToList()(0)
                ' Checks whether the reused form is hosted as a page of TabControl1; the form is
                ' matched by reference against the pages cast to Object.
                Dim Ex2 = From p In MainForm.TabControl1.TabPages.Cast(Of Object)()
                          Where p Is NewForm
                          Select p
                If Ex2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(NewForm)
                    SelectForm(NewForm)
                Else
                    ' If the form is not among the tab pages, it is shown and selected as its own
                    ' window rather than through the tab control.
                    NewForm.Show()
                    NewForm.Select()
                End If
            End If
        Else
            NewForm = New SalesOrderForm
            NewForm.Status = SalesOrderForm.StatusForm.Add
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Sales-order list, using view permission and the same single-instance reuse as the
    ''' purchase-order list.
    ''' </summary>
    Public Shared Sub DataSalesOrder()
        GlobalModule.SetStatusLoading()
        Dim ModuleID = Query.ModuleItemTypes.SalesOrder
        If Not GlobalModule.SQL.HasModule(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim Ex = From p In My.Application.OpenForms.OfType(Of SalesOrderTabPage)()
        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New SalesOrderTabPage
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Recurring entry form, using insert permission and the same Delete-excluding reuse rules as
    ''' CreateNewSalesOrder.
    ''' </summary>
    Public Shared Sub CreateNewRecurring()
        GlobalModule.SetStatusLoading()
        Dim ModuleID = Query.ModuleItemTypes.Recurring
        If Not GlobalModule.SQL.HasModule(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanInsert(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim Ex = From p In My.Application.OpenForms.OfType(Of RecurringForm)()
                 Where p.Status <> RecurringForm.StatusForm.Delete
        Dim NewForm As RecurringForm
        If Ex.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                NewForm = New RecurringForm
                NewForm.Status = RecurringForm.StatusForm.Add
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            Else
                NewForm = Ex.ToList()(0)
                Dim Ex2 = From p In MainForm.TabControl1.TabPages.Cast(Of Object)()
                          Where p Is NewForm
                          Select p
                If Ex2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(NewForm)
                    SelectForm(NewForm)
                Else
                    NewForm.Show()
                    NewForm.Select()
                End If
            End If
        Else
            NewForm = New RecurringForm
            NewForm.Status = RecurringForm.StatusForm.Add
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Recurring list, opened once and refreshed when reused.
    ''' </summary>
    Public Shared Sub DataRecurring()
        GlobalModule.SetStatusLoading()
        Dim ModuleID = Query.ModuleItemTypes.Recurring
        If Not GlobalModule.SQL.HasModule(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim Ex = From p In My.Application.OpenForms.OfType(Of RecurringTabPage)()
        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New RecurringTabPage
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' No access checks. A reused form is selected but not refreshed, unlike the list pages.
    ''' </summary>
    Public Shared Sub CreateSNInformation()
        GlobalModule.SetStatusLoading()
        Dim Ex = From p In My.Application.OpenForms.OfType(Of SNInformationForm)()
        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
        Else
            Dim frm As New SNInformationForm
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Account entry form; the module and insert checks gate it before any window is searched for
    ''' or created.
    ''' </summary>
    Public Shared Sub CreateNewAccount()
        GlobalModule.SetStatusLoading()
        Dim ModuleID = Query.ModuleItemTypes.Account
        If Not GlobalModule.SQL.HasModule(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanInsert(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim ModuleID_Account = Query.ModuleItemTypes.Account
        If Not GlobalModule.SQL.HasModule(ModuleID_Account, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanInsert(ModuleID_Account, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Same reuse logic as the sales-order entry form: forms in Delete status are skipped, and
        ' AllowShowMultipleNewForm decides between opening another form and reusing one.
        Dim Ex = From p In My.Application.OpenForms.OfType(Of AccountForm)()
                 Where p.Status <> AccountForm.StatusForm.Delete
        Dim NewForm As AccountForm
        If Ex.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                NewForm = New AccountForm
                NewForm.Status = AccountForm.StatusForm.Add
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            Else
                NewForm = Ex.ToList()(0)
                Dim Ex2 = From p In MainForm.TabControl1.TabPages.Cast(Of Object)()
                          Where p Is NewForm
                          Select p
                If Ex2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(NewForm)
                    SelectForm(NewForm)
                Else
                    NewForm.Show()
                    NewForm.Select()
                End If
            End If
        Else
            NewForm = New AccountForm
            NewForm.Status = AccountForm.StatusForm.Add
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Asks for a query first, then for a date range, and only opens the report form if both are
    ''' supplied.
    ''' </summary>
    Public Shared Sub CreateNewAdvanceReport()
        GlobalModule.SetStatusLoading()
        Dim ModuleID = Query.ModuleItemTypes.AdvanceReport
        If Not GlobalModule.SQL.HasModule(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanInsert(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim QueryID As Integer = 0
        Dim frm = New QueryListTabPage
        ' QueryListTabPage runs as a modal dialog. Cancelling, or confirming without choosing a
        ' query, ends the routine with the status reset and no report form created.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If frm.QueryID.HasValue Then
                ' QueryID is Nullable here, and HasValue was just checked, so the conversion
                ' yields the chosen id; the initial 0 is never used past this point.
                QueryID = CType(frm.QueryID, Integer)
            Else
                GlobalModule.SetStatusReady()
                Exit Sub
            End If
        Else
            GlobalModule.SetStatusReady()
            Exit Sub
        End If
        ' Disposal is reached only on the success path, after the id has been copied out of the
        ' dialog.
        frm.Dispose()

        Dim Ex = From p In My.Application.OpenForms.OfType(Of AdvanceReportForm)()
                 Where p.Status <> AdvanceReportForm.StatusForm.Delete
        Dim NewForm As AdvanceReportForm
        If Ex.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                NewForm = New AdvanceReportForm
                NewForm.Status = AdvanceReportForm.StatusForm.Add
                ' The date range is requested against the chosen query and the new form's FromDate
                ' and Todate. If PromptDateFilter returns False, the form, never shown, is
                ' disposed and the routine stops.
                If Not PromptDateFilter(QueryID, NewForm.FromDate, NewForm.Todate) Then
                    NewForm.Dispose()
                    GlobalModule.SetStatusReady()
                    Exit Sub
                Else
                    NewForm.QueryID = QueryID
                End If
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            Else
                ' When an existing report form is reused, the query and date range just chosen are
                ' not applied to it. In the tab branch only the tab is selected; SelectForm is not
                ' called.
                NewForm = Ex.ToList()(0)
                Dim Ex2 = From p In MainForm.TabControl1.TabPages.Cast(Of Object)()
                          Where p Is NewForm
                          Select p
                If Ex2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(NewForm)
                Else
                    NewForm.Show()
                    NewForm.Select()
                End If
            End If
        Else
            NewForm = New AdvanceReportForm
            NewForm.Status = AdvanceReportForm.StatusForm.Add
            ' Same prompt as the multiple-form branch. QueryID is assigned only after the date
            ' filter is accepted, so a cancelled prompt leaves the new form untouched before
            ' disposal.
            If Not PromptDateFilter(QueryID, NewForm.FromDate, NewForm.Todate) Then
                NewForm.Dispose()
                GlobalModule.SetStatusReady()
                Exit Sub
            Else
                NewForm.QueryID = QueryID
            End If
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' No access check and no reuse: each call creates a new BrowserForm set to the Iklan type and
    ''' shows it directly, bypassing ShowForm and SelectForm.
    ''' </summary>
    Public Shared Sub DataIklan()
        GlobalModule.SetStatusLoading()
        Dim frm As New BrowserForm
        frm.Browser = BrowserForm.BrowserType.Iklan
        frm.Show()
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Account list, gated by the account module and view permission, reused and refreshed when an
    ''' AccountTabPage is already open.
    ''' </summary>
    Public Shared Sub DataAkun()
        GlobalModule.SetStatusLoading()
        Dim ModuleID = Query.ModuleItemTypes.Account
        If Not GlobalModule.SQL.HasModule(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, Query.ObjectTypes.[Module]) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim Ex = From p In My.Application.OpenForms.OfType(Of AccountTabPage)()
        If Ex.Count > 0 Then
            Dim frm = Ex.ToList()(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            frm.RefreshData()
        Else
            Dim frm As New AccountTabPage
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        GlobalModule.SetStatusReady()
    End Sub

End Class
