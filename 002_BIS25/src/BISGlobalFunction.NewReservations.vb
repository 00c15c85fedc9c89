' Opens the add and list screens for several modules inside the main window, each only after SQL
' confirms the user has the module and the matching insert or view permission. Add-screen methods
' look through My.Application.OpenForms for a form of their type already in Add status, then
' either open another one or bring back the existing one, depending on
' MySettings.AllowShowMultipleNewForm. List-screen methods keep a single tab page per type and
' reuse it whenever one is open. CloseTicket differs from the rest: it turns a ticket object or
' data row into a Ticket, marks it closed and adds a delete and an insert to SQL. Every method
' brackets its work between SetStatusLoading and SetStatusReady, including the no-access exits.
Imports DevExpress.XtraBars.Ribbon
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports BIS.GlobalModule


Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Gates on the Ticket module and insert right, then shows a TicketForm in Add status, either a
    ''' fresh one or an existing blank one, according to MySettings.AllowShowMultipleNewForm.
    ''' </summary>
    Public Shared Sub CreateTicket()
        ' The loading status is cleared by SetStatusReady on each exit path below, so any new
        ' early Exit Sub must call SetStatusReady first or the status stays on loading.
        Call SetStatusLoading()
        ' The module check runs before the permission check, and both failures end the same way:
        ' status reset, ShowNoAccess, exit.
        If SQL.HasModule(Query.ModuleItemTypes.Ticket) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanInsert(Query.ModuleItemTypes.Ticket) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If


        ' Only forms in Add status count, so an open TicketForm editing an existing ticket never
        ' stops a new blank one from opening. The query is deferred and is evaluated again by
        ' Count and by ToList below.
        Dim TicketDataFormsList = From tc In My.Application.OpenForms.OfType(Of TicketForm)() Where tc.Status = TicketForm.StatusForm.Add
        If TicketDataFormsList.Count > 0 Then
            ' With the setting on, an existing blank form is ignored and another is created. For
            ' example, two open Add forms plus this call gives three.
            If MySettings.AllowShowMultipleNewForm = True Then
                Dim rf1 As New TicketForm
                rf1.Status = TicketForm.StatusForm.Add
                ShowForm(rf1, Nothing)
                SelectForm(rf1)
            Else
                ' The first matching open form is reused. If several exist because the setting was
                ' on earlier, the others are left untouched.
                Dim rf1 = TicketDataFormsList.ToList(0)
                ' Compares by reference to find out whether the form is hosted as a page of
                ' TabControl1 or is a standalone window.
                Dim TicketTabList = From tc In MainForm.TabControl1.TabPages Where tc Is rf1
                If TicketTabList.Count > 0 Then
                    MainForm.TabControl1.SelectForm(rf1)
                    SelectForm(rf1)
                Else
                    ' The form is not in the tab control, so it is shown and focused as its own
                    ' window instead of being selected as a tab.
                    rf1.Show()
                    rf1.Select()
                End If
            End If
        Else
            ' No blank TicketForm is open. Status is set to Add before ShowForm, so the form is
            ' already in add mode when it is hosted.
            Dim rf1 As New TicketForm
            rf1.Status = TicketForm.StatusForm.Add
            ShowForm(rf1, Nothing)
            SelectForm(rf1)

        End If

        Call SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as CreateTicket, applied to BrandForm and the Brand module: permission gate, then
    ''' reuse of or creation of a form in Add status.
    ''' </summary>
    Public Shared Sub CreateNewBrand()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.Brand) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanInsert(Query.ModuleItemTypes.Brand) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If


        ' Brand forms opened for editing are excluded, so only a blank Add-mode form can be
        ' reused.
        Dim BrandDataFormsList = From tc In My.Application.OpenForms.OfType(Of BrandForm)() Where tc.Status = BrandForm.StatusForm.Add
        If BrandDataFormsList.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                Dim rf1 As New BrandForm
                rf1.Status = BrandForm.StatusForm.Add
                ShowForm(rf1, Nothing)
                SelectForm(rf1)
            Else
                Dim rf1 = BrandDataFormsList.ToList(0)
                ' A reused form that is not a page of TabControl1 falls through to Show and Select
                ' as a separate window.
                Dim BrandTabList = From tc In MainForm.TabControl1.TabPages Where tc Is rf1
                If BrandTabList.Count > 0 Then
                    MainForm.TabControl1.SelectForm(rf1)
                    SelectForm(rf1)
                Else
                    rf1.Show()
                    rf1.Select()
                End If
            End If
        Else
            Dim rf1 As New BrandForm
            rf1.Status = BrandForm.StatusForm.Add
            ShowForm(rf1, Nothing)
            SelectForm(rf1)

        End If

        Call SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same add-form flow for JobTypeForm, gated by the JobType module and its insert permission.
    ''' </summary>
    Public Shared Sub CreateNewJobType()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.JobType) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanInsert(Query.ModuleItemTypes.JobType) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If


        ' The deferred query is enumerated twice, once by Count and once by ToList, so it reflects
        ' the open forms at each moment.
        Dim JobTypeDataFormsList = From tc In My.Application.OpenForms.OfType(Of JobTypeForm)() Where tc.Status = JobTypeForm.StatusForm.Add
        If JobTypeDataFormsList.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                Dim rf1 As New JobTypeForm
                rf1.Status = JobTypeForm.StatusForm.Add
                ShowForm(rf1, Nothing)
                SelectForm(rf1)
            Else
                Dim rf1 = JobTypeDataFormsList.ToList(0)
                Dim JobTypeTabList = From tc In MainForm.TabControl1.TabPages Where tc Is rf1
                If JobTypeTabList.Count > 0 Then
                    MainForm.TabControl1.SelectForm(rf1)
                    SelectForm(rf1)
                Else
                    rf1.Show()
                    rf1.Select()
                End If
            End If
        Else
            Dim rf1 As New JobTypeForm
            rf1.Status = JobTypeForm.StatusForm.Add
            ShowForm(rf1, Nothing)
            SelectForm(rf1)

        End If

        Call SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same add-form flow for TechnicianFieldReportForm under the TechnicianFieldReport module.
    ''' </summary>
    Public Shared Sub CreateNewTechnicianFieldReport()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.TechnicianFieldReport) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanInsert(Query.ModuleItemTypes.TechnicianFieldReport) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If


        Dim TechnicianFieldReportDataFormsList = From tc In My.Application.OpenForms.OfType(Of TechnicianFieldReportForm)() Where tc.Status = TechnicianFieldReportForm.StatusForm.Add
        If TechnicianFieldReportDataFormsList.Count > 0 Then
            ' The setting is read only when a blank report form already exists. With none open, a
            ' new one is always created in the Else branch.
            If MySettings.AllowShowMultipleNewForm = True Then
                Dim rf1 As New TechnicianFieldReportForm
                rf1.Status = TechnicianFieldReportForm.StatusForm.Add
                ShowForm(rf1, Nothing)
                SelectForm(rf1)
            Else
                Dim rf1 = TechnicianFieldReportDataFormsList.ToList(0)
                Dim TechnicianFieldReportTabList = From tc In MainForm.TabControl1.TabPages Where tc Is rf1
                If TechnicianFieldReportTabList.Count > 0 Then
                    MainForm.TabControl1.SelectForm(rf1)
                    SelectForm(rf1)
                Else
                    rf1.Show()
                    rf1.Select()
                End If
            End If
        Else
            Dim rf1 As New TechnicianFieldReportForm
            rf1.Status = TechnicianFieldReportForm.StatusForm.Add
            ShowForm(rf1, Nothing)
            SelectForm(rf1)

        End If

        Call SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same add-form flow for AttributeForm, gated by insert rights on the Attribute module.
    ''' </summary>
    Public Shared Sub CreateNewAttribute()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.Attribute) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanInsert(Query.ModuleItemTypes.Attribute) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If


        Dim AttributeDataFormsList = From tc In My.Application.OpenForms.OfType(Of AttributeForm)() Where tc.Status = AttributeForm.StatusForm.Add
        If AttributeDataFormsList.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                Dim rf1 As New AttributeForm
                rf1.Status = AttributeForm.StatusForm.Add
                ShowForm(rf1, Nothing)
                SelectForm(rf1)
            Else
                Dim rf1 = AttributeDataFormsList.ToList(0)
                Dim AttributeTabList = From tc In MainForm.TabControl1.TabPages Where tc Is rf1
                If AttributeTabList.Count > 0 Then
                    MainForm.TabControl1.SelectForm(rf1)
                    SelectForm(rf1)
                Else
                    rf1.Show()
                    rf1.Select()
                End If
            End If
        Else
            Dim rf1 As New AttributeForm
            rf1.Status = AttributeForm.StatusForm.Add
            ShowForm(rf1, Nothing)
            SelectForm(rf1)

        End If

        Call SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the Attribute list page. It requires view rather than insert permission and keeps one
    ''' AttributeTabPage without consulting AllowShowMultipleNewForm.
    ''' </summary>
    Public Shared Sub DaftarAttribute()
        Call SetStatusLoading()
        ' Uses the same Attribute module as CreateNewAttribute, but the second check is CanView,
        ' so a user may see the list without being able to add.
        If SQL.HasModule(Query.ModuleItemTypes.Attribute) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanView(Query.ModuleItemTypes.Attribute) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If

        Dim AttributeTabPageList = From tc In My.Application.OpenForms.OfType(Of AttributeTabPage)
        ' No status filter here. Any open AttributeTabPage is reused, and the first one found is
        ' selected in TabControl1 and activated.
        If AttributeTabPageList.Count > 0 Then
            Dim AttributeTabPage As AttributeTabPage = AttributeTabPageList.ToList(0)
            MainForm.TabControl1.SelectForm(AttributeTabPage)
            SelectForm(AttributeTabPage)


        Else

            ' A new page is created only when none is open. ShowForm hosts it and SelectForm
            ' brings it to the front.
            Dim AttributeTabPage As New AttributeTabPage()
            ShowForm(AttributeTabPage, Nothing)
            SelectForm(AttributeTabPage)


        End If
        Call SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same add-form flow for TableReservationForm under the TableReservation module.
    ''' </summary>
    Public Shared Sub CreateNewTableReservation()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.TableReservation) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanInsert(Query.ModuleItemTypes.TableReservation) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If


        Dim TableReservationDataFormsList = From tc In My.Application.OpenForms.OfType(Of TableReservationForm)() Where tc.Status = TableReservationForm.StatusForm.Add
        ' Example: one blank reservation form open with the setting off leads to that form's tab
        ' being selected, and no second form is created.
        If TableReservationDataFormsList.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                Dim rf1 As New TableReservationForm
                rf1.Status = TableReservationForm.StatusForm.Add
                ShowForm(rf1, Nothing)
                SelectForm(rf1)
            Else
                Dim rf1 = TableReservationDataFormsList.ToList(0)
                Dim TableReservationTabList = From tc In MainForm.TabControl1.TabPages Where tc Is rf1
                If TableReservationTabList.Count > 0 Then
                    MainForm.TabControl1.SelectForm(rf1)
                    SelectForm(rf1)
                Else
                    rf1.Show()
                    rf1.Select()
                End If
            End If
        Else
            Dim rf1 As New TableReservationForm
            rf1.Status = TableReservationForm.StatusForm.Add
            ShowForm(rf1, Nothing)
            SelectForm(rf1)

        End If

        Call SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same add-form flow for RoomReservationForm, gated by the RoomReservation module and its
    ''' insert right.
    ''' </summary>
    Public Shared Sub CreateNewRoomReservation()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.RoomReservation) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanInsert(Query.ModuleItemTypes.RoomReservation) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If


        Dim RoomReservationDataFormsList = From tc In My.Application.OpenForms.OfType(Of RoomReservationForm)() Where tc.Status = RoomReservationForm.StatusForm.Add
        ' Room reservation forms in edit status are ignored, so opening one never blocks a new
        ' blank reservation.
        If RoomReservationDataFormsList.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                Dim rf1 As New RoomReservationForm
                rf1.Status = RoomReservationForm.StatusForm.Add
                ShowForm(rf1, Nothing)
                SelectForm(rf1)
            Else
                Dim rf1 = RoomReservationDataFormsList.ToList(0)
                Dim RoomReservationTabList = From tc In MainForm.TabControl1.TabPages Where tc Is rf1
                If RoomReservationTabList.Count > 0 Then
                    MainForm.TabControl1.SelectForm(rf1)
                    SelectForm(rf1)
                Else
                    rf1.Show()
                    rf1.Select()
                End If
            End If
        Else
            Dim rf1 As New RoomReservationForm
            rf1.Status = RoomReservationForm.StatusForm.Add
            ShowForm(rf1, Nothing)
            SelectForm(rf1)

        End If

        Call SetStatusReady()
    End Sub

    ''' <summary>
    ''' Marks a ticket as closed. The ticket is taken from a Ticket object, a DataRowView or a
    ''' DataRow. Any other type, or Nothing, leaves Item as Nothing, and only the status is toggled.
    ''' </summary>
    Public Shared Sub CloseTicket(dr As Object)
        Call SetStatusLoading()
        Dim Item As Ticket = Nothing
        If TypeOf dr Is Ticket Then
            Item = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' A DataRowView is unwrapped to its underlying Row before conversion, so grid rows and
            ' plain rows take the same path.
            Item = SQL.ConvertToObject(Of Ticket)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            Item = SQL.ConvertToObject(Of Ticket)(dr)
        End If
        If Item IsNot Nothing Then
            ' The status change is made on the object before it is added to SQL, so the inserted
            ' record carries the Closed status.
            Item.TicketStatusNo = EnumTicketStatus.Closed
            ' The delete for this TicketNo is added before the insert of the updated object, so
            ' the stored ticket is replaced by the closed version rather than duplicated.
            SQL.AddDeleteQuery(DbTable.Ticket, DbColumns.TicketNo, Item.TicketNo)
            SQL.AddInsertTransactionObject(Item)
        End If
        Call SetStatusReady()
    End Sub
    ''' <summary>
    ''' Add-form flow for RequestInfoForm. Note that the permission gate uses the POSRequest module,
    ''' not a module named after the form.
    ''' </summary>
    Public Shared Sub CreateNewPOSRequestInfo()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.POSRequest) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanInsert(Query.ModuleItemTypes.POSRequest) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If


        ' Only RequestInfoForm instances in Add status are candidates for reuse.
        Dim RequestInfoDataFormsList = From tc In My.Application.OpenForms.OfType(Of RequestInfoForm)() Where tc.Status = RequestInfoForm.StatusForm.Add
        If RequestInfoDataFormsList.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                Dim rf1 As New RequestInfoForm
                rf1.Status = RequestInfoForm.StatusForm.Add
                ShowForm(rf1, Nothing)
                SelectForm(rf1)
            Else
                Dim rf1 = RequestInfoDataFormsList.ToList(0)
                Dim RequestInfoTabList = From tc In MainForm.TabControl1.TabPages Where tc Is rf1
                If RequestInfoTabList.Count > 0 Then
                    MainForm.TabControl1.SelectForm(rf1)
                    SelectForm(rf1)
                Else
                    rf1.Show()
                    rf1.Select()
                End If
            End If
        Else
            Dim rf1 As New RequestInfoForm
            rf1.Status = RequestInfoForm.StatusForm.Add
            ShowForm(rf1, Nothing)
            SelectForm(rf1)

        End If

        Call SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens the request list page. It needs the POSRequest module and view permission, and at most
    ''' one RequestInfoTabPage is reused.
    ''' </summary>
    Public Shared Sub DataRequestInfo()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.POSRequest) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanView(Query.ModuleItemTypes.POSRequest) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If

        Dim POSRequestTabPageList = From tc In My.Application.OpenForms.OfType(Of RequestInfoTabPage)
        ' The first open RequestInfoTabPage found is selected, and no new page is made while one
        ' exists.
        If POSRequestTabPageList.Count > 0 Then
            Dim POSRequestTabPage As RequestInfoTabPage = POSRequestTabPageList.ToList(0)
            MainForm.TabControl1.SelectForm(POSRequestTabPage)
            SelectForm(POSRequestTabPage)


        Else

            Dim POSRequestTabPage As New RequestInfoTabPage()
            ShowForm(POSRequestTabPage, Nothing)
            SelectForm(POSRequestTabPage)


        End If
        Call SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the Loker list page with one instance, gated by view permission on the Loker module.
    ''' </summary>
    Public Shared Sub DataLoker()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.Loker) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanView(Query.ModuleItemTypes.Loker) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If

        Dim LokerTabPageList = From tc In My.Application.OpenForms.OfType(Of LokerTabPage)
        ' Reuses the first open LokerTabPage, selecting it in TabControl1 and then activating it.
        If LokerTabPageList.Count > 0 Then
            Dim LokerTabPage As LokerTabPage = LokerTabPageList.ToList(0)
            MainForm.TabControl1.SelectForm(LokerTabPage)
            SelectForm(LokerTabPage)

        Else

            Dim LokerTabPage As New LokerTabPage()
            ShowForm(LokerTabPage, Nothing)
            SelectForm(LokerTabPage)


        End If
        Call SetStatusReady()
    End Sub


    ''' <summary>
    ''' Opens the feedback list page, gated by the FeedbackRating module and its view right.
    ''' </summary>
    Public Shared Sub DataFeedback()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.FeedbackRating) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanView(Query.ModuleItemTypes.FeedbackRating) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If

        Dim FeedbackTabPageList = From tc In My.Application.OpenForms.OfType(Of FeedbackTabPage)
        ' An existing FeedbackTabPage is brought forward instead of opening a duplicate.
        If FeedbackTabPageList.Count > 0 Then
            Dim FeedbackPageTab As FeedbackTabPage = FeedbackTabPageList.ToList(0)
            MainForm.TabControl1.SelectForm(FeedbackPageTab)
            SelectForm(FeedbackPageTab)


        Else

            Dim FeedbackPageTab As New FeedbackTabPage()
            ShowForm(FeedbackPageTab, Nothing)
            SelectForm(FeedbackPageTab)


        End If
        Call SetStatusReady()
    End Sub


    ''' <summary>
    ''' Opens the LokerStatusTabpage list. Access is checked against the POSAtm module, not the
    ''' Loker module used by DataLoker.
    ''' </summary>
    Public Shared Sub DataStatusLoker()
        Call SetStatusLoading()
        If SQL.HasModule(Query.ModuleItemTypes.POSAtm) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanView(Query.ModuleItemTypes.POSAtm) = False Then
            Call SetStatusReady()
            ShowNoAccess()
            Exit Sub
        End If

        Dim LokerStatusTabpageList = From tc In My.Application.OpenForms.OfType(Of LokerStatusTabpage)
        ' Only one LokerStatusTabpage is kept. The first open one is selected, otherwise a new one
        ' is created and hosted.
        If LokerStatusTabpageList.Count > 0 Then
            Dim LokerStatusTabpageTab As LokerStatusTabpage = LokerStatusTabpageList.ToList(0)
            MainForm.TabControl1.SelectForm(LokerStatusTabpageTab)
            SelectForm(LokerStatusTabpageTab)

        Else

            Dim LokerStatusTabpageTab As New LokerStatusTabpage()
            ShowForm(LokerStatusTabpageTab, Nothing)
            SelectForm(LokerStatusTabpageTab)


        End If
        ' Reached only after either the reuse or the create branch. The permission-failure paths
        ' reset the status themselves before exiting.
        Call SetStatusReady()
    End Sub
End Class
