' Opens the application's list, report and entry screens as tabs of the main window, and creates
' new customer and prospective customer records through modal dialogs. Each routine sets the
' status to loading, checks with GlobalModule.SQL that the user has the module and the needed
' right, and shows the no-access message if not. When access is granted, it searches
' My.Application.OpenForms for a form of the wanted type and brings the first match forward
' instead of opening a duplicate. Only when no match exists does it build a new form and pass it
' to ShowForm and SelectForm. The status is set back to ready on every path through each routine.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Partial Public Class BISGlobalFunction


#Region "ReportingMod"

  ''' <summary>
  ''' Has no module or permission check. It opens the report tab, or reuses the one already open and
  ''' reloads its data.
  ''' </summary>
  Public Shared Sub ShowReportForm()
    GlobalModule.SetStatusLoading()
    ' OfType matches any open ReportTabPage however it is hosted. The query is lazy and is
    ' enumerated again by both Count and ToList.
    Dim BISReportForm = My.Application.OpenForms.OfType(Of ReportTabPage)()
    If BISReportForm.Count() > 0 Then
      ' Only the first open form in OpenForms order is reused. Any other matches are left alone.
      Dim selected = BISReportForm.ToList()(0)
      MainForm.TabControl1.SelectForm(selected)
      SelectForm(selected)
      ' RefreshData runs only on the reuse path, so choosing this entry again reloads an open
      ' report instead of showing its earlier results.
      selected.RefreshData()
    Else
      Dim frm As New ReportTabPage
      ShowForm(frm, Nothing)
      SelectForm(frm)
    End If
    GlobalModule.SetStatusReady()
  End Sub

#End Region

#Region "Accounting"

  ''' <summary>
  ''' Shows the account history page in Balancing mode. Like the report routine, it has no
  ''' permission check.
  ''' </summary>
  Public Shared Sub ShowUnbalanceJournal()
    GlobalModule.SetStatusLoading()

    ' Filtering by HistoryType lets a Balancing page and an AccountBalancing page from
    ' ShowUnbalanceAccount stay open together, and each routine reuses only its own kind.
    Dim BISJournalForm = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(x) x.HistoryType = AccountHistoryTabPage.HistoryTypes.Balancing)
    If BISJournalForm.Count() > 0 Then
      Dim selected = BISJournalForm.ToList()(0)
      MainForm.TabControl1.SelectForm(selected)
      SelectForm(selected)
      selected.RefreshData()
    Else
      Dim frm As New AccountHistoryTabPage
      ' HistoryType is set before ShowForm so the page is shown in Balancing mode, and the Where
      ' filter above finds it on the next call.
      frm.HistoryType = AccountHistoryTabPage.HistoryTypes.Balancing
      ShowForm(frm, Nothing)
      SelectForm(frm)
    End If
    GlobalModule.SetStatusReady()
  End Sub

  ''' <summary>
  ''' Same flow as ShowUnbalanceJournal, but for AccountBalancing mode. Its tab is kept separate
  ''' from the Balancing one.
  ''' </summary>
  Public Shared Sub ShowUnbalanceAccount()
    GlobalModule.SetStatusLoading()

    Dim BISJournalForm = My.Application.OpenForms.OfType(Of AccountHistoryTabPage).Where(Function(x) x.HistoryType = AccountHistoryTabPage.HistoryTypes.AccountBalancing)
    If BISJournalForm.Count() > 0 Then
      Dim selected = BISJournalForm.ToList()(0)
      MainForm.TabControl1.SelectForm(selected)
      SelectForm(selected)
      selected.RefreshData()
    Else
      Dim frm As New AccountHistoryTabPage
      ' Set before ShowForm so the filter in this routine matches the new page on the next call.
      frm.HistoryType = AccountHistoryTabPage.HistoryTypes.AccountBalancing
      ShowForm(frm, Nothing)
      SelectForm(frm)
    End If
    GlobalModule.SetStatusReady()
  End Sub

#End Region

#Region "Delivery Order"

  ''' <summary>
  ''' Opens a delivery order entry form in Add mode. Whether an existing Add form is reused depends
  ''' on MySettings.AllowShowMultipleNewForm.
  ''' </summary>
  Public Shared Sub CreateNewDeliveryOrder()
    GlobalModule.SetStatusLoading()
    Dim Mdl As ModuleItemTypes = ModuleItemTypes.DeliveryOrder

    ' HasModule is checked before CanInsert, and both failures give the same message. The status
    ' is reset before the modal message box so the app does not stay in loading state while the
    ' box waits.
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanInsert(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      ' Only forms in Add status count. Forms open on existing orders never block or get reused
      ' for a new entry. The Select with CType passes each form through unchanged.
      Dim BISSalesmanAttendenceForm = My.Application.OpenForms.OfType(Of DeliveryOrderForm).Where(Function(x) x.Status = DeliveryOrderForm.StatusForm.Add).Select(Function(x) CType(x, DeliveryOrderForm))

      If BISSalesmanAttendenceForm.Count > 0 Then
        ' For example, with one Add form open: if the setting is True, a second Add form is
        ' opened. If it is False, the existing one is brought forward.
        If MySettings.AllowShowMultipleNewForm Then
          Dim frm As New DeliveryOrderForm With {.Status = DeliveryOrderForm.StatusForm.Add}
          ShowForm(frm, Nothing)
          SelectForm(frm)
        Else
          ' With several Add forms open, the first one in OpenForms order is reused.
          Dim frm As DeliveryOrderForm = BISSalesmanAttendenceForm.ToList()(0)

          ' Checks by reference whether the reused form is one of the main window's tab pages.
          Dim MdiChildOpen = From frmx In
                             MainForm.TabControl1.TabPages().Cast(Of Object)()
                             Where frmx Is frm
                             Select frmx

          If MdiChildOpen.Count > 0 Then
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
          Else
            ' A form that is open but not among the tab pages is shown and focused directly
            ' instead of through the tab control.
            frm.Show()
            frm.Select()
          End If
        End If
      Else
        Dim frm As New DeliveryOrderForm With {.Status = DeliveryOrderForm.StatusForm.Add}
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      ' Reached only in the access-granted branch. The two no-access branches reset the status
      ' before showing their message.
      GlobalModule.SetStatusReady()
    End If
  End Sub

  ''' <summary>
  ''' Opens or reuses the delivery order list. It needs CanView rather than CanInsert.
  ''' </summary>
  Public Shared Sub DataDeliveryOrder()
    GlobalModule.SetStatusLoading()

    Dim Mdl As ModuleItemTypes = ModuleItemTypes.DeliveryOrder
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanView(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BISInventoryForm = My.Application.OpenForms.OfType(Of DeliveryOrderTabPage)()

      If BISInventoryForm.Count() > 0 Then
        Dim selected = BISInventoryForm.ToList()(0)
        MainForm.TabControl1.SelectForm(selected)
        SelectForm(selected)
        ' The open list is refreshed on reuse, just like the report and balancing pages.
        selected.RefreshData()
      Else
        Dim frm As New DeliveryOrderTabPage()
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

#End Region

#Region "Serial Number"
  ''' <summary>
  ''' Opens or reuses the serial number list under the SerialNumber module with view rights. The
  ''' page is refreshed when reused.
  ''' </summary>
  Public Shared Sub DataSN()
    GlobalModule.SetStatusLoading()

    Dim Mdl As ModuleItemTypes = ModuleItemTypes.SerialNumber
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanView(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BISInventoryForm = My.Application.OpenForms.OfType(Of ProductSerialNumberTabPage)()

      If BISInventoryForm.Count() > 0 Then
        Dim selected = BISInventoryForm.ToList()(0)
        MainForm.TabControl1.SelectForm(selected)
        SelectForm(selected)
        selected.RefreshData()
      Else
        Dim frm As New ProductSerialNumberTabPage()
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

#End Region

#Region "Customer"

  ''' <summary>
  ''' Creates a customer through a modal CustomerForm and returns the saved object. It returns
  ''' Nothing when access is denied or the dialog is not confirmed, so callers must handle Nothing.
  ''' </summary>
  Public Shared Function CreateNewCustomerDialog() As ZENTAVIO.Customer
    GlobalModule.SetStatusLoading()
    Dim Mdl As ModuleItemTypes = ModuleItemTypes.Customer
    ' Each no-access branch returns Nothing right after the message, so the form is never built.
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
      Return Nothing
    ElseIf Not GlobalModule.SQL.CanInsert(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
      Return Nothing
    Else
      Dim frm As New CustomerForm With {.Status = CustomerForm.StatusForm.Add}
      ' NextButton is disabled for this one-record dialog.
      frm.NextButton.Enabled = False
      ' The status is reset before ShowDialog because that call blocks until the user closes the
      ' dialog.
      GlobalModule.SetStatusReady()
      ' Only DialogResult.OK returns EditedObject. Cancel, closing the window and any other result
      ' give Nothing.
      If frm.ShowDialog = DialogResult.OK Then
        frm.Dispose()
        Return frm.EditedObject
      Else
        frm.Dispose()
        Return Nothing
      End If
    End If
  End Function

  ''' <summary>
  ''' Non-modal counterpart of CreateNewCustomerDialog. It opens or reuses a CustomerForm in Add
  ''' mode as a tab and returns nothing.
  ''' </summary>
  Public Shared Sub CreateNewCustomer()
    GlobalModule.SetStatusLoading()
    Dim Mdl As ModuleItemTypes = ModuleItemTypes.Customer
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanInsert(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else
      ' Only customer forms in Add status are candidates. Forms editing existing customers are
      ' ignored.
      Dim BISAccountForm = My.Application.OpenForms.OfType(Of CustomerForm).Where(Function(x) x.Status = CustomerForm.StatusForm.Add).Select(Function(x) CType(x, CustomerForm))

      If BISAccountForm.Count() > 0 Then
        ' MySettings.AllowShowMultipleNewForm decides between opening another Add form and reusing
        ' the first one found.
        If MySettings.AllowShowMultipleNewForm Then
          Dim frm As New CustomerForm With {.Status = CustomerForm.StatusForm.Add}
          ShowForm(frm, Nothing)
          SelectForm(frm)
        Else
          Dim frm As CustomerForm = BISAccountForm.ToList()(0)

          ' Reference check that the chosen form is hosted among the main tab control's pages.
          Dim MdiChildOpen = From frmx In
                               MainForm.TabControl1.TabPages().Cast(Of Object)()
                               Where frmx Is frm
                               Select frmx
          If MdiChildOpen.Count() > 0 Then
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
          Else
            ' Fallback for an Add form that is open outside the tab pages: it is shown and focused
            ' as a plain form.
            frm.Show()
            frm.Select()
          End If
        End If
      Else
        Dim frm As New CustomerForm With {.Status = CustomerForm.StatusForm.Add}
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

  ''' <summary>
  ''' Opens or reuses the customer list with view rights. Unlike the delivery order and serial
  ''' number lists, a reused page is only selected and not refreshed.
  ''' </summary>
  Public Shared Sub DataCustomer()
    GlobalModule.SetStatusLoading()

    Dim Mdl As ModuleItemTypes = ModuleItemTypes.Customer
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanView(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BISCustomerForm = My.Application.OpenForms.OfType(Of CustomerTabPage)()

      If BISCustomerForm.Count() > 0 Then
        Dim selected = BISCustomerForm.ToList()(0)
        MainForm.TabControl1.SelectForm(selected)
        SelectForm(selected)
      Else
        Dim frm As New CustomerTabPage
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

#End Region

#Region "Prospective Customer"

  ''' <summary>
  ''' Same flow as CreateNewCustomerDialog, but for ProspectiveCustomerForm under the
  ''' ProspectiveCustomer module. It returns the edited object on OK and Nothing otherwise.
  ''' </summary>
  Public Shared Function CreateNewProspectiveCustomerDialog() As ZENTAVIO.ProspectiveCustomer
    GlobalModule.SetStatusLoading()
    Dim Mdl As ModuleItemTypes = ModuleItemTypes.ProspectiveCustomer
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
      Return Nothing
    ElseIf Not GlobalModule.SQL.CanInsert(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
      Return Nothing
    Else
      Dim frm As New ProspectiveCustomerForm With {.Status = ProspectiveCustomerForm.StatusForm.Add}
      ' NextButton is disabled, as in the customer dialog.
      frm.NextButton.Enabled = False
      GlobalModule.SetStatusReady()
      ' ShowDialog blocks until the form closes. Any result other than OK returns Nothing.
      If frm.ShowDialog = DialogResult.OK Then
        frm.Dispose()
        Return frm.EditedObject
      Else
        frm.Dispose()
        Return Nothing
      End If
    End If
  End Function

  ''' <summary>
  ''' Opens a prospective customer entry form in Add mode. It follows the same reuse rules as
  ''' CreateNewCustomer, driven by AllowShowMultipleNewForm.
  ''' </summary>
  Public Shared Sub CreateNewProspectiveCustomer()
    GlobalModule.SetStatusLoading()
    Dim Mdl As ModuleItemTypes = ModuleItemTypes.ProspectiveCustomer
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanInsert(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else
      ' Only forms in Add status are matched, so forms on existing prospects are never reused
      ' here.
      Dim BISAccountForm = My.Application.OpenForms.OfType(Of ProspectiveCustomerForm).Where(Function(x) x.Status = ProspectiveCustomerForm.StatusForm.Add).Select(Function(x) CType(x, ProspectiveCustomerForm))

      If BISAccountForm.Count() > 0 Then
        If MySettings.AllowShowMultipleNewForm Then
          Dim frm As New ProspectiveCustomerForm With {.Status = ProspectiveCustomerForm.StatusForm.Add}
          ShowForm(frm, Nothing)
          SelectForm(frm)
        Else
          Dim frm As ProspectiveCustomerForm = BISAccountForm.ToList()(0)

          ' Reference comparison against the tab pages decides between selecting the tab and
          ' showing the form directly.
          Dim MdiChildOpen = From frmx In
                               MainForm.TabControl1.TabPages().Cast(Of Object)()
                               Where frmx Is frm
                               Select frmx
          If MdiChildOpen.Count() > 0 Then
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
          Else
            frm.Show()
            frm.Select()
          End If
        End If
      Else
        Dim frm As New ProspectiveCustomerForm With {.Status = ProspectiveCustomerForm.StatusForm.Add}
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

  ''' <summary>
  ''' Opens or reuses the prospective customer list. A reused page is selected without a refresh.
  ''' </summary>
  Public Shared Sub DataProspectiveCustomer()
    GlobalModule.SetStatusLoading()

    Dim Mdl As ModuleItemTypes = ModuleItemTypes.ProspectiveCustomer
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanView(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BISProspectiveCustomerForm = My.Application.OpenForms.OfType(Of ProspectiveCustomerTabPage)()

      If BISProspectiveCustomerForm.Count() > 0 Then
        Dim selected = BISProspectiveCustomerForm.ToList()(0)
        MainForm.TabControl1.SelectForm(selected)
        SelectForm(selected)
      Else
        Dim frm As New ProspectiveCustomerTabPage
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

#End Region

#Region "SalesmanAttendence"
  ''' <summary>
  ''' Opens a salesman attendance entry form in Add mode, using the same insert check and reuse
  ''' rules as the other Create routines.
  ''' </summary>
  Public Shared Sub CreateNewSalesmanAttendence()
    GlobalModule.SetStatusLoading()
    Dim Mdl As ModuleItemTypes = ModuleItemTypes.SalesmanAttendence
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanInsert(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BISSalesmanAttendenceForm = My.Application.OpenForms.OfType(Of SalesmanAttendencesForm).Where(Function(x) x.Status = SalesmanAttendencesForm.StatusForm.Add).Select(Function(x) CType(x, SalesmanAttendencesForm))

      ' An Add-mode form already open either blocks a duplicate or, if the setting allows it, is
      ' followed by another new form.
      If BISSalesmanAttendenceForm.Count > 0 Then
        If MySettings.AllowShowMultipleNewForm Then
          Dim frm As New SalesmanAttendencesForm With {.Status = SalesmanAttendencesForm.StatusForm.Add}
          ShowForm(frm, Nothing)
          SelectForm(frm)
        Else
          Dim frm As SalesmanAttendencesForm = BISSalesmanAttendenceForm.ToList()(0)

          Dim MdiChildOpen = From frmx In
                             MainForm.TabControl1.TabPages().Cast(Of Object)()
                             Where frmx Is frm
                             Select frmx

          ' If the reused form is not among the tab pages, it is shown and focused on its own.
          If MdiChildOpen.Count > 0 Then
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
          Else
            frm.Show()
            frm.Select()
          End If
        End If
      Else
        Dim frm As New SalesmanAttendencesForm With {.Status = SalesmanAttendencesForm.StatusForm.Add}
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

  ''' <summary>
  ''' Opens or reuses the salesman attendance list with view rights. There is no refresh on reuse.
  ''' </summary>
  Public Shared Sub DataSalesmanAttendence()
    GlobalModule.SetStatusLoading()

    Dim Mdl As ModuleItemTypes = ModuleItemTypes.SalesmanAttendence
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanView(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BISInventoryForm = My.Application.OpenForms.OfType(Of SalesmanAttendencesTabPage)()

      If BISInventoryForm.Count() > 0 Then
        Dim selected = BISInventoryForm.ToList()(0)
        MainForm.TabControl1.SelectForm(selected)
        SelectForm(selected)
      Else
        Dim frm As New SalesmanAttendencesTabPage()
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

#End Region

#Region "Reject Reason"

  ''' <summary>
  ''' Opens or reuses the reject reason list under the RejectReason module. Reuse selects the page
  ''' without reloading it.
  ''' </summary>
  Public Shared Sub DataRejectReason()
    GlobalModule.SetStatusLoading()

    Dim Mdl As ModuleItemTypes = ModuleItemTypes.RejectReason
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanView(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BISBOMForm = My.Application.OpenForms.OfType(Of RejectReasonTabPage)()

      If BISBOMForm.Count() > 0 Then
        Dim selected = BISBOMForm.ToList()(0)
        MainForm.TabControl1.SelectForm(selected)
        SelectForm(selected)
      Else
        Dim frm As New RejectReasonTabPage()
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

#End Region

#Region "Job Type"

  ''' <summary>
  ''' Opens or reuses the JobTypeTabPage under the JobType module with view rights. There is no
  ''' refresh on reuse.
  ''' </summary>
  Public Shared Sub DaftarJobType()
    GlobalModule.SetStatusLoading()

    Dim Mdl As ModuleItemTypes = ModuleItemTypes.JobType
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanView(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BISJobTypeForm = My.Application.OpenForms.OfType(Of JobTypeTabPage)()

      If BISJobTypeForm.Count() > 0 Then
        Dim selected = BISJobTypeForm.ToList()(0)
        MainForm.TabControl1.SelectForm(selected)
        SelectForm(selected)
      Else
        Dim frm As New JobTypeTabPage()
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

#End Region

#Region "Queue"

  ''' <summary>
  ''' Opens or reuses the QueueTabPage under the Queue module with view rights. An open page is only
  ''' selected.
  ''' </summary>
  Public Shared Sub DaftarAntrian()
    GlobalModule.SetStatusLoading()

    Dim Mdl As ModuleItemTypes = ModuleItemTypes.Queue
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanView(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BISQueueForm = My.Application.OpenForms.OfType(Of QueueTabPage)()

      If BISQueueForm.Count() > 0 Then
        Dim selected = BISQueueForm.ToList()(0)
        MainForm.TabControl1.SelectForm(selected)
        SelectForm(selected)
      Else
        Dim frm As New QueueTabPage()
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

#End Region

#Region "Technician Type"
  ''' <summary>
  ''' Opens or reuses the TechnicianTypeTabPage with view rights on the TechnicianType module. An
  ''' open page is only selected.
  ''' </summary>
  Public Shared Sub DaftarTechnicianType()
    GlobalModule.SetStatusLoading()

    Dim Mdl As ModuleItemTypes = ModuleItemTypes.TechnicianType
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanView(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BIsTechnicianTypeForm = My.Application.OpenForms.OfType(Of TechnicianTypeTabPage)()

      If BIsTechnicianTypeForm.Count() > 0 Then
        Dim selected = BIsTechnicianTypeForm.ToList()(0)
        MainForm.TabControl1.SelectForm(selected)
        SelectForm(selected)
      Else
        Dim frm As New TechnicianTypeTabPage()
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

#End Region


#Region "Technician"
  ''' <summary>
  ''' Opens or reuses the TechnicianTabPage with view rights on the Technician module. An existing
  ''' page is selected without a reload.
  ''' </summary>
  Public Shared Sub DataTechnician()
    GlobalModule.SetStatusLoading()

    Dim Mdl As ModuleItemTypes = ModuleItemTypes.Technician
    If Not GlobalModule.SQL.HasModule(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    ElseIf Not GlobalModule.SQL.CanView(Mdl, Query.ObjectTypes.Form) Then
      GlobalModule.SetStatusReady()
      MessageBox.ShowNoAccess()
    Else

      Dim BIsTechnicianForm = My.Application.OpenForms.OfType(Of TechnicianTabPage)()

      If BIsTechnicianForm.Count() > 0 Then
        Dim selected = BIsTechnicianForm.ToList()(0)
        MainForm.TabControl1.SelectForm(selected)
        SelectForm(selected)
      Else
        Dim frm As New TechnicianTabPage()
        ShowForm(frm, Nothing)
        SelectForm(frm)
      End If
      GlobalModule.SetStatusReady()
    End If
  End Sub

#End Region

End Class
