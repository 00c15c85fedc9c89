' Opens a read-only (View status) window for one of fourteen category-style forms, each bound to a
' user log entry, or brings forward one that is already open. Every method takes the same path. It
' calls GlobalModule.SetStatusLoading, then searches the open forms for one of the requested type
' that is in View status for the same UserLogId. It focuses that form if found; otherwise it
' creates, configures and shows a new one. Finally it calls GlobalModule.SetStatusReady. A found
' form is focused through MainForm.TabControl1 when a tab page's Tag equals the form's Name, and
' as a standalone window otherwise.
Imports BIS25.EventLog
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab
Partial Public Class BISGlobalFunction


    ''' <summary>
    ''' Shows the TransactionPointTypeForm in View status for the given user log, reusing an open
    ''' one when it matches. Other TransactionPointTypeForm instances are not reused: one in another
    ''' status, or one for another UserLogId, causes a second form to be created. Nothing is opened
    ''' when obj is Nothing, but the loading/ready status calls still run.
    ''' </summary>
    Public Shared Sub ShowViewTransactionPointTypeForm(obj As ZENTAVIO.UserLog)
        ' The loading status is set before the Nothing check, and SetStatusReady at the end runs
        ' on both branches. A Nothing argument therefore only toggles the status and returns.
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' A form counts as a match only if all four conditions hold: type
            ' TransactionPointTypeForm, Status is View, EditedUserLog is not Nothing, and
            ' EditedUserLog.UserLogId equals obj.UserLogId. The Nothing test comes before the
            ' UserLogId access, and AndAlso short-circuits, so a form without a user log is
            ' skipped instead of throwing. Example: an open form in View status for UserLogId 7
            ' does not match a request for UserLogId 8.
            Dim TransactionPointTypeFormList = From item1 In My.Application.OpenForms.OfType(Of TransactionPointTypeForm)()
                                               Where TypeOf item1 Is TransactionPointTypeForm AndAlso
                                                     CType(item1, TransactionPointTypeForm).Status = TransactionPointTypeForm.StatusForm.View AndAlso
                                                     CType(item1, TransactionPointTypeForm).EditedUserLog IsNot Nothing AndAlso
                                                     CType(item1, TransactionPointTypeForm).EditedUserLog.UserLogId = obj.UserLogId
                                               Select item1
            ' Count evaluates the deferred query against the current OpenForms collection. Zero
            ' matches leads to the Else branch, which creates a new form.
            If TransactionPointTypeFormList.Count > 0 Then
                ' ToList takes a snapshot of the matches before any form is shown or selected, so
                ' the loop does not enumerate OpenForms while acting on it.
                For Each item As TransactionPointTypeForm In TransactionPointTypeFormList.ToList()
                    ' Finds the main window's tab pages whose Tag equals the matched form's Name;
                    ' every tab page is cast to XtraTabPage for this test. A page of another type
                    ' in TabPages would make the cast throw.
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' A matching tab means the form is hosted inside the main window's tab
                    ' control. It is selected there first, then passed to SelectForm.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        ' No tab carries this form's Name, so the form is treated as a standalone
                        ' window and shown and selected directly.
                        item.Show()
                        item.Select()
                    End If

                    ' Only the first match in snapshot order is acted on. If two View forms for
                    ' the same UserLogId are open, the second one is left as it is.
                    Exit For
                Next
            Else
                ' Status and EditedUserLog are both assigned before ShowForm. The form therefore
                ' carries, from the moment it is shown, the two values the search above matches
                ' on, and a later call for the same UserLogId finds it instead of opening a
                ' duplicate.
                Dim frm As New TransactionPointTypeForm()
                frm.Status = TransactionPointTypeForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        ' Reached on every path that does not throw, including a Nothing argument and an
        ' already-open match.
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same search-or-create flow as the TransactionPointTypeForm method, applied to
    ''' PaymentMethodeForm. Reuse requires View status and an EditedUserLog with the same UserLogId
    ''' as obj.
    ''' </summary>
    Public Shared Sub ShowViewPaymentMethodeForm(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' EditedUserLog is tested for Nothing before its UserLogId is read; AndAlso keeps a
            ' form without a user log from throwing here.
            Dim PaymentMethodeFormList = From item1 In My.Application.OpenForms.OfType(Of PaymentMethodeForm)()
                                           Where TypeOf item1 Is PaymentMethodeForm AndAlso
                                                 CType(item1, PaymentMethodeForm).Status = PaymentMethodeForm.StatusForm.View AndAlso
                                                 CType(item1, PaymentMethodeForm).EditedUserLog IsNot Nothing AndAlso
                                                 CType(item1, PaymentMethodeForm).EditedUserLog.UserLogId = obj.UserLogId
                                           Select item1
            If PaymentMethodeFormList.Count > 0 Then
                ' The list is a snapshot, and Exit For below limits the action to its first
                ' element.
                For Each item As PaymentMethodeForm In PaymentMethodeFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' A tab page tagged with this form's Name means the form lives in the tab
                    ' control, so the tab is selected rather than a new window shown.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    ' Any further matches for the same UserLogId stay untouched.
                    Exit For
                Next
            Else
                ' The new form gets View status and the user log before ShowForm, so repeated
                ' calls for the same log reuse it.
                Dim frm As New PaymentMethodeForm()
                frm.Status = PaymentMethodeForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens ProspectiveCustomerForm in View status for obj, or focuses an existing View form for
    ''' the same UserLogId. A Nothing argument opens nothing.
    ''' </summary>
    Public Shared Sub ShowViewProspectiveCustomerForm(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' An open ProspectiveCustomerForm in another status, or one for another UserLogId, is
            ' not reused, so a fresh form is opened beside it.
            Dim ProspectiveCustomerFormList = From item1 In My.Application.OpenForms.OfType(Of ProspectiveCustomerForm)()
                                              Where TypeOf item1 Is ProspectiveCustomerForm AndAlso
                                                    CType(item1, ProspectiveCustomerForm).Status = ProspectiveCustomerForm.StatusForm.View AndAlso
                                                    CType(item1, ProspectiveCustomerForm).EditedUserLog IsNot Nothing AndAlso
                                                    CType(item1, ProspectiveCustomerForm).EditedUserLog.UserLogId = obj.UserLogId
                                              Select item1
            If ProspectiveCustomerFormList.Count > 0 Then
                For Each item As ProspectiveCustomerForm In ProspectiveCustomerFormList.ToList()
                    ' The tab lookup matches a page's Tag against the form's Name. Every page in
                    ' TabPages is cast to XtraTabPage here.
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        ' Without a tagged tab the form is shown as its own window and given focus
                        ' with Select.
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' Status and EditedUserLog are set before ShowForm, the order the duplicate search
                ' relies on.
                Dim frm As New ProspectiveCustomerForm()
                frm.Status = ProspectiveCustomerForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shows ContactForm for a user log in View status, following the same reuse rule as the other
    ''' methods: same type, View status, same UserLogId.
    ''' </summary>
    Public Shared Sub ShowViewContactForm(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' Example: with ContactForm open in View status for UserLogId 12, a call for 12
            ' focuses it; a call for 13 creates a second ContactForm.
            Dim ContactFormList = From item1 In My.Application.OpenForms.OfType(Of ContactForm)()
                                  Where TypeOf item1 Is ContactForm AndAlso
                                        CType(item1, ContactForm).Status = ContactForm.StatusForm.View AndAlso
                                        CType(item1, ContactForm).EditedUserLog IsNot Nothing AndAlso
                                        CType(item1, ContactForm).EditedUserLog.UserLogId = obj.UserLogId
                                  Select item1
            If ContactFormList.Count > 0 Then
                For Each item As ContactForm In ContactFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' Tab-hosted forms are reached through TabControl1.SelectForm and then
                    ' SelectForm; the Else branch covers forms not tied to a tab.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' Creation path, taken only when the search found no match.
                Dim frm As New ContactForm()
                frm.Status = ContactForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Search-or-create for GroupForm in View status, keyed on the UserLogId of obj. A Nothing
    ''' argument only sets and resets the status.
    ''' </summary>
    Public Shared Sub ShowViewGroupForm(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' Matching needs View status and a non-Nothing EditedUserLog whose UserLogId equals
            ' obj.UserLogId.
            Dim GroupFormList = From item1 In My.Application.OpenForms.OfType(Of GroupForm)()
                                Where TypeOf item1 Is GroupForm AndAlso
                                      CType(item1, GroupForm).Status = GroupForm.StatusForm.View AndAlso
                                      CType(item1, GroupForm).EditedUserLog IsNot Nothing AndAlso
                                      CType(item1, GroupForm).EditedUserLog.UserLogId = obj.UserLogId
                                Select item1
            If GroupFormList.Count > 0 Then
                For Each item As GroupForm In GroupFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' The main window's tabs are matched by Tag against the form Name to decide
                    ' between tab selection and a plain Show.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' View status and the user log are set before ShowForm so the next call for the
                ' same log finds this instance.
                Dim frm As New GroupForm()
                frm.Status = GroupForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or refocuses a CostCenterForm in View status for the given user log.
    ''' </summary>
    Public Shared Sub ShowViewCostCenterForm(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' A CostCenterForm open for a different UserLogId, or in another status, is ignored
            ' here and leads to a new form.
            Dim CostCenterFormList = From item1 In My.Application.OpenForms.OfType(Of CostCenterForm)()
                                     Where TypeOf item1 Is CostCenterForm AndAlso
                                           CType(item1, CostCenterForm).Status = CostCenterForm.StatusForm.View AndAlso
                                           CType(item1, CostCenterForm).EditedUserLog IsNot Nothing AndAlso
                                           CType(item1, CostCenterForm).EditedUserLog.UserLogId = obj.UserLogId
                                     Select item1
            If CostCenterFormList.Count > 0 Then
                For Each item As CostCenterForm In CostCenterFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' Tab-hosted match: select it in TabControl1, then through SelectForm.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' The Status and EditedUserLog assignments must precede ShowForm for later
                ' searches to recognise this form.
                Dim frm As New CostCenterForm()
                frm.Status = CostCenterForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same reuse rule for CurrencyForm: View status and the same UserLogId as obj.
    ''' </summary>
    Public Shared Sub ShowViewCurrencyForm(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' EditedUserLog is checked for Nothing first, so forms without a user log simply fail
            ' the match.
            Dim CurrencyFormList = From item1 In My.Application.OpenForms.OfType(Of CurrencyForm)()
                                   Where TypeOf item1 Is CurrencyForm AndAlso
                                         CType(item1, CurrencyForm).Status = CurrencyForm.StatusForm.View AndAlso
                                         CType(item1, CurrencyForm).EditedUserLog IsNot Nothing AndAlso
                                         CType(item1, CurrencyForm).EditedUserLog.UserLogId = obj.UserLogId
                                   Select item1
            If CurrencyFormList.Count > 0 Then
                For Each item As CurrencyForm In CurrencyFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' Chooses between the tab control and a standalone Show, depending on whether
                    ' a tab Tag equals the form Name.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' Creation happens only when no View CurrencyForm for this UserLogId is open.
                Dim frm As New CurrencyForm()
                frm.Status = CurrencyForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens TicketDepartmentForm in View status for obj, reusing a matching open instance.
    ''' </summary>
    Public Shared Sub ShowViewTicketDepartmentform(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' The match requires the type, View status, and equal UserLogId values on a
            ' non-Nothing EditedUserLog.
            Dim TicketDepartmentFormList = From item1 In My.Application.OpenForms.OfType(Of TicketDepartmentForm)()
                                           Where TypeOf item1 Is TicketDepartmentForm AndAlso
                                                 CType(item1, TicketDepartmentForm).Status = TicketDepartmentForm.StatusForm.View AndAlso
                                                 CType(item1, TicketDepartmentForm).EditedUserLog IsNot Nothing AndAlso
                                                 CType(item1, TicketDepartmentForm).EditedUserLog.UserLogId = obj.UserLogId
                                           Select item1
            If TicketDepartmentFormList.Count > 0 Then
                For Each item As TicketDepartmentForm In TicketDepartmentFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' A tab tagged with the form Name means the form is tab-hosted; otherwise it
                    ' is shown as a window.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' The new form is configured with View status and obj before it is shown.
                Dim frm As New TicketDepartmentForm()
                frm.Status = TicketDepartmentForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Search-or-create for VoucherTypeForm in View status, keyed on obj.UserLogId.
    ''' </summary>
    Public Shared Sub ShowViewVoucherTypeform(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' A View VoucherTypeForm for another UserLogId does not match, so both can be open at
            ' once.
            Dim VoucherTypeFormList = From item1 In My.Application.OpenForms.OfType(Of VoucherTypeForm)()
                                      Where TypeOf item1 Is VoucherTypeForm AndAlso
                                            CType(item1, VoucherTypeForm).Status = VoucherTypeForm.StatusForm.View AndAlso
                                            CType(item1, VoucherTypeForm).EditedUserLog IsNot Nothing AndAlso
                                            CType(item1, VoucherTypeForm).EditedUserLog.UserLogId = obj.UserLogId
                                      Select item1
            If VoucherTypeFormList.Count > 0 Then
                For Each item As VoucherTypeForm In VoucherTypeFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' Tab lookup by Tag versus Name decides how the existing form is brought
                    ' forward.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' Status and EditedUserLog are set before ShowForm, as the search on later calls
                ' depends on them.
                Dim frm As New VoucherTypeForm()
                frm.Status = VoucherTypeForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Shows TicketCategoryForm in View status for obj, or focuses the first matching open one.
    ''' </summary>
    Public Shared Sub ShowViewTicketCategoryform(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' Forms whose EditedUserLog is Nothing are excluded before UserLogId is compared.
            Dim TicketCategoryFormList = From item1 In My.Application.OpenForms.OfType(Of TicketCategoryForm)()
                                         Where TypeOf item1 Is TicketCategoryForm AndAlso
                                               CType(item1, TicketCategoryForm).Status = TicketCategoryForm.StatusForm.View AndAlso
                                               CType(item1, TicketCategoryForm).EditedUserLog IsNot Nothing AndAlso
                                               CType(item1, TicketCategoryForm).EditedUserLog.UserLogId = obj.UserLogId
                                         Select item1
            If TicketCategoryFormList.Count > 0 Then
                For Each item As TicketCategoryForm In TicketCategoryFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' Tab-hosted forms are selected via TabControl1; forms without a tagged tab
                    ' are shown and selected directly.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' Reached only when the match query returned no forms.
                Dim frm As New TicketCategoryForm()
                frm.Status = TicketCategoryForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same search-or-create flow for CategoryForm; a Nothing obj opens nothing.
    ''' </summary>
    Public Shared Sub ShowViewCategoryform(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' Reuse requires View status and an EditedUserLog with the same UserLogId as obj.
            Dim CategoryFormList = From item1 In My.Application.OpenForms.OfType(Of CategoryForm)()
                                   Where TypeOf item1 Is CategoryForm AndAlso
                                         CType(item1, CategoryForm).Status = CategoryForm.StatusForm.View AndAlso
                                         CType(item1, CategoryForm).EditedUserLog IsNot Nothing AndAlso
                                         CType(item1, CategoryForm).EditedUserLog.UserLogId = obj.UserLogId
                                   Select item1
            If CategoryFormList.Count > 0 Then
                For Each item As CategoryForm In CategoryFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    ' Only the first matching CategoryForm is brought forward.
                    Exit For
                Next
            Else
                ' Status and user log are set before ShowForm so this form is reused on repeat
                ' calls for the same log.
                Dim frm As New CategoryForm()
                frm.Status = CategoryForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or refocuses JobTypeForm in View status for the given user log.
    ''' </summary>
    Public Shared Sub ShowViewJobTypeform(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' JobTypeForm instances in another status or for another UserLogId are not candidates.
            Dim JobTypeFormList = From item1 In My.Application.OpenForms.OfType(Of JobTypeForm)()
                                  Where TypeOf item1 Is JobTypeForm AndAlso
                                        CType(item1, JobTypeForm).Status = JobTypeForm.StatusForm.View AndAlso
                                        CType(item1, JobTypeForm).EditedUserLog IsNot Nothing AndAlso
                                        CType(item1, JobTypeForm).EditedUserLog.UserLogId = obj.UserLogId
                                  Select item1
            If JobTypeFormList.Count > 0 Then
                For Each item As JobTypeForm In JobTypeFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' Tag-to-Name matching on the main tabs decides between tab selection and a
                    ' standalone Show.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' The new instance gets View status and obj before ShowForm.
                Dim frm As New JobTypeForm()
                frm.Status = JobTypeForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Search-or-create for ConvertionCostForm in View status, keyed on obj.UserLogId.
    ''' </summary>
    Public Shared Sub ShowViewConvertionCostform(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' A form matches only with a non-Nothing EditedUserLog whose UserLogId equals the
            ' requested one.
            Dim ConvertionCostFormList = From item1 In My.Application.OpenForms.OfType(Of ConvertionCostForm)()
                                         Where TypeOf item1 Is ConvertionCostForm AndAlso
                                               CType(item1, ConvertionCostForm).Status = ConvertionCostForm.StatusForm.View AndAlso
                                               CType(item1, ConvertionCostForm).EditedUserLog IsNot Nothing AndAlso
                                               CType(item1, ConvertionCostForm).EditedUserLog.UserLogId = obj.UserLogId
                                         Select item1
            If ConvertionCostFormList.Count > 0 Then
                For Each item As ConvertionCostForm In ConvertionCostFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' The tab route is used when a page's Tag equals the form Name; otherwise the
                    ' form is shown as a window.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' Runs only when no matching ConvertionCostForm is open.
                Dim frm As New ConvertionCostForm()
                frm.Status = ConvertionCostForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens ProductionDepartmentForm in View status for obj, or brings forward the first open one
    ''' for the same UserLogId.
    ''' </summary>
    Public Shared Sub ShowViewProductionDepartmentform(obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If Not obj Is Nothing Then
            ' Matching uses the same four conditions as every other method here: type, View
            ' status, non-Nothing EditedUserLog, equal UserLogId.
            Dim ProductionDepartmentFormList = From item1 In My.Application.OpenForms.OfType(Of ProductionDepartmentForm)()
                                               Where TypeOf item1 Is ProductionDepartmentForm AndAlso
                                                     CType(item1, ProductionDepartmentForm).Status = ProductionDepartmentForm.StatusForm.View AndAlso
                                                     CType(item1, ProductionDepartmentForm).EditedUserLog IsNot Nothing AndAlso
                                                     CType(item1, ProductionDepartmentForm).EditedUserLog.UserLogId = obj.UserLogId
                                               Select item1
            If ProductionDepartmentFormList.Count > 0 Then
                For Each item As ProductionDepartmentForm In ProductionDepartmentFormList.ToList()
                    Dim TabPageList = From item1 As Object In My.Forms.MainForm.TabControl1.TabPages
                                      Where CType(item1, XtraTabPage).Tag = item.Name
                                      Select item1

                    ' A tagged tab page selects the form inside the tab control; without one it is
                    ' shown and selected as its own window.
                    If TabPageList.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(item)
                        SelectForm(item)
                    Else
                        item.Show()
                        item.Select()
                    End If

                    Exit For
                Next
            Else
                ' View status and the user log are assigned before ShowForm, so later searches for
                ' this log find the new form.
                Dim frm As New ProductionDepartmentForm()
                frm.Status = ProductionDepartmentForm.StatusForm.View
                frm.EditedUserLog = obj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        ' The ready status is restored on every completed path, including when obj is Nothing.
        GlobalModule.SetStatusReady()
    End Sub


End Class
