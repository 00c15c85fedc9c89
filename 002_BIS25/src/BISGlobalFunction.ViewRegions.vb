' Opens a UserLog record for viewing in one of fifteen form types, reusing a form of that type
' already open for the same UserLogID instead of creating another. Each Shared sub follows the
' same path. It sets the status to loading and searches My.Application.OpenForms for a form of its
' own type whose EditedUserLog has the matching UserLogID. It then either brings that form
' forward, through MainForm.TabControl1 when a tab hosts it, or builds a new form in View status
' and hands it to ShowForm. The status is set back to ready on every path that does not throw.
Imports BIS.SQLProvider
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraBars.Docking2010
Imports BIS.PRTOSQLProvider
Imports DevExpress.XtraReports.UI
Imports System.Web
Imports BIS.UtilitySQLProvider
Imports DevExpress.XtraCharts.Native

Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Shows a UserLog in a PurchaseRequisitionForm. A Nothing argument skips all form work, so the
    ''' status only goes from loading to ready.
    ''' </summary>
    Public Shared Sub ShowViewPurchaseRequisitionForm(ByVal obj As ZENTAVIO.UserLog)
        ' Set before the lookup so the status shows loading while forms are searched or built.
        ' SetStatusReady at the end of the sub is its pair.
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' Matches on UserLogID, not on object identity, so a different UserLog instance
            ' carrying the same ID still finds the open form. Forms whose EditedUserLog is Nothing
            ' are skipped, because AndAlso stops before UserLogID is read. The query is lazy:
            ' Count runs it once and ToList runs it again.
            Dim forms As IEnumerable(Of PurchaseRequisitionForm) = My.Application.OpenForms.OfType(Of PurchaseRequisitionForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                ' Takes the first match in OpenForms order. For example, with two forms open for
                ' UserLogID 7, the one listed first is reused and the other is left alone.
                ' Indexing at 0 is safe only because Count was checked above.
                Dim frm As PurchaseRequisitionForm = forms.ToList(0)
                ' Cast(Of Object) makes t.Control a late-bound call resolved at run time. It picks
                ' out the tab pages whose Control is this exact form instance.
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    ' The form lives in a tab, so the tab control switches to it first and
                    ' BISGlobalFunction.SelectForm then runs on the same form.
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    ' The form is open but no tab hosts it, so it is shown and focused directly
                    ' instead of through the tab control.
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' No open form has this ID. The initializer assigns Status and EditedUserLog after
                ' the constructor returns, so both are already set when ShowForm receives the
                ' form.
                Dim frm As New PurchaseRequisitionForm With {.Status = PurchaseRequisitionForm.StatusForm.View,
                                                             .EditedUserLog = obj}
                ' Nothing is passed as ShowForm's second argument. SelectForm follows so the new
                ' form gets focus the same way a reused tabbed form does.
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        ' Reached on the found, not-found and Nothing-argument paths alike.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same reuse-or-create flow for RoomReservationForm. The search is per form type, so a
    ''' PurchaseRequisitionForm already open for the same UserLogID does not stop a
    ''' RoomReservationForm being created here.
    ''' </summary>
    Public Shared Sub ShowViewRoomReservationForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' OfType limits the search to RoomReservationForm instances. Forms of other types in
            ' OpenForms are ignored even when their EditedUserLog matches.
            Dim forms As IEnumerable(Of RoomReservationForm) = My.Application.OpenForms.OfType(Of RoomReservationForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As RoomReservationForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' View comes from RoomReservationForm's own nested StatusForm enum, so each form
                ' type supplies its own status values.
                Dim frm As New RoomReservationForm With {.Status = RoomReservationForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a PromoForm. With a PromoForm open for UserLogID 3 and obj.UserLogID = 3,
    ''' forms.Count is 1 and that form is reused. With obj.UserLogID = 4, Count is 0 and a new
    ''' PromoForm is built.
    ''' </summary>
    Public Shared Sub ShowViewPromoForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of PromoForm) = My.Application.OpenForms.OfType(Of PromoForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As PromoForm = forms.ToList(0)
                ' tpg holds the tab pages whose Control is this PromoForm instance. A nonzero
                ' Count chooses the tab route over a plain Show.
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                Dim frm As New PromoForm With {.Status = PromoForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a RoomForm, with the same lookup by UserLogID across open RoomForm
    ''' instances.
    ''' </summary>
    Public Shared Sub ShowViewRoomForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of RoomForm) = My.Application.OpenForms.OfType(Of RoomForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As RoomForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    ' Show leaves an already visible form visible, and Select then moves focus to
                    ' it.
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' The RoomForm is created only after the search found no RoomForm for this
                ' UserLogID, and it starts in View status.
                Dim frm As New RoomForm With {.Status = RoomForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a LokerForm, using the same search, tab check and creation steps as the
    ''' subs above.
    ''' </summary>
    Public Shared Sub ShowViewLokerForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of LokerForm) = My.Application.OpenForms.OfType(Of LokerForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                ' ToList gathers every matching LokerForm before indexing. With no match, index 0
                ' would throw, but that branch runs only when Count is above zero.
                Dim frm As LokerForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' The new LokerForm receives obj itself as EditedUserLog, so a later call with the
                ' same UserLogID finds this form through the OpenForms query.
                Dim frm As New LokerForm With {.Status = LokerForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a FeedbackForm. Loading status is set even when obj is Nothing, before
    ''' that case is tested.
    ''' </summary>
    Public Shared Sub ShowViewFeedbackForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of FeedbackForm) = My.Application.OpenForms.OfType(Of FeedbackForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As FeedbackForm = forms.ToList(0)
                ' Searches the tab pages for the one hosting this FeedbackForm. No hosting tab
                ' sends control to the Show/Select branch.
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' A FeedbackForm is built only when no open FeedbackForm carries this UserLogID.
                Dim frm As New FeedbackForm With {.Status = FeedbackForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in an AreaForm.
    ''' </summary>
    Public Shared Sub ShowViewAreaForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of AreaForm) = My.Application.OpenForms.OfType(Of AreaForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As AreaForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                ' With tpg.Count at 0 the AreaForm is open but has no tab, and the else branch
                ' shows it directly.
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' The new AreaForm gets View status and the passed record before ShowForm sees it.
                Dim frm As New AreaForm With {.Status = AreaForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a TemplateForm. A second TemplateForm for the same UserLogID is created
    ''' only if the first is not found in OpenForms.
    ''' </summary>
    Public Shared Sub ShowViewTemplateForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of TemplateForm) = My.Application.OpenForms.OfType(Of TemplateForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As TemplateForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                ' The tabbed case calls the tab control's SelectForm and then
                ' BISGlobalFunction.SelectForm, in that order, as every sub here does.
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                Dim frm As New TemplateForm With {.Status = TemplateForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a RegionForm, with matching done by UserLogID among open RegionForm
    ''' instances only.
    ''' </summary>
    Public Shared Sub ShowViewRegionForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of RegionForm) = My.Application.OpenForms.OfType(Of RegionForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As RegionForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' View status and EditedUserLog are set together in one initializer, so the form
                ' never reaches ShowForm with only one of them set.
                Dim frm As New RegionForm With {.Status = RegionForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a BranchForm.
    ''' </summary>
    Public Shared Sub ShowViewBranchForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of BranchForm) = My.Application.OpenForms.OfType(Of BranchForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As BranchForm = forms.ToList(0)
                ' Finds the tab, if any, that hosts this BranchForm. Pages whose Control is
                ' another form do not match.
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' A BranchForm is built when none open has this UserLogID.
                Dim frm As New BranchForm With {.Status = BranchForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a CountryForm. A Nothing obj skips the search entirely, so obj.UserLogID
    ''' is never read on a null reference.
    ''' </summary>
    Public Shared Sub ShowViewCountryForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of CountryForm) = My.Application.OpenForms.OfType(Of CountryForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As CountryForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                ' A nonzero count means a tab hosts the CountryForm, so focus goes through the tab
                ' control.
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                Dim frm As New CountryForm With {.Status = CountryForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a ProvinceForm. Open ProvinceForm instances whose EditedUserLog is
    ''' Nothing never match.
    ''' </summary>
    Public Shared Sub ShowViewProvinceForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of ProvinceForm) = My.Application.OpenForms.OfType(Of ProvinceForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                ' The first matching ProvinceForm is reused. Any later duplicates stay untouched.
                Dim frm As ProvinceForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                Dim frm As New ProvinceForm With {.Status = ProvinceForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a CityForm, following the same loading, search, focus or create, and
    ''' ready sequence.
    ''' </summary>
    Public Shared Sub ShowViewCityForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of CityForm) = My.Application.OpenForms.OfType(Of CityForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As CityForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' The new CityForm starts in CityForm.StatusForm.View and carries the passed
                ' record.
                Dim frm As New CityForm With {.Status = CityForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a QueueDepartmentForm.
    ''' </summary>
    Public Shared Sub ShowViewQueueDepartmentForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of QueueDepartmentForm) = My.Application.OpenForms.OfType(Of QueueDepartmentForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As QueueDepartmentForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    ' Reached when the QueueDepartmentForm is open but outside the tab control. It
                    ' is raised with Show and then focused.
                    frm.Show()
                    frm.Select()
                End If
            Else
                Dim frm As New QueueDepartmentForm With {.Status = QueueDepartmentForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Shows a UserLog in a RoomStatusForm. This type is separate from RoomForm, so open RoomForm
    ''' instances are not considered here.
    ''' </summary>
    Public Shared Sub ShowViewRoomStatusForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim forms As IEnumerable(Of RoomStatusForm) = My.Application.OpenForms.OfType(Of RoomStatusForm).Where(Function(f) f.EditedUserLog IsNot Nothing AndAlso f.EditedUserLog.UserLogID = obj.UserLogID AndAlso f.EditedUserLog IsNot Nothing).Select(Function(f) f)
            If forms.Count > 0 Then
                Dim frm As RoomStatusForm = forms.ToList(0)
                Dim tpg = MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(t) t.Control Is frm).Select(Function(t) t)
                If tpg.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    BISGlobalFunction.SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' No open RoomStatusForm matched, so a new one is built in View status with the
                ' passed record.
                Dim frm As New RoomStatusForm With {.Status = RoomStatusForm.StatusForm.View,
                                                  .EditedUserLog = obj}
                BISGlobalFunction.ShowForm(frm, Nothing)
                BISGlobalFunction.SelectForm(frm)
            End If
        End If
        ' Status returns to ready once the RoomStatusForm has been reused, created or skipped.
        GlobalModule.SetStatusReady()
    End Sub
End Class
