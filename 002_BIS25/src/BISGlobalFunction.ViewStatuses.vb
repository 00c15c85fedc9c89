' Opens a read-only view of a ZENTAVIO.UserLog record in one of fifteen form types, and reuses a
' form that already shows the same record instead of opening a second one. Every method takes the
' same path: set the status to loading, search My.Application.OpenForms for a form of its own type
' whose EditedUserLog equals the given record, then either bring that form forward or create a new
' one in View mode and show it. A found form is activated through MainForm.TabControl1 when a tab
' page has the form's Name, and as a separate window otherwise. Each method ends by setting the
' status back to ready, even when the record is Nothing and no form is touched.
Imports DevExpress.XtraBars
Imports BISFramework
Imports System.Linq

Partial Public Class BISGlobalFunction
#Region "View"

    ''' <summary>
    ''' Shows a UserLog in a LockerStatusForm. The other methods in this region repeat these steps
    ''' with a different form type, so a change to the lookup or activation logic here usually has
    ''' to be made in all of them.
    ''' </summary>
    Public Shared Sub ShowViewLockerStatusForm(ByVal obj As ZENTAVIO.UserLog)
        ' The status is set to loading before any search or construction, so the user sees
        ' activity while forms are scanned or built. SetStatusReady at the end restores it.
        SetStatusLoading()

        ' A Nothing record skips all form work. No form is opened or focused, but the status still
        ' goes from loading back to ready.
        If obj IsNot Nothing Then
            ' TryCast yields Nothing for open forms of other types, and the Where clause drops
            ' them, so only LockerStatusForm instances are compared. Forms without an
            ' EditedUserLog are excluded first, so UserLog's = operator only runs on a form that
            ' holds a record. Whether two logs count as the same record depends on how that
            ' operator defines equality.
            Dim forms = (From f In My.Application.OpenForms Let frm As LockerStatusForm = TryCast(f, LockerStatusForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            ' Reuse prevents duplicates. For example, calling twice with the same log creates a
            ' form on the first call and focuses that same form on the second.
            If forms.Count > 0 Then
                ' Count has already proved the list is non-empty, so index 0 exists. When several
                ' matching forms are open, only the first in OpenForms order is brought forward.
                Dim frm = forms.ToList()(0)
                ' A form counts as docked only when some page of the main tab control has exactly
                ' the same Name as the form. A form named X matches a page named X and nothing
                ' else.
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    ' The tab control switches to the page holding the form, and the shared
                    ' SelectForm helper then runs its own selection handling for that form.
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    ' With no matching tab page, the form is treated as a separate window and is
                    ' shown and focused through the base Form members.
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                ' No open form holds this record, so a fresh instance is built here. Once it is
                ' open, later calls find it through OpenForms and reuse it.
                Dim statusForm = New LockerStatusForm()
                ' Status and EditedUserLog are both assigned before ShowForm, so the form already
                ' carries its View mode and its record when it is handed over for display.
                statusForm.Status = LockerStatusForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ' ShowForm gets Nothing as its second argument. The new form is then selected
                ' explicitly so that it becomes the active one.
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        ' This line runs on every normal exit, whether a form was reused, created or skipped, so
        ' the loading status set at the start is cleared.
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Runs the same lookup-or-create sequence for TherapystStatusForm instances that hold the
    ''' given log.
    ''' </summary>
    Public Shared Sub ShowViewTherapystStatusForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            ' Only TherapystStatusForm instances match. A TherapystForm showing the same log is
            ' not reused here, because ShowViewTherapystForm handles that type separately.
            Dim forms = (From f In My.Application.OpenForms Let frm As TherapystStatusForm = TryCast(f, TherapystStatusForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                ' Count is 0 when the form is not hosted in any tab page, and that sends control
                ' to the window branch below.
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New TherapystStatusForm()
                statusForm.Status = TherapystStatusForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a TableStatusForm for the log. Matching is per form type, so a TableForm for
    ''' the same log can be open at the same time.
    ''' </summary>
    Public Shared Sub ShowViewTableStatusForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            ' For example, with TableStatusForm instances open for logs A and B, a call with B
            ' matches only the second form. A call with C matches neither and reaches the creation
            ' branch.
            Dim forms = (From f In My.Application.OpenForms Let frm As TableStatusForm = TryCast(f, TableStatusForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New TableStatusForm()
                statusForm.Status = TableStatusForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a TechnicianForm for the log, in View mode when it is newly created.
    ''' </summary>
    Public Shared Sub ShowViewTechnicianForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As TechnicianForm = TryCast(f, TechnicianForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New TechnicianForm()
                ' The View value is taken from TechnicianForm.StatusForm, so each form type
                ' supplies its own value for view mode.
                statusForm.Status = TechnicianForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a TechnicianTypeForm for the log, following the same search, activate or
    ''' create order.
    ''' </summary>
    Public Shared Sub ShowViewTechnicianTypeForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As TechnicianTypeForm = TryCast(f, TechnicianTypeForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New TechnicianTypeForm()
                statusForm.Status = TechnicianTypeForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a BrandForm for the log. A Nothing log only toggles the status.
    ''' </summary>
    Public Shared Sub ShowViewBrandForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As BrandForm = TryCast(f, BrandForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New BrandForm()
                statusForm.Status = BrandForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a RequestInfoForm. Both the lookup and the new instance use that type,
    ''' despite the POSRequestInfo part of the method name.
    ''' </summary>
    Public Shared Sub ShowViewPOSRequestInfoForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As RequestInfoForm = TryCast(f, RequestInfoForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                ' ToList turns the filtered query into a list so that its first element can be
                ' taken by index.
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New RequestInfoForm()
                statusForm.Status = RequestInfoForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a ServiceHistoryForm for the log.
    ''' </summary>
    Public Shared Sub ShowViewServiceHistoryForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As ServiceHistoryForm = TryCast(f, ServiceHistoryForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                ' The page query compares names only, so a tab page whose Name equals this form's
                ' Name is taken as the page hosting it.
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New ServiceHistoryForm()
                statusForm.Status = ServiceHistoryForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a TherapystForm, which is kept separate from the TherapystStatusForm
    ''' instances handled above.
    ''' </summary>
    Public Shared Sub ShowViewTherapystForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As TherapystForm = TryCast(f, TherapystForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New TherapystForm()
                statusForm.Status = TherapystForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a TableForm for the log, independently of any TableStatusForm open for the
    ''' same record.
    ''' </summary>
    Public Shared Sub ShowViewTableForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As TableForm = TryCast(f, TableForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    ' A reused form that has no tab page is shown again and given focus as a
                    ' standalone window.
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New TableForm()
                statusForm.Status = TableForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a NewsForm for the log.
    ''' </summary>
    Public Shared Sub ShowViewNewsForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As NewsForm = TryCast(f, NewsForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                ' A NewsForm is created only after the search has found no open NewsForm for this
                ' record.
                Dim statusForm = New NewsForm()
                statusForm.Status = NewsForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a ProductDetailForm for the log.
    ''' </summary>
    Public Shared Sub ShowViewProductDetailForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As ProductDetailForm = TryCast(f, ProductDetailForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New ProductDetailForm()
                ' View mode is applied only to newly built forms. A reused form keeps whatever
                ' Status it already has.
                statusForm.Status = ProductDetailForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses a JournalTemplateForm for the log.
    ''' </summary>
    Public Shared Sub ShowViewJournalTemplateForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As JournalTemplateForm = TryCast(f, JournalTemplateForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New JournalTemplateForm()
                statusForm.Status = JournalTemplateForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses an eFakturForm. The form type name starts with a lowercase letter, and the
    ''' lookup and creation use that exact type.
    ''' </summary>
    Public Shared Sub ShowViewEFakturForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As eFakturForm = TryCast(f, eFakturForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New eFakturForm()
                statusForm.Status = eFakturForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or reuses an SPTTahunanForm for the log, the last of the fifteen view entry points in
    ''' this region.
    ''' </summary>
    Public Shared Sub ShowViewSPTTahunanForm(ByVal obj As ZENTAVIO.UserLog)
        SetStatusLoading()

        If obj IsNot Nothing Then
            Dim forms = (From f In My.Application.OpenForms Let frm As SPTTahunanForm = TryCast(f, SPTTahunanForm) Where frm IsNot Nothing AndAlso frm.EditedUserLog IsNot Nothing AndAlso frm.EditedUserLog = obj Select frm)

            If forms.Count > 0 Then
                Dim frm = forms.ToList()(0)
                Dim selectedPage = (From tp In MainForm.TabControl1.TabPages Where tp.Name = frm.Name)
                If selectedPage.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, Global.System.Windows.Forms.Form).Show()
                    CType(frm, Global.System.Windows.Forms.Form).Select()
                End If
            Else
                Dim statusForm = New SPTTahunanForm()
                statusForm.Status = SPTTahunanForm.StatusForm.View
                statusForm.EditedUserLog = obj
                ' As in the other methods, ShowForm gets the form with its record and View mode
                ' already assigned, and the explicit select on the next line makes it active.
                ShowForm(statusForm, Nothing)
                SelectForm(statusForm)
            End If
        End If
        SetStatusReady()
    End Sub

#End Region

End Class
