' Opens or reuses the application's entry and list windows, and most entry points first check
' GlobalModule.SQL permissions before touching any form. Each method calls
' GlobalModule.SetStatusLoading first and reaches SetStatusReady on every path shown, including
' the early exits taken when access is refused. Open windows are found by scanning
' My.Application.OpenForms by type, sometimes with a filter. In the create methods,
' MySettings.AllowShowMultipleNewForm decides whether another blank form is opened or the first
' match is brought forward. A reused form is activated through MainForm.TabControl1.SelectForm
' when it sits in that control's TabPages, otherwise through its own Show and Select, while a new
' form goes through ShowForm and then SelectForm.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraCharts
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraEditors
Imports System.Data
Imports System.Data.Linq
Imports DevExpress.PivotGridData

Partial Public Class BISGlobalFunction
    ''' <summary>
    ''' Opens a SupplierTypeForm in View status for the given UserLog, reusing an open one whose
    ''' EditedUserLog equals obj instead of opening a duplicate. A Nothing argument opens nothing
    ''' but still resets the status to ready.
    ''' </summary>
    Public Shared Sub ShowViewSupplierTypeForm(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' Matching relies on UserLog's Equals, so two forms count as the same record only as
            ' far as that method says. The LINQ query is deferred and runs again on Count and on
            ' ToList.
            Dim forms = From WinForm In My.Application.OpenForms.OfType(Of SupplierTypeForm) Where WinForm.EditedUserLog.Equals(obj) Select WinForm

            If forms.Count > 0 Then
                Dim existingForm As SupplierTypeForm = forms.ToList(0)
                ' The Is test compares references against each tab page, which tells whether the
                ' form is hosted inside MainForm.TabControl1 or stands as its own window. The two
                ' cases need different activation calls.
                Dim TabPage = From Tab In MainForm.TabControl1.TabPages Where Tab Is existingForm Select Tab
                If TabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(existingForm)
                    SelectForm(existingForm)
                Else
                    ' The form is not among the tab pages, so it is shown and focused as a
                    ' separate window instead.
                    existingForm.Show()
                    existingForm.Select()
                End If
            Else
                Dim newForm As New SupplierTypeForm
                ' Status and EditedUserLog are assigned before ShowForm, so the form already holds
                ' both values when it is handed over for display.
                newForm.Status = SupplierTypeForm.StatusForm.View
                newForm.EditedUserLog = obj
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Keeps a single CustomerMembershipForm, which requires the CustomerMembership other-module
    ''' right. An open instance is always reselected, since no AllowShowMultipleNewForm check
    ''' applies here.
    ''' </summary>
    Public Shared Sub ShowCustomerMembership()
        GlobalModule.SetStatusLoading()
        If GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.CustomerMembership, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            Dim forms = From WinForm In My.Application.OpenForms.OfType(Of CustomerMembershipForm)

            If forms.Count > 0 Then
                ' The first open instance goes straight to TabControl1.SelectForm, with no check
                ' that it is one of the tab pages.
                Dim TabPage = forms.ToList(0)
                MainForm.TabControl1.SelectForm(TabPage)
                SelectForm(TabPage)
            Else
                Dim newForm As New CustomerMembershipForm
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Modal variant of CreateNewRegion that shows a RegionForm in Add status with ShowDialog and
    ''' returns the DialogResult the user closed it with.
    ''' </summary>
    Public Shared Function CreateNewRegionDialog() As DialogResult
        GlobalModule.SetStatusLoading()

        Const moduleItem As ModuleItemTypes = ModuleItemTypes.Region
        If GlobalModule.SQL.HasModule(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            ' Exit Function without a value returns the default of the DialogResult enum,
            ' DialogResult.None, so callers see None when access is refused.
            Exit Function
        End If

        ' Both checks must pass: HasModule for the Region module and CanInsert for adding to it.
        ' If either one fails, the same no-access message is shown.
        If GlobalModule.SQL.CanInsert(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Function
        End If

        Dim NewForm As New RegionForm
        NewForm.Status = RegionForm.StatusForm.Add
        ' The dialog disables NextButton, which the non-modal CreateNewRegion leaves as it is.
        NewForm.NextButton.Enabled = False
        ' The status is reset before ShowDialog because ShowDialog blocks until the user closes
        ' the form.
        GlobalModule.SetStatusReady()
        Dim result = NewForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' its result has been captured.
        NewForm.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' Opens a non-modal RegionForm in Add status after the Region HasModule and CanInsert checks
    ''' pass.
    ''' </summary>
    Public Shared Sub CreateNewRegion()
        GlobalModule.SetStatusLoading()

        Const moduleItem As ModuleItemTypes = ModuleItemTypes.Region
        If GlobalModule.SQL.HasModule(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanInsert(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Candidates are open RegionForms with a non-null EditedUserLog whose XID is 0. AndAlso
        ' short-circuits, so forms without an EditedUserLog are skipped before XID is read.
        Dim forms = From WinForm In My.Application.OpenForms.OfType(Of RegionForm) Where Not WinForm.EditedUserLog Is Nothing AndAlso WinForm.EditedUserLog.XID = 0 Select WinForm
        Dim newForm As RegionForm

        If forms.Count > 0 Then
            ' With the flag True, another blank form opens even though a match exists. With it
            ' False, the match is reused: for example, if two matching forms are open, ToList(0)
            ' takes the first in OpenForms order and no new form is created.
            If MySettings.AllowShowMultipleNewForm = True Then
                newForm = New RegionForm
                newForm.Status = RegionForm.StatusForm.Add
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            Else
                newForm = forms.ToList(0)
                Dim TabPage = From Tab In MainForm.TabControl1.TabPages Where Tab Is newForm Select Tab
                If TabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(newForm)
                    SelectForm(newForm)
                Else
                    newForm.Show()
                    newForm.Select()
                End If
            End If
        Else
            newForm = New RegionForm
            newForm.Status = RegionForm.StatusForm.Add
            ShowForm(newForm, Nothing)
            SelectForm(newForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Modal variant that returns the dialog's EditedObject only when the dialog ends with
    ''' DialogResult.OK. It returns Nothing on Cancel or any other result, and also when either
    ''' permission check fails.
    ''' </summary>
    Public Shared Function CreateNewTechnicianTypeDialog() As TechnicianType
        GlobalModule.SetStatusLoading()

        Const moduleItem As ModuleItemTypes = ModuleItemTypes.TechnicianType
        If GlobalModule.SQL.HasModule(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return Nothing
        End If

        If GlobalModule.SQL.CanInsert(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return Nothing
        End If

        Dim newForm As New TechnicianTypeForm
        newForm.Status = TechnicianTypeForm.StatusForm.Add
        newForm.NextButton.Enabled = False
        GlobalModule.SetStatusReady()

        If newForm.ShowDialog = DialogResult.OK Then
            newForm.Dispose()
            Return newForm.EditedObject
        Else
            newForm.Dispose()
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Follows the same open-or-reuse flow as CreateNewRegion, applied to TechnicianTypeForm under
    ''' the TechnicianType module rights.
    ''' </summary>
    Public Shared Sub CreateNewTechnicianType()
        GlobalModule.SetStatusLoading()

        Const moduleItem As ModuleItemTypes = ModuleItemTypes.TechnicianType
        If GlobalModule.SQL.HasModule(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanInsert(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim forms = From WinForm In My.Application.OpenForms.OfType(Of TechnicianTypeForm) Where Not WinForm.EditedUserLog Is Nothing AndAlso WinForm.EditedUserLog.XID = 0 Select WinForm
        Dim newForm As TechnicianTypeForm

        If forms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                newForm = New TechnicianTypeForm
                newForm.Status = TechnicianTypeForm.StatusForm.Add
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            Else
                newForm = forms.ToList(0)
                Dim TabPage = From Tab In MainForm.TabControl1.TabPages Where Tab Is newForm Select Tab
                If TabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(newForm)
                    SelectForm(newForm)
                Else
                    newForm.Show()
                    newForm.Select()
                End If
            End If
        Else
            newForm = New TechnicianTypeForm
            newForm.Status = TechnicianTypeForm.StatusForm.Add
            ShowForm(newForm, Nothing)
            SelectForm(newForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same flow for SMSForm under the SMS module rights.
    ''' </summary>
    Public Shared Sub CreateNewSMS()
        GlobalModule.SetStatusLoading()
        Const moduleItem As ModuleItemTypes = ModuleItemTypes.SMS
        If GlobalModule.SQL.HasModule(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanInsert(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An existing blank form is recognized by Status = Add rather than by EditedUserLog's XID,
        ' so any SMSForm currently in Add status counts as a match.
        Dim forms = From WinForm In My.Application.OpenForms.OfType(Of SMSForm) Where WinForm.Status = SMSForm.StatusForm.Add Select WinForm
        Dim newForm As SMSForm

        If forms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                newForm = New SMSForm
                newForm.Status = SMSForm.StatusForm.Add
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            Else
                newForm = forms.ToList(0)
                Dim TabPage = From Tab In MainForm.TabControl1.TabPages Where Tab Is newForm Select Tab
                If TabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(newForm)
                    SelectForm(newForm)
                Else
                    newForm.Show()
                    newForm.Select()
                End If
            End If
        Else
            newForm = New SMSForm
            newForm.Status = SMSForm.StatusForm.Add
            ShowForm(newForm, Nothing)
            SelectForm(newForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Mirrors CreateNewSMS for SMSNotepadForm and checks the same SMS module rights.
    ''' </summary>
    Public Shared Sub CreateNewSMSWithNotepad()
        GlobalModule.SetStatusLoading()
        Const moduleItem As ModuleItemTypes = ModuleItemTypes.SMS
        If GlobalModule.SQL.HasModule(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanInsert(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Only SMSNotepadForm instances are scanned, so an open SMSForm in Add status is neither
        ' reused nor counted here, and the reverse holds in CreateNewSMS.
        Dim forms = From WinForm In My.Application.OpenForms.OfType(Of SMSNotepadForm) Where WinForm.Status = SMSNotepadForm.StatusForm.Add Select WinForm
        Dim newForm As SMSNotepadForm

        If forms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                newForm = New SMSNotepadForm
                newForm.Status = SMSNotepadForm.StatusForm.Add
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            Else
                newForm = forms.ToList(0)
                Dim TabPage = From Tab In MainForm.TabControl1.TabPages Where Tab Is newForm Select Tab
                If TabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(newForm)
                    SelectForm(newForm)
                Else
                    newForm.Show()
                    newForm.Select()
                End If
            End If
        Else
            newForm = New SMSNotepadForm
            newForm.Status = SMSNotepadForm.StatusForm.Add
            ShowForm(newForm, Nothing)
            SelectForm(newForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the dashboard viewer. Only the Dashboard other-module right is consulted, with no
    ''' CanInsert or CanView call.
    ''' </summary>
    Public Shared Sub ShowDashboard()
        GlobalModule.SetStatusLoading()
        Const moduleItem As OtherModuleItemTypes = OtherModuleItemTypes.Dashboard
        If GlobalModule.SQL.HasOtherModule(moduleItem, ObjectTypes.UserLog) = False Then
            MessageBox.ShowNoAccess()
            GlobalModule.SetStatusReady()
        Else
            ' Every open DashboardViewerForm matches, with no status or XID filter, so a single
            ' viewer is shared when AllowShowMultipleNewForm is False.
            Dim forms = (From WinForm In My.Application.OpenForms.OfType(Of DashboardViewerForm) Select WinForm)
            Dim newForm As DashboardViewerForm

            If forms.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm = True Then
                    newForm = New DashboardViewerForm
                    ShowForm(newForm, Nothing)
                    SelectForm(newForm)
                Else
                    newForm = forms.ToList(0)
                    Dim TabPage = From Tab In MainForm.TabControl1.TabPages Where Tab Is newForm Select Tab
                    If TabPage.Count > 0 Then
                        ' When the viewer is reused from the tab control, only
                        ' TabControl1.SelectForm is called, while the other paths also call the
                        ' SelectForm helper.
                        MainForm.TabControl1.SelectForm(newForm)
                    Else
                        newForm.Show()
                        newForm.Select()
                    End If
                End If
            Else
                newForm = New DashboardViewerForm
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Contact creation follows the Region pattern under the Contact module's HasModule and
    ''' CanInsert rights, including the XID 0 lookup.
    ''' </summary>
    Public Shared Sub CreateNewContact()
        GlobalModule.SetStatusLoading()
        Const moduleItem As ModuleItemTypes = ModuleItemTypes.Contact
        If GlobalModule.SQL.HasModule(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanInsert(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim forms = From WinForm In My.Application.OpenForms.OfType(Of ContactForm) Where Not WinForm.EditedUserLog Is Nothing AndAlso WinForm.EditedUserLog.XID = 0 Select WinForm
        Dim newForm As ContactForm

        If forms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                newForm = New ContactForm
                newForm.Status = ContactForm.StatusForm.Add
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            Else
                newForm = forms.ToList(0)
                Dim TabPage = From Tab In MainForm.TabControl1.TabPages Where Tab Is newForm Select Tab
                If TabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(newForm)
                    SelectForm(newForm)
                Else
                    newForm.Show()
                    newForm.Select()
                End If
            End If
        Else
            newForm = New ContactForm
            newForm.Status = ContactForm.StatusForm.Add
            ShowForm(newForm, Nothing)
            SelectForm(newForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Template creation uses the same pattern under the Template module rights and matches open
    ''' TemplateForms by an EditedUserLog XID of 0.
    ''' </summary>
    Public Shared Sub CreateNewTemplate()
        GlobalModule.SetStatusLoading()
        Const moduleItem As ModuleItemTypes = ModuleItemTypes.Template
        If GlobalModule.SQL.HasModule(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanInsert(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim forms = From WinForm In My.Application.OpenForms.OfType(Of TemplateForm) Where Not WinForm.EditedUserLog Is Nothing AndAlso WinForm.EditedUserLog.XID = 0 Select WinForm
        Dim newForm As TemplateForm

        If forms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                newForm = New TemplateForm
                newForm.Status = TemplateForm.StatusForm.Add
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            Else
                newForm = forms.ToList(0)
                Dim TabPage = From Tab In MainForm.TabControl1.TabPages Where Tab Is newForm Select Tab
                If TabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(newForm)
                    SelectForm(newForm)
                Else
                    newForm.Show()
                    newForm.Select()
                End If
            End If
        Else
            newForm = New TemplateForm
            newForm.Status = TemplateForm.StatusForm.Add
            ShowForm(newForm, Nothing)
            SelectForm(newForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Rights are checked against ModuleItemTypes.TechnicianGroup, while the form that opens is
    ''' GroupForm.
    ''' </summary>
    Public Shared Sub CreateNewGroup()
        GlobalModule.SetStatusLoading()
        Const moduleItem As ModuleItemTypes = ModuleItemTypes.TechnicianGroup
        If GlobalModule.SQL.HasModule(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanInsert(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim forms = From WinForm In My.Application.OpenForms.OfType(Of GroupForm) Where Not WinForm.EditedUserLog Is Nothing AndAlso WinForm.EditedUserLog.XID = 0 Select WinForm
        Dim newForm As GroupForm

        If forms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                newForm = New GroupForm
                newForm.Status = GroupForm.StatusForm.Add
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            Else
                newForm = forms.ToList(0)
                Dim TabPage = From Tab In MainForm.TabControl1.TabPages Where Tab Is newForm Select Tab
                If TabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(newForm)
                    SelectForm(newForm)
                Else
                    newForm.Show()
                    newForm.Select()
                End If
            End If
        Else
            newForm = New GroupForm
            newForm.Status = GroupForm.StatusForm.Add
            ShowForm(newForm, Nothing)
            SelectForm(newForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the single RegionTabPage list. Access needs HasModule plus CanView rather than
    ''' CanInsert, and an open instance is always reselected whatever AllowShowMultipleNewForm says.
    ''' </summary>
    Public Shared Sub DataRegion()
        GlobalModule.SetStatusLoading()

        Const moduleItem As ModuleItemTypes = ModuleItemTypes.Region
        If GlobalModule.SQL.HasModule(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanView(moduleItem, ObjectTypes.UserLog) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Every open RegionTabPage matches, so ToList(0) returns the first one and no second page
        ' is ever created while one is open.
        Dim forms = From WinForm In My.Application.OpenForms.OfType(Of RegionTabPage)
        If forms.Count > 0 Then
            Dim TabPage = forms.ToList(0)
            MainForm.TabControl1.SelectForm(TabPage)
            SelectForm(TabPage)
        Else
            Dim newForm As New RegionTabPage
            ShowForm(newForm, Nothing)
            SelectForm(newForm)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' ProductionForm opens with no HasModule or CanInsert call. Otherwise it follows the same XID
    ''' 0 lookup and the same AllowShowMultipleNewForm choice as the other creators.
    ''' </summary>
    Public Shared Sub CreateNewProduction()
        GlobalModule.SetStatusLoading()

        Dim forms = From WinForm In My.Application.OpenForms.OfType(Of ProductionForm) Where Not WinForm.EditedUserLog Is Nothing AndAlso WinForm.EditedUserLog.XID = 0 Select WinForm
        Dim newForm As ProductionForm

        If forms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                newForm = New ProductionForm
                newForm.Status = ProductionForm.StatusForm.Add
                ShowForm(newForm, Nothing)
                SelectForm(newForm)
            Else
                newForm = forms.ToList(0)
                Dim TabPage = From Tab In MainForm.TabControl1.TabPages Where Tab Is newForm Select Tab
                If TabPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(newForm)
                    SelectForm(newForm)
                Else
                    newForm.Show()
                    newForm.Select()
                End If
            End If
        Else
            newForm = New ProductionForm
            newForm.Status = ProductionForm.StatusForm.Add
            ShowForm(newForm, Nothing)
            SelectForm(newForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reselects the single ProductionTabPage, again without a permission check.
    ''' </summary>
    Public Shared Sub DataProduction()
        GlobalModule.SetStatusLoading()

        Dim forms = From WinForm In My.Application.OpenForms.OfType(Of ProductionTabPage)
        If forms.Count > 0 Then
            Dim TabPage = forms.ToList(0)
            MainForm.TabControl1.SelectForm(TabPage)
            SelectForm(TabPage)
            ' RefreshData runs only on a reselected page, after it has been brought forward. A
            ' newly created page is not refreshed by this method.
            TabPage.RefreshData()
        Else
            Dim newForm As New ProductionTabPage
            ShowForm(newForm, Nothing)
            SelectForm(newForm)
        End If
        GlobalModule.SetStatusReady()
    End Sub
End Class
