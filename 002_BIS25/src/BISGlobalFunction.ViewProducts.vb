' Opens a record in read-only view by reusing an editor form that is already open on it, or by
' creating one if none is. Each public method handles one form type. It searches the application's
' open forms of that type for one whose EditedUserLog has the same ID as the UserLog passed in. If
' it finds one, it brings that form forward: through the main form's tab control when a tab page
' holds a control with that form's Name, and with Show and Select otherwise. If none matches, it
' builds a new form, sets Status to View and EditedUserLog, then calls ShowForm and SelectForm;
' every method wraps this in GlobalModule.SetStatusLoading and SetStatusReady.
Imports ZENTAVIO
Imports BIS.Framework
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraReports.Design
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Parameters

Partial Public Class BISGlobalFunction

#Region "VIEW"

    ''' <summary>
    ''' Brings up a WorkOrderForm in view mode for the given UserLog, reusing an open one with the
    ''' same ID; a Nothing argument opens nothing but still resets the status.
    ''' </summary>
    Public Shared Sub ShowViewWorkOrderForm(ByVal obj As UserLog)
        ' The loading status is set before the scan of open forms and cleared at the end on every
        ' path, including when obj is Nothing.
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' The query is deferred, so the Count below and the ToList in the loop each walk
            ' OpenForms again. Forms whose EditedUserLog is still Nothing are filtered out before
            ' .ID is read.
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of WorkOrderForm) _
                     Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                     Select aForm

            ' Count decides between reusing and creating. For example, if a WorkOrderForm with
            ' EditedUserLog.ID 7 is open and obj.ID is 7, that form is reused and no second copy
            ' is made.
            If aryForm.Count > 0 Then
                ' ToList takes a snapshot, so showing or selecting a form cannot disturb the loop;
                ' because of Exit For, only the first match in OpenForms order is acted on.
                For Each aForm In aryForm.ToList
                    ' TabPages is cast to Object, so item.Controls is resolved late-bound at run
                    ' time. Controls.Find with True searches each page's whole control tree by
                    ' Name, so a page counts as hosting the form when any nested control carries
                    ' that Name.
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    ' A tab hit means the form sits inside the main window, so it is activated
                    ' through the tab control first and then passed to SelectForm.
                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        ' No tab page holds the form, so it is shown and focused directly as its
                        ' own window.
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' Reached only when no open WorkOrderForm has an EditedUserLog with obj.ID.
                Dim zForm As New WorkOrderForm()
                ' Status and EditedUserLog are assigned before ShowForm, so the new form already
                ' carries view mode and its record when ShowForm receives it.
                zForm.Status = WorkOrderForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        ' Runs after either branch, and also when obj was Nothing.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same reuse-or-create sequence, for BillofMaterialForm. The match is on EditedUserLog.ID
    ''' alone, so two different UserLog objects with equal IDs lead to the same open form.
    ''' </summary>
    Public Shared Sub ShowViewBillOfMaterialform(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' Only forms that already carry a UserLog can match; a BillofMaterialForm open without
            ' one is ignored, and a new view form is created instead.
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of BillofMaterialForm) _
                     Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                     Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    If (arryTabShowed.Count > 0) Then
                        ' The tab control's SelectForm receives the form object, while the tab
                        ' search above used only its Name, so the two steps depend on that Name
                        ' identifying the hosted form.
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' A fresh BillofMaterialForm is built only when the search found nothing, so
                ' repeated calls with the same ID open at most one form from here.
                Dim zForm As New BillofMaterialForm()
                zForm.Status = BillofMaterialForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for ProductForm: reuse an open ProductForm whose EditedUserLog.ID equals
    ''' obj.ID, otherwise open a new one in view mode.
    ''' </summary>
    Public Shared Sub ShowViewProductform(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of ProductForm) _
                    Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                    Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    ' The tab search runs once per candidate, but with the Exit For below it runs
                    ' at most once per call.
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        ' Show comes before Select so the form is visible when it takes focus.
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' The new ProductForm goes through ShowForm with Nothing as the second argument
                ' and is then passed to SelectForm, in the same order as the other methods.
                Dim zForm As New ProductForm()
                zForm.Status = ProductForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for AccountForm, keyed on EditedUserLog.ID.
    ''' </summary>
    Public Shared Sub ShowViewAccountform(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of AccountForm) _
                       Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                       Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    ' Count > 0 means some tab page contains a control named like this form; a
                    ' page that matches only by that Name is treated the same way.
                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                ' Exit For stops after the first match, so any further AccountForm open on the
                ' same ID is left as it is.
                Exit For
                Next
            Else
                ' A new AccountForm is created in view mode when no open one matched obj.ID.
                Dim zForm As New AccountForm()
                zForm.Status = AccountForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for ShippingForm2.
    ''' </summary>
    Public Shared Sub ShowViewShippingForm2(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' OfType(Of ShippingForm2) narrows OpenForms to that type before the ID comparison, so
            ' forms of other types with the same ID are never considered.
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of ShippingForm2) _
                       Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                       Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                Exit For
                Next
            Else
                ' Status is set to ShippingForm2.StatusForm.View, the View value from that form's
                ' own StatusForm enum.
                Dim zForm As New ShippingForm2()
                zForm.Status = ShippingForm2.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for ReceivingForm.
    ''' </summary>
    Public Shared Sub ShowViewReceivingform(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of ReceivingForm) _
                      Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                      Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    ' When the form is hosted in a tab, both the tab control's SelectForm and the
                    ' shared SelectForm are called, in that order.
                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' A new ReceivingForm is built only when no open ReceivingForm matched; its
                ' EditedUserLog refers to the obj passed in.
                Dim zForm As New ReceivingForm()
                zForm.Status = ReceivingForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for ReceivingForm2. OfType(Of ReceivingForm2) never matches a form that is not
    ''' a ReceivingForm2, even if its EditedUserLog has the same ID.
    ''' </summary>
    Public Shared Sub ShowViewReceivingForm2(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of ReceivingForm2) _
                       Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                       Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    ' The tab path and the Show path both end with the existing form selected and
                    ' nothing created.
                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' The new form is typed as ReceivingForm2 and takes its View status from
                ' ReceivingForm2.StatusForm.
                Dim zForm As New ReceivingForm2()
                zForm.Status = ReceivingForm2.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for WarehouseTransferForm.
    ''' </summary>
    Public Shared Sub ShowViewWareHouseTransferform(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' The ID comparison uses = on EditedUserLog.ID and obj.ID, so the lookup keys only on
            ' that value, not on the UserLog instance.
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of WarehouseTransferForm) _
                       Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                       Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        ' Reached for a matching form that no tab page contains; it is shown and
                        ' selected as its own window.
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' A new WarehouseTransferForm is created in view mode when nothing matched.
                Dim zForm As New WarehouseTransferForm()
                zForm.Status = WarehouseTransferForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence, but the form type searched and created is VoucherForm.
    ''' </summary>
    Public Shared Sub ShowViewPOSVoucherform(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' Only VoucherForm instances are searched.
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of VoucherForm) _
                       Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                       Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' The new VoucherForm gets VoucherForm.StatusForm.View and obj before ShowForm is
                ' called.
                Dim zForm As New VoucherForm()
                zForm.Status = VoucherForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for PrinterForm, keyed on EditedUserLog.ID.
    ''' </summary>
    Public Shared Sub ShowViewPrinterform(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of PrinterForm) _
                       Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                       Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    ' A tab hit makes the tab control bring the page forward before SelectForm is
                    ' called.
                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' PrinterForm is created only on the no-match path.
                Dim zForm As New PrinterForm()
                zForm.Status = PrinterForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for PrizeForm.
    ''' </summary>
    Public Shared Sub ShowViewPrizeform(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of PrizeForm) _
                       Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                       Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    ' Both outcomes of this check leave the existing PrizeForm active; neither
                    ' creates a new one.
                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' A new PrizeForm is opened in view mode with obj as its EditedUserLog.
                Dim zForm As New PrizeForm()
                zForm.Status = PrizeForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for SalesVoucherForm, which is a separate type from the VoucherForm used by
    ''' ShowViewPOSVoucherform.
    ''' </summary>
    Public Shared Sub ShowViewSalesVoucherform(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' Matching is per type, so a VoucherForm open on the same ID does not satisfy this
            ' search.
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of SalesVoucherForm) _
                       Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                       Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' SalesVoucherForm is created in view mode only when no open SalesVoucherForm
                ' matched.
                Dim zForm As New SalesVoucherForm()
                zForm.Status = SalesVoucherForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for UserForm. The argument is the UserLog whose ID is matched, not a user
    ''' object.
    ''' </summary>
    Public Shared Sub ShowViewUserform(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of UserForm) _
                      Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                      Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    ' The tab check again uses the form's Name, found with a recursive search of
                    ' each page.
                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' A new UserForm receives UserForm.StatusForm.View and obj before ShowForm.
                Dim zForm As New UserForm()
                zForm.Status = UserForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for RoleForm.
    ''' </summary>
    Public Shared Sub ShowViewRoleForm(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of RoleForm) _
                      Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                      Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    ' Activation of an existing RoleForm goes through the tab control when the
                    ' form is docked and through Show/Select when it is not.
                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' RoleForm is created in view mode when no open RoleForm matched obj.ID.
                Dim zForm As New RoleForm()
                zForm.Status = RoleForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence for ProductSerialNumberForm.
    ''' </summary>
    Public Shared Sub ShowViewProductSerialNumberForm(ByVal obj As UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim aryForm = From aForm In My.Application.OpenForms.OfType(Of ProductSerialNumberForm) _
                      Where aForm.EditedUserLog IsNot Nothing AndAlso aForm.EditedUserLog.ID = obj.ID _
                      Select aForm

            If aryForm.Count > 0 Then
                For Each aForm In aryForm.ToList
                    Dim arryTabShowed = From item In My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object) _
                                  Where item IsNot Nothing AndAlso item.Controls.Find(aForm.Name, True).Count > 0 _
                                  Select item

                    ' Count > 0 here means at least one tab page contains a control with this
                    ' form's Name.
                    If (arryTabShowed.Count > 0) Then
                        My.Forms.MainForm.TabControl1.SelectForm(aForm)
                        SelectForm(aForm)
                    Else
                        aForm.Show()
                        aForm.Select()
                    End If
                    Exit For
                Next
            Else
                ' Status and EditedUserLog are set before ShowForm, as in every method above.
                Dim zForm As New ProductSerialNumberForm()
                zForm.Status = ProductSerialNumberForm.StatusForm.View
                zForm.EditedUserLog = obj
                ShowForm(zForm, Nothing)
                SelectForm(zForm)
            End If

        End If
        ' Clears the loading status on every path through this method.
        GlobalModule.SetStatusReady()
    End Sub
#End Region

End Class
