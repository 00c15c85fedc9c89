' Shared helpers that open editor windows for locker statuses, budgets, ticket categories, voucher
' types, reject reasons, ticket responses and ticket departments. Most create paths run the same
' sequence: show loading status, check module access and insert rights through GlobalModule.SQL,
' then look for a matching form that is already open. A matching form is either brought forward or
' a new one is built and shown through ShowForm and SelectForm; for blank forms,
' MySettings.AllowShowMultipleNewForm decides between these. The ticket response path skips the
' access checks. Instead it reloads the ticket and the login user's sender and recipient links to
' pick the form's mode. Status is set back to ready before each normal exit.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Common
Imports ZENTAVIO.AlriVio.Security
Imports IxroRel.AdoNetOOP
Imports IxroRel.OOP
Imports MT.WindowsUI
Imports DevExpress.XtraReports.UI
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.DataAccess.Sql
Imports DevExpress.DataAccess
Imports DevExpress.XtraCharts
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.RichEdit.Export
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.Dashboard
Imports DevExpress.DashboardWin
Imports DevExpress.Utils

Partial Public Class BISGlobalFunction


    ''' <summary>
    ''' Accepts a LokerStatus, a DataRowView or a DataRow and opens it for editing. Any other type,
    ''' or Nothing, leaves Obj as Nothing, so no form opens and only the status bar is toggled.
    ''' </summary>
    Public Shared Sub EditLokerStatusForm(ByVal dr As Object)
        Dim Obj As LokerStatus
        GlobalModule.SetStatusLoading()
        If TypeOf dr Is LokerStatus Then
            Obj = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' A DataRowView is converted through its underlying Row, so both row forms go through
            ' the same ConvertToObject mapping.
            Obj = GlobalModule.SQL.ConvertToObject(Of LokerStatus)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            Obj = GlobalModule.SQL.ConvertToObject(Of LokerStatus)(CType(dr, DataRow))
        End If

        If Not Obj Is Nothing Then
            ' An open form editing a record with the same LokerStatusNo is reused, so one record never
            ' gets two edit windows.
            Dim active = From f As LockerStatusForm In My.Application.OpenForms.OfType(Of LockerStatusForm)().Where(Function(x) x.EditedObject IsNot Nothing AndAlso x.EditedObject.LokerStatusNo = Obj.LokerStatusNo)
            ' Only the first matching form is used, even if several edit the same LokerStatusNo.
            If active.Count > 0 Then
                Dim frm = active.ToList()(0)
                ' A form hosted in a page of MainForm.TabControl1 is brought forward by selecting
                ' its tab. A form with no such page is a standalone window, so it is shown and
                ' focused directly instead.
                Dim active2 = From tab In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(x) CType(x, BaseXtraTabPage).Form Is frm)
                If active2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, LockerStatusForm).Show()
                    CType(frm, LockerStatusForm).Select()
                End If
            Else
                ' Status and EditedObject are both set before ShowForm is called, so the form
                ' already carries its record and Edit mode when it is displayed.
                Dim NewLockerStatus As New LockerStatusForm
                NewLockerStatus.Status = LockerStatusForm.StatusForm.Edit
                NewLockerStatus.EditedObject = Obj
                ShowForm(NewLockerStatus, Nothing)
                SelectForm(NewLockerStatus)
            End If

        End If

        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens a blank budget editor, or brings forward an existing one, after the access checks
    ''' pass.
    ''' </summary>
    Public Shared Sub CreateNewBudget()
        GlobalModule.SetStatusLoading()
        Dim typ As ModuleItemTypes = ModuleItemTypes.Budget
        ' Ready status is restored before the message box appears. Without that, a denied user
        ' would leave the status bar stuck in loading state.
        If Not GlobalModule.SQL.HasModule(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' Having the module is not enough: insert rights are checked separately, and failing
        ' either check ends the method in the same way.
        If Not GlobalModule.SQL.CanInsert(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' A form counts as an open new budget when it has no edited object yet, or when it is in
        ' Add state. Only the first such form is reused.
        Dim active = From f As BudgetForm In My.Application.OpenForms.OfType(Of BudgetForm)().Where(Function(x) (x.EditedObject Is Nothing OrElse x.Status = BudgetForm.StatusForm.Add))
        Dim NewBudget As BudgetForm
        If active.Count > 0 Then
            ' Example: one blank BudgetForm is already open. With AllowShowMultipleNewForm True, a
            ' second blank form is opened beside it. With False, the open form is brought forward
            ' and no new form is created.
            If MySettings.AllowShowMultipleNewForm Then
                NewBudget = New BudgetForm
                NewBudget.Status = BudgetForm.StatusForm.Add
                ShowForm(NewBudget, Nothing)
                SelectForm(NewBudget)
            Else
                ' Reuse follows the same tab-or-window rule as EditLokerStatusForm.
                NewBudget = active.ToList()(0)
                Dim active2 = From tab In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(x) CType(x, BaseXtraTabPage).Form Is NewBudget)
                If active2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(NewBudget)
                    SelectForm(NewBudget)
                Else
                    NewBudget.Show()
                    NewBudget.Select()
                End If
            End If
        Else
            ' No blank form is open, so a new one is created in Add state whatever the setting
            ' says.
            NewBudget = New BudgetForm
            NewBudget.Status = BudgetForm.StatusForm.Add
            ShowForm(NewBudget, Nothing)
            SelectForm(NewBudget)
        End If
        GlobalModule.SetStatusReady()

    End Sub

    ''' <summary>
    ''' Modal variant for callers that need the created category back. It returns the saved record
    ''' on OK, and Nothing when access is denied or the dialog ends any other way.
    ''' </summary>
    Public Shared Function CreateNewTicketCategoryDialog() As TicketCategory
        GlobalModule.SetStatusLoading()
        Dim typ As ModuleItemTypes = ModuleItemTypes.TicketCategory
        If Not GlobalModule.SQL.HasModule(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return Nothing
        End If
        If Not GlobalModule.SQL.CanInsert(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return Nothing
        End If

        Dim NewTicketCategory As New TicketCategoryForm
        NewTicketCategory.Status = TicketCategoryForm.StatusForm.Add
        ' NextButton is disabled only in this dialog path; the tabbed path in
        ' CreateNewTicketCategory leaves it as the form sets it.
        NewTicketCategory.NextButton.Enabled = False
        ' Ready status is set before ShowDialog, because ShowDialog blocks until the user closes
        ' the form.
        GlobalModule.SetStatusReady()
        ' After the form is disposed, the caller gets the record held in EditedObject.
        If (NewTicketCategory.ShowDialog = Windows.Forms.DialogResult.OK) Then
            NewTicketCategory.Dispose()
            Return NewTicketCategory.EditedObject
        Else
            NewTicketCategory.Dispose()
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Non-modal counterpart of CreateNewTicketCategoryDialog, using the shared open-or-reuse
    ''' sequence.
    ''' </summary>
    Public Shared Sub CreateNewTicketCategory()
        GlobalModule.SetStatusLoading()
        Dim typ As ModuleItemTypes = ModuleItemTypes.TicketCategory
        If Not GlobalModule.SQL.HasModule(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanInsert(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Unlike the budget rule, a form counts as blank when it has no edited object, or when its
        ' TicketCategoryNo is zero or less and ExistsInDatabase is True. Example: a form editing
        ' category 5 is never reused here, while a form with no edited object is.
        Dim active = From f As TicketCategoryForm In My.Application.OpenForms.OfType(Of TicketCategoryForm)().Where(Function(x) (x.EditedObject Is Nothing OrElse (CType(x.EditedObject, TicketCategory).TicketCategoryNo <= 0 AndAlso CType(x.EditedObject, TicketCategory).ExistsInDatabase)))
        Dim NewTicketCategory As TicketCategoryForm
        If active.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                NewTicketCategory = New TicketCategoryForm
                NewTicketCategory.Status = TicketCategoryForm.StatusForm.Add
                ShowForm(NewTicketCategory, Nothing)
                SelectForm(NewTicketCategory)
            Else
                NewTicketCategory = active.ToList()(0)
                Dim active2 = From tab In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(x) CType(x, BaseXtraTabPage).Form Is NewTicketCategory)
                If active2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(NewTicketCategory)
                    SelectForm(NewTicketCategory)
                Else
                    NewTicketCategory.Show()
                    NewTicketCategory.Select()
                End If
            End If
        Else
            NewTicketCategory = New TicketCategoryForm
            NewTicketCategory.Status = TicketCategoryForm.StatusForm.Add
            ShowForm(NewTicketCategory, Nothing)
            SelectForm(NewTicketCategory)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Access is checked against the VoucherArchive module item type, not a separate voucher-type
    ''' entry.
    ''' </summary>
    Public Shared Sub CreateNewVoucherType()
        GlobalModule.SetStatusLoading()
        Dim typ As ModuleItemTypes = ModuleItemTypes.VoucherArchive
        If Not GlobalModule.SQL.HasModule(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanInsert(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' This uses the same reuse rule as CreateNewBudget.
        Dim active = From f As VoucherTypeForm In My.Application.OpenForms.OfType(Of VoucherTypeForm)().Where(Function(x) (x.EditedObject Is Nothing OrElse x.Status = VoucherTypeForm.StatusForm.Add))
        Dim NewVoucher As VoucherTypeForm
        If active.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                NewVoucher = New VoucherTypeForm
                NewVoucher.Status = VoucherTypeForm.StatusForm.Add
                ShowForm(NewVoucher, Nothing)
                SelectForm(NewVoucher)
            Else
                NewVoucher = active.ToList()(0)
                Dim active2 = From tab In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(x) CType(x, BaseXtraTabPage).Form Is NewVoucher)
                If active2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(NewVoucher)
                    SelectForm(NewVoucher)
                Else
                    NewVoucher.Show()
                    NewVoucher.Select()
                End If
            End If
        Else
            NewVoucher = New VoucherTypeForm
            NewVoucher.Status = VoucherTypeForm.StatusForm.Add
            ShowForm(NewVoucher, Nothing)
            SelectForm(NewVoucher)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same sequence as CreateNewTicketCategory, with the blank-form test applied to
    ''' RejectReasonNo.
    ''' </summary>
    Public Shared Sub CreateNewRejectReason()
        GlobalModule.SetStatusLoading()
        Dim typ As ModuleItemTypes = ModuleItemTypes.RejectReason
        If Not GlobalModule.SQL.HasModule(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanInsert(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' A form qualifies when EditedObject is Nothing, or when RejectReasonNo is zero or less
        ' and ExistsInDatabase is True.
        Dim active = From f As RejectReasonForm In My.Application.OpenForms.OfType(Of RejectReasonForm)().Where(Function(x) (x.EditedObject Is Nothing OrElse (CType(x.EditedObject, RejectReason).RejectReasonNo <= 0 AndAlso CType(x.EditedObject, RejectReason).ExistsInDatabase)))
        Dim newReject As RejectReasonForm
        If active.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                newReject = New RejectReasonForm
                newReject.Status = RejectReasonForm.StatusForm.Add
                ShowForm(newReject, Nothing)
                SelectForm(newReject)
            Else
                newReject = active.ToList()(0)
                Dim active2 = From tab In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(x) CType(x, BaseXtraTabPage).Form Is newReject)
                If active2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(newReject)
                    SelectForm(newReject)
                Else
                    newReject.Show()
                    newReject.Select()
                End If
            End If
        Else
            newReject = New RejectReasonForm
            newReject.Status = RejectReasonForm.StatusForm.Add
            ShowForm(newReject, Nothing)
            SelectForm(newReject)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Only a Ticket argument opens anything. Nothing or any other type just toggles the status bar
    ''' and returns.
    ''' </summary>
    Public Shared Sub CreateNewTicketRespon(Optional Obj As Object = Nothing)
        GlobalModule.SetStatusLoading()

        If TypeOf Obj Is Ticket Then
            Dim TicketFilter As Ticket = Obj

            ' A TicketResponForm already open for this ticket is reused, and the ticket lookups
            ' below are skipped.
            Dim active = From f As TicketResponForm In My.Application.OpenForms.OfType(Of TicketResponForm)().Where(Function(x) x.Ticketinfo IsNot Nothing AndAlso x.Ticketinfo.TicketNo = TicketFilter.TicketNo)
            If active.Count > 0 Then
                Dim frm = active.ToList()(0)
                Dim active2 = From tab In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(x) CType(x, BaseXtraTabPage).Form Is frm)

                If active2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    CType(frm, TicketResponForm).Show()
                    CType(frm, TicketResponForm).Select()
                End If
            Else
                Dim NewTicket As New TicketResponForm
                ' The ticket is reloaded by TicketNo rather than taken from the argument. If no
                ' row is found, the method returns without opening a form; the form created above
                ' is then never shown.
                Dim TicketInfo As Ticket = SQL.SelectObject(Of Ticket)(DbColumns.TicketNo, TicketFilter.TicketNo, "")
                If TicketInfo Is Nothing Then
                    GlobalModule.SetStatusReady()
                    Exit Sub
                End If

                ' The four variables below record how the login user relates to the ticket. They
                ' stay Nothing unless a lookup finds a row, and their combination later picks the
                ' form mode.
                NewTicket.Ticketinfo = TicketInfo
                Dim TicketFrom As TicketFromUser = Nothing
                Dim TicketFromDepDetail As TicketDepartmentDetail = Nothing
                Dim ToUser As TicketTo = Nothing
                Dim ToUserDepDetail As TicketDepartmentDetail = Nothing
                ' TicketFromNo decides where the sender link is searched: a TicketFromUser row for
                ' this ticket and user, the user's membership in one of the ticket's sender
                ' departments, or both.
                If TicketInfo.TicketFromNo = EnumTicketDestinationNo.User Then 'jika from User
                    ' The lookup matches FromUserName against the login user name and TicketNo
                    ' against this ticket. A result is found only if the login user is the named
                    ' sender.
                    TicketFrom = SQL.SelectTable(Of TicketFromUser)(DbColumns.FromUserName, DbColumns.TicketNo, SQL.LoginUser.UserName, TicketInfo.TicketNo, "")
                ElseIf TicketInfo.TicketFromNo = EnumTicketDestinationNo.Department Then 'jika from Department
                    Dim tmpFromDep = SQL.SelectTable(Of TicketFromDepartment)(DbColumns.TicketNo, TicketInfo.TicketNo, "")
                    If Not tmpFromDep Is Nothing Then
                        For Each d In tmpFromDep
                            Dim tmpDep = SQL.SelectObject(Of TicketDepartment)(DbColumns.TicketDepartmentNo, d.FromTicketDepartmentNo, "")
                            If Not tmpDep Is Nothing Then 'cek ada atau enggak departmentnya 
                                ' The detail row is looked up by the login user name and this
                                ' department. The loop stops at the first listed department that
                                ' exists and has such a row. If none is found, TicketFromDepDetail
                                ' stays Nothing.
                                Dim objTmpDetail = SQL.SelectTable(Of TicketDepartmentDetail)(DbColumns.UserName, DbColumns.TicketDepartmentNo, SQL.LoginUser.UserName, d.FromTicketDepartmentNo, "")
                                If Not objTmpDetail Is Nothing Then
                                    TicketFromDepDetail = objTmpDetail
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                ElseIf TicketInfo.TicketFromNo = EnumTicketDestinationNo.Both Then 'Jika from User dan dari Department
                    ' With Both, the direct user link is tried first. Departments are searched
                    ' only when it is missing, so TicketFromDepDetail stays Nothing whenever
                    ' TicketFrom is found.
                    TicketFrom = SQL.SelectTable(Of TicketFromUser)(DbColumns.FromUserName, DbColumns.TicketNo, SQL.LoginUser.UserName, TicketInfo.TicketNo, "")
                    If TicketFrom Is Nothing Then
                        Dim tmpFromDep = SQL.SelectTable(Of TicketFromDepartment)(DbColumns.TicketNo, TicketInfo.TicketNo, "")
                        If Not tmpFromDep Is Nothing Then
                            For Each d In tmpFromDep
                                Dim tmpDep = SQL.SelectObject(Of TicketDepartment)(DbColumns.TicketDepartmentNo, d.FromTicketDepartmentNo, "")
                                If Not tmpDep Is Nothing Then 'cek ada atau enggak departmentnya 
                                    Dim objTmpDetail = SQL.SelectTable(Of TicketDepartmentDetail)(DbColumns.UserName, DbColumns.TicketDepartmentNo, SQL.LoginUser.UserName, d.FromTicketDepartmentNo, "")
                                    If Not objTmpDetail Is Nothing Then
                                        TicketFromDepDetail = objTmpDetail
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If

                ' The recipient side mirrors the sender side, using TicketTo and
                ' TicketDepartmentTo rows and the ticket's TicketDestinationNo.
                If TicketInfo.TicketDestinationNo = EnumTicketDestinationNo.User Then 'ditujukan kepada ToUser
                    ToUser = SQL.SelectTable(Of TicketTo)(DbColumns.ToUserName, DbColumns.TicketNo, SQL.LoginUser.UserName, TicketInfo.TicketNo, "")
                ElseIf TicketInfo.TicketDestinationNo = EnumTicketDestinationNo.Department Then 'di Tujukan kepada Department
                    ' Each listed recipient department must still exist as a TicketDepartment row
                    ' before the user's membership in it is checked. The loop stops at the first
                    ' department that has a detail row for the login user.
                    Dim tmpToDep = SQL.SelectTable(Of TicketDepartmentTo)(DbColumns.TicketNo, TicketInfo.TicketNo, "")
                    If Not tmpToDep Is Nothing Then
                        For Each d In tmpToDep
                            Dim tmpDep = SQL.SelectObject(Of TicketDepartment)(DbColumns.TicketDepartmentNo, d.ToTicketDepartmentNo, "")
                            If Not tmpDep Is Nothing Then
                                Dim ObjTmpDetail = SQL.SelectTable(Of TicketDepartmentDetail)(DbColumns.UserName, DbColumns.TicketDepartmentNo, SQL.LoginUser.UserName, d.ToTicketDepartmentNo, "")
                                If Not ObjTmpDetail Is Nothing Then
                                    ToUserDepDetail = ObjTmpDetail
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                ElseIf TicketInfo.TicketDestinationNo = EnumTicketDestinationNo.Both Then 'Di tujukan keduanya
                    ' As on the sender side, departments are searched only when no direct TicketTo
                    ' row exists for the login user.
                    ToUser = SQL.SelectTable(Of TicketTo)(DbColumns.ToUserName, DbColumns.TicketNo, SQL.LoginUser.UserName, TicketInfo.TicketNo, "")
                    If ToUser Is Nothing Then
                        Dim tmpToDep = SQL.SelectTable(Of TicketDepartmentTo)(DbColumns.TicketNo, TicketInfo.TicketNo, "")
                        If Not tmpToDep Is Nothing Then
                            For Each d In tmpToDep
                                Dim tmpDep = SQL.SelectObject(Of TicketDepartment)(DbColumns.TicketDepartmentNo, d.ToTicketDepartmentNo, "")
                                If Not tmpDep Is Nothing Then
                                    Dim ObjTmpDetail = SQL.SelectTable(Of TicketDepartmentDetail)(DbColumns.UserName, DbColumns.TicketDepartmentNo, SQL.LoginUser.UserName, d.ToTicketDepartmentNo, "")
                                    If Not ObjTmpDetail Is Nothing Then
                                        ToUserDepDetail = ObjTmpDetail
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
                ' The closed check reads TicketStatusNo from TicketInfo reloaded above, so the
                ' stored row decides whether the form opens as Closed.
                If TicketInfo.TicketStatusNo = 3 Then

                    ' The Closed path skips the role checks, so the four lookups above do not
                    ' affect the mode in this branch.
                    NewTicket.Status = TicketResponForm.StatusForm.Closed
                    ShowForm(NewTicket, Nothing)
                    SelectForm(NewTicket)
                Else
                    ' Sender links are checked before recipient links, so a user who is both
                    ' sender and recipient gets Reply. Example: no TicketFromUser row and no
                    ' sender department match, but membership in a listed recipient department,
                    ' sets ToUserDepDetail and gives Respon.
                    If Not TicketFrom Is Nothing Then
                        NewTicket.Status = TicketResponForm.StatusForm.Reply
                    ElseIf Not TicketFromDepDetail Is Nothing Then
                        NewTicket.Status = TicketResponForm.StatusForm.Reply
                    ElseIf Not ToUser Is Nothing Then
                        NewTicket.Status = TicketResponForm.StatusForm.Respon
                    ElseIf Not ToUserDepDetail Is Nothing Then
                        NewTicket.Status = TicketResponForm.StatusForm.Respon
                    Else
                        NewTicket.Status = TicketResponForm.StatusForm.Closed
                    End If

                    ShowForm(NewTicket, Nothing)
                    SelectForm(NewTicket)
                End If
            End If

            ' Exit Sub here keeps the final SetStatusReady from running a second time after a
            ' Ticket has been handled.
            GlobalModule.SetStatusReady()
            Exit Sub
        End If
        ' Reached only when Obj is not a Ticket.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same open-or-reuse sequence as CreateNewTicketCategory, gated on the TicketDepartment module
    ''' item type.
    ''' </summary>
    Public Shared Sub CreateNewTicketDepartment()
        GlobalModule.SetStatusLoading()
        Dim typ As ModuleItemTypes = ModuleItemTypes.TicketDepartment
        If Not GlobalModule.SQL.HasModule(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanInsert(typ, ObjectTypes.Module) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' The blank-form test reads TicketDepartmentNo: a form qualifies when it has no edited
        ' object, or when that number is zero or less and ExistsInDatabase is True.
        Dim active = From f As TicketDepartmentForm In My.Application.OpenForms.OfType(Of TicketDepartmentForm)().Where(Function(x) (x.EditedObject Is Nothing OrElse (CType(x.EditedObject, TicketDepartment).TicketDepartmentNo <= 0 AndAlso CType(x.EditedObject, TicketDepartment).ExistsInDatabase)))
        Dim NewTicketDepartment As TicketDepartmentForm
        If active.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                NewTicketDepartment = New TicketDepartmentForm
                NewTicketDepartment.Status = TicketDepartmentForm.StatusForm.Add
                ShowForm(NewTicketDepartment, Nothing)
                SelectForm(NewTicketDepartment)
            Else
                ' Only the first qualifying form is reused when multiple new forms are not
                ' allowed.
                NewTicketDepartment = active.ToList()(0)
                Dim active2 = From tab In MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(x) CType(x, BaseXtraTabPage).Form Is NewTicketDepartment)
                If active2.Count > 0 Then
                    MainForm.TabControl1.SelectForm(NewTicketDepartment)
                    SelectForm(NewTicketDepartment)
                Else
                    NewTicketDepartment.Show()
                    NewTicketDepartment.Select()
                End If
            End If
        Else
            NewTicketDepartment = New TicketDepartmentForm
            NewTicketDepartment.Status = TicketDepartmentForm.StatusForm.Add
            ShowForm(NewTicketDepartment, Nothing)
            SelectForm(NewTicketDepartment)
        End If
        GlobalModule.SetStatusReady()
    End Sub

End Class
