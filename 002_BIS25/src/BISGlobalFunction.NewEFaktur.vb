' Opens entry forms and list tab pages for several general modules from shared static methods on
' BISGlobalFunction. Each CreateNew method sets the status to loading and checks module access,
' then insert permission, through GlobalModule.SQL. On denial it resets the status to ready before
' showing the no-access message. When allowed, it either reuses an open form of that type still in
' Add status or builds a new one, passing it to ShowForm and then SelectForm;
' MySettings.AllowShowMultipleNewForm decides between the two when one already exists. The two
' Data methods check view permission instead, and either reuse and refresh an open tab page or
' create one.
Imports BIS.IxroRel
Imports BIS25.MT.Windowsui

Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Classes
Imports ZENTAVIO.AlriVio.Modules
Imports ZENTAVIO.AlriVio.Exceptions
Imports ZENTAVIO.AlriVio.Query

Imports BIS.IxroRel.Classes
Imports BIS.IxroRel.Query
Imports BIS.IxroRel.Modules

Imports DevExpress
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI

Imports System.Drawing.Printing

Partial Public Class BISGlobalFunction

#Region "CreateNewClass"

#Region "Area"
	''' <summary>
	''' Template for every CreateNew method below, which differ only in the ModuleItemTypes value
	''' and the form type. It has no parameters and no return value; its only effects are on the
	''' status bar, the permission message and which AreaForm window is shown or focused.
	''' </summary>
	Public Shared Sub CreateNewArea()
        GlobalModule.SetStatusLoading()

        ' HasModule is checked first, and the ElseIf means CanInsert is queried only when the
        ' module is present. Either failure leads to the same no-access message, so the user
        ' cannot tell which check failed.
        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.Area, ObjectTypes.GeneralModule) Then
            ' Each denial branch resets the status itself, because the SetStatusReady at the end
            ' of the method sits inside the allowed branch only.
            GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.Area, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' The filter keeps only AreaForm instances whose Status is Add, so forms opened on an
            ' existing record never block or get reused for a new entry. The query is deferred and
            ' runs again for Count and for ToList below.
            Dim print = From f As AreaForm In My.Application.OpenForms.OfType(Of AreaForm).Where(
                    Function(f) f.Status = AreaForm.StatusForm.Add)

            ' A count of 1 or more means at least one unsaved new-entry AreaForm is already open;
            ' a count of 0 goes straight to building a fresh form.
            If print.Count > 0 Then
				' With the setting on, an existing Add form is ignored and another is built. Two
				' new-entry AreaForms can then be open side by side, and the count grows by one on
				' each call.
				If MySettings.AllowShowMultipleNewForm Then
                    Dim c As New AreaForm
                    c.Status = AreaForm.StatusForm.Add
					BISGlobalFunction.ShowForm(c, Nothing)
                    BISGlobalFunction.SelectForm(c)
				Else
                    ' Picks the first Add form in OpenForms order. If duplicates were opened
                    ' earlier while the setting was on, only that first one is brought forward and
                    ' the rest stay where they are.
                    Dim c = print.ToList(0)

                    ' Compares c.Parent by reference against each tab page of the main form's
                    ' TabControl1. This tells a form hosted inside a tab apart from one shown as a
                    ' separate window.
                    Dim t = From p In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(
                    Function(f) f Is c.Parent)

                    ' A hosted form is reached by selecting its tab first and then calling
                    ' SelectForm. The same pair is used on every reuse path in this class.
                    If t.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(c)
                        BISGlobalFunction.SelectForm(c)
                    Else
                        ' A form not hosted in any tab page is shown and focused directly as its
                        ' own window.
                        c.Show()
                        c.Select()
                    End If
                End If
            Else
				' Status is set to Add before ShowForm, so the form is already in new-entry mode
				' when it is handed over. That value is also what the Add filter above looks for
				' on the next call.
				Dim c As New AreaForm
                c.Status = AreaForm.StatusForm.Add
				BISGlobalFunction.ShowForm(c, Nothing)
                BISGlobalFunction.SelectForm(c)
            End If

            ' Reached after any of the three allowed outcomes (new form, reused tab, reused
            ' window), so the loading status is cleared once per call.
            GlobalModule.SetStatusReady()
		End If
    End Sub
#End Region 

#Region "JournalTemplate"
    ''' <summary>
    ''' Same flow as CreateNewArea, with permissions keyed by ModuleItemTypes.JournalTemplate and
    ''' reuse limited to JournalTemplateForm instances in Add status.
    ''' </summary>
    Public Shared Sub CreateNewJournalTemplate()
        GlobalModule.SetStatusLoading()

        ' Insert permission is checked only after module access; view or edit rights play no part
        ' in opening a new entry.
        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.JournalTemplate, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.JournalTemplate, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            Dim print = From f As JournalTemplateForm In My.Application.OpenForms.OfType(Of JournalTemplateForm).Where(
                    Function(f) f.Status = JournalTemplateForm.StatusForm.Add)

            ' With no JournalTemplateForm in Add status open, a new one is created regardless of
            ' MySettings.AllowShowMultipleNewForm.
            If print.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim c As New JournalTemplateForm
                    c.Status = JournalTemplateForm.StatusForm.Add
                    BISGlobalFunction.ShowForm(c, Nothing)
                    BISGlobalFunction.SelectForm(c)
                Else
                    ' The first matching form is taken; ToList materialises the filtered OpenForms
                    ' enumeration at this moment.
                    Dim c = print.ToList(0)

                    Dim t = From p In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(
                    Function(f) f Is c.Parent)

                    If t.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(c)
                        BISGlobalFunction.SelectForm(c)
                    Else
                        c.Show()
                        c.Select()
                    End If
                End If
            Else
                Dim c As New JournalTemplateForm
                c.Status = JournalTemplateForm.StatusForm.Add
                BISGlobalFunction.ShowForm(c, Nothing)
                BISGlobalFunction.SelectForm(c)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub
#End Region

#Region "ChangeSN"
    ''' <summary>
    ''' Same flow as CreateNewArea for ModuleItemTypes.ChangeSN and ChangeSNForm.
    ''' </summary>
    Public Shared Sub CreateNewChangeSN()
        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.ChangeSN, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.ChangeSN, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Only ChangeSNForm instances whose Status equals ChangeSNForm.StatusForm.Add count as
            ' an existing new entry.
            Dim print = From f As ChangeSNForm In My.Application.OpenForms.OfType(Of ChangeSNForm).Where(
                    Function(f) f.Status = ChangeSNForm.StatusForm.Add)

            If print.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim c As New ChangeSNForm
                    c.Status = ChangeSNForm.StatusForm.Add
                    BISGlobalFunction.ShowForm(c, Nothing)
                    BISGlobalFunction.SelectForm(c)
                Else
                    Dim c = print.ToList(0)

                    Dim t = From p In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(
                    Function(f) f Is c.Parent)

                    If t.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(c)
                        BISGlobalFunction.SelectForm(c)
                    Else
                        ' An Add form whose Parent is not one of the main form's tab pages takes
                        ' this path and is activated as a separate window.
                        c.Show()
                        c.Select()
                    End If
                End If
            Else
                Dim c As New ChangeSNForm
                c.Status = ChangeSNForm.StatusForm.Add
                BISGlobalFunction.ShowForm(c, Nothing)
                BISGlobalFunction.SelectForm(c)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub
#End Region

#Region "Loker"
    ''' <summary>
    ''' Same flow as CreateNewArea for ModuleItemTypes.Loker and LokerForm.
    ''' </summary>
    Public Shared Sub CreateNewLoker()
        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.Loker, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.Loker, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            Dim print = From f As LokerForm In My.Application.OpenForms.OfType(Of LokerForm).Where(
                    Function(f) f.Status = LokerForm.StatusForm.Add)

            ' For example, with one Add LokerForm open and the setting off, no form is created and
            ' that form is focused; with the setting on, a second one is opened.
            If print.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim c As New LokerForm
                    c.Status = LokerForm.StatusForm.Add
                    BISGlobalFunction.ShowForm(c, Nothing)
                    BISGlobalFunction.SelectForm(c)
                Else
                    Dim c = print.ToList(0)

                    Dim t = From p In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(
                    Function(f) f Is c.Parent)

                    If t.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(c)
                        BISGlobalFunction.SelectForm(c)
                    Else
                        c.Show()
                        c.Select()
                    End If
                End If
            Else
                ' First-time path: a LokerForm is built, put in Add status, shown and selected.
                Dim c As New LokerForm
                c.Status = LokerForm.StatusForm.Add
                BISGlobalFunction.ShowForm(c, Nothing)
                BISGlobalFunction.SelectForm(c)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub
#End Region

#Region "Feedback"
    ''' <summary>
    ''' Same flow as CreateNewArea for ModuleItemTypes.Feedback and FeedbackForm.
    ''' </summary>
    Public Shared Sub CreateNewFeedback()
        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.Feedback, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.Feedback, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            Dim print = From f As FeedbackForm In My.Application.OpenForms.OfType(Of FeedbackForm).Where(
                    Function(f) f.Status = FeedbackForm.StatusForm.Add)

            If print.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim c As New FeedbackForm
                    c.Status = FeedbackForm.StatusForm.Add
                    BISGlobalFunction.ShowForm(c, Nothing)
                    BISGlobalFunction.SelectForm(c)
                Else
                    ' The reused FeedbackForm keeps whatever the user already typed, because it is
                    ' only refocused and not recreated.
                    Dim c = print.ToList(0)

                    Dim t = From p In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(
                    Function(f) f Is c.Parent)

                    If t.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(c)
                        BISGlobalFunction.SelectForm(c)
                    Else
                        c.Show()
                        c.Select()
                    End If
                End If
            Else
                Dim c As New FeedbackForm
                c.Status = FeedbackForm.StatusForm.Add
                BISGlobalFunction.ShowForm(c, Nothing)
                BISGlobalFunction.SelectForm(c)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub
#End Region

#Region "EFaktur"
    ''' <summary>
    ''' Same flow as CreateNewArea. The permission key is ModuleItemTypes.eFaktur and the form type
    ''' is eFakturForm, both spelled with a lower-case e.
    ''' </summary>
    Public Shared Sub CreateNewEFaktur()
        GlobalModule.SetStatusLoading()

        ' The eFaktur module must be present for the user before insert rights are looked up.
        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.eFaktur, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.eFaktur, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Reuse applies only to eFakturForm instances in eFakturForm.StatusForm.Add.
            Dim print = From f As eFakturForm In My.Application.OpenForms.OfType(Of eFakturForm).Where(
                    Function(f) f.Status = eFakturForm.StatusForm.Add)

            If print.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim c As New eFakturForm
                    c.Status = eFakturForm.StatusForm.Add
                    BISGlobalFunction.ShowForm(c, Nothing)
                    BISGlobalFunction.SelectForm(c)
                Else
                    Dim c = print.ToList(0)

                    Dim t = From p In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(
                    Function(f) f Is c.Parent)

                    If t.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(c)
                        BISGlobalFunction.SelectForm(c)
                    Else
                        c.Show()
                        c.Select()
                    End If
                End If
            Else
                Dim c As New eFakturForm
                c.Status = eFakturForm.StatusForm.Add
                BISGlobalFunction.ShowForm(c, Nothing)
                BISGlobalFunction.SelectForm(c)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub
#End Region

#Region "SPTTahunan"
    ''' <summary>
    ''' Same flow as CreateNewArea for ModuleItemTypes.SPTTahunan and SPTTahunanForm. DataSPTTahunan
    ''' below opens the list page for the same module.
    ''' </summary>
    Public Shared Sub CreateNewSPTTahunan()
        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.SPTTahunan, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.SPTTahunan, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Only SPTTahunanForm windows in Add status are candidates for reuse.
            Dim print = From f As SPTTahunanForm In My.Application.OpenForms.OfType(Of SPTTahunanForm).Where(
                    Function(f) f.Status = SPTTahunanForm.StatusForm.Add)

            If print.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim c As New SPTTahunanForm
                    c.Status = SPTTahunanForm.StatusForm.Add
                    BISGlobalFunction.ShowForm(c, Nothing)
                    BISGlobalFunction.SelectForm(c)
                Else
                    Dim c = print.ToList(0)

                    Dim t = From p In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(
                    Function(f) f Is c.Parent)

                    If t.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(c)
                        BISGlobalFunction.SelectForm(c)
                    Else
                        c.Show()
                        c.Select()
                    End If
                End If
            Else
                Dim c As New SPTTahunanForm
                c.Status = SPTTahunanForm.StatusForm.Add
                BISGlobalFunction.ShowForm(c, Nothing)
                BISGlobalFunction.SelectForm(c)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub
	''' <summary>
	''' Opens the SPTTahunanTabPage list for this module. Unlike the CreateNew methods, it keeps to
	''' one instance, regardless of MySettings.AllowShowMultipleNewForm.
	''' </summary>
	Public Shared Sub DataSPTTahunan()

		GlobalModule.SetStatusLoading()

		' The second check here is CanView, not CanInsert, because this path only lists records.
		If Not GlobalModule.SQL.HasModule(ModuleItemTypes.SPTTahunan, ObjectTypes.GeneralModule) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanView(ModuleItemTypes.SPTTahunan, ObjectTypes.GeneralModule) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else
			' No status filter applies here, so any open SPTTahunanTabPage counts as existing.
			Dim data = My.Application.OpenForms.OfType(Of SPTTahunanTabPage)

			' An existing page is always reused and never duplicated; a new page is created only
			' when the count is 0.
			If data.Count > 0 Then
				Dim f = data.ToList(0)
				My.Forms.MainForm.TabControl1.SelectForm(f)
				BISGlobalFunction.SelectForm(f)
				' The reused page is refreshed after being focused. A newly created page below
				' gets no RefreshData call from this method.
				f.RefreshData()
			Else
				' A new list page is created and passed to ShowForm with a Nothing second
				' argument, as the new-entry forms are.
				Dim f As New SPTTahunanTabPage
				BISGlobalFunction.ShowForm(f, Nothing)
				BISGlobalFunction.SelectForm(f)
			End If

			GlobalModule.SetStatusReady()
		End If

	End Sub
#End Region

#Region "SalesVoucher"
    ''' <summary>
    ''' Same flow as CreateNewArea for ModuleItemTypes.SalesVoucher and SalesVoucherForm.
    ''' </summary>
    Public Shared Sub CreateNewSalesVoucher()
        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.SalesVoucher, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.SalesVoucher, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            Dim print = From f As SalesVoucherForm In My.Application.OpenForms.OfType(Of SalesVoucherForm).Where(
                    Function(f) f.Status = SalesVoucherForm.StatusForm.Add)

            If print.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim c As New SalesVoucherForm
                    c.Status = SalesVoucherForm.StatusForm.Add
                    BISGlobalFunction.ShowForm(c, Nothing)
                    BISGlobalFunction.SelectForm(c)
                Else
                    ' With the setting off, the first SalesVoucherForm still in Add status is
                    ' reused instead of starting a second voucher.
                    Dim c = print.ToList(0)

                    Dim t = From p In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(
                    Function(f) f Is c.Parent)

                    If t.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(c)
                        BISGlobalFunction.SelectForm(c)
                    Else
                        c.Show()
                        c.Select()
                    End If
                End If
            Else
                Dim c As New SalesVoucherForm
                c.Status = SalesVoucherForm.StatusForm.Add
                BISGlobalFunction.ShowForm(c, Nothing)
                BISGlobalFunction.SelectForm(c)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub
#End Region

#Region "Therapist"
    ''' <summary>
    ''' Same flow as CreateNewArea. Permissions use ModuleItemTypes.Therapist while the form type is
    ''' TherapystForm, spelled as it stands.
    ''' </summary>
    Public Shared Sub CreateNewTherapist()
        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.Therapist, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.Therapist, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Reuse looks for TherapystForm instances in TherapystForm.StatusForm.Add.
            Dim print = From f As TherapystForm In My.Application.OpenForms.OfType(Of TherapystForm).Where(
                    Function(f) f.Status = TherapystForm.StatusForm.Add)

            If print.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim c As New TherapystForm
                    c.Status = TherapystForm.StatusForm.Add
                    BISGlobalFunction.ShowForm(c, Nothing)
                    BISGlobalFunction.SelectForm(c)
                Else
                    Dim c = print.ToList(0)

                    Dim t = From p In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(
                    Function(f) f Is c.Parent)

                    If t.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(c)
                        BISGlobalFunction.SelectForm(c)
                    Else
                        c.Show()
                        c.Select()
                    End If
                End If
            Else
                Dim c As New TherapystForm
                c.Status = TherapystForm.StatusForm.Add
                BISGlobalFunction.ShowForm(c, Nothing)
                BISGlobalFunction.SelectForm(c)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub
#End Region

#Region "Table"
    ''' <summary>
    ''' Same flow as CreateNewArea for ModuleItemTypes.Table and TableForm. DataTable below opens
    ''' the matching list page.
    ''' </summary>
    Public Shared Sub CreateNewTable()
        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.Table, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.Table, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            Dim print = From f As TableForm In My.Application.OpenForms.OfType(Of TableForm).Where(
                    Function(f) f.Status = TableForm.StatusForm.Add)

            ' The multiple-new-form setting matters only when an Add-status TableForm is already
            ' open.
            If print.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim c As New TableForm
                    c.Status = TableForm.StatusForm.Add
                    BISGlobalFunction.ShowForm(c, Nothing)
                    BISGlobalFunction.SelectForm(c)
                Else
                    Dim c = print.ToList(0)

                    Dim t = From p In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(
                    Function(f) f Is c.Parent)

                    If t.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(c)
                        BISGlobalFunction.SelectForm(c)
                    Else
                        c.Show()
                        c.Select()
                    End If
                End If
            Else
                Dim c As New TableForm
                c.Status = TableForm.StatusForm.Add
                BISGlobalFunction.ShowForm(c, Nothing)
                BISGlobalFunction.SelectForm(c)
            End If

            GlobalModule.SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Same single-instance flow as DataSPTTahunan, applied to TableTabPage under
    ''' ModuleItemTypes.Table with a view-permission check.
    ''' </summary>
    Public Shared Sub DataTable()

        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.Table, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf Not GlobalModule.SQL.CanView(ModuleItemTypes.Table, ObjectTypes.GeneralModule) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Every open TableTabPage matches, with no status condition.
            Dim data = My.Application.OpenForms.OfType(Of TableTabPage)

            ' One or more open pages leads to reusing the first; otherwise a new page is built.
            If data.Count > 0 Then
                Dim f = data.ToList(0)
                My.Forms.MainForm.TabControl1.SelectForm(f)
                BISGlobalFunction.SelectForm(f)
                ' Refresh runs only on the reused page, after it has been selected.
                f.RefreshData()
            Else
                Dim f As New TableTabPage
                BISGlobalFunction.ShowForm(f, Nothing)
                BISGlobalFunction.SelectForm(f)
            End If

            ' Cleared only in the allowed branch; each denial branch above already reset the
            ' status before showing its message.
            GlobalModule.SetStatusReady()
        End If

    End Sub
#End Region
#End Region

End Class
