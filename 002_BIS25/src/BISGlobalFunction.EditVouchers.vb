' Each public method opens an edit form for one kind of record. The record can arrive as the
' entity object itself, a DataRowView or a DataRow; rows are turned into the entity through
' SQL.ConvertToObject. If an open form of the matching type already edits a record with the same
' key number, that form is brought forward instead of opening a second one. Otherwise a new form
' is created in Edit status, given the entity, shown through ShowForm and selected. Every method
' starts with SetStatusLoading and ends with SetStatusReady. EditAdvanceReportForm also asks for a
' date range before a new form is shown.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Net.Mail
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports 
Imports DevExpress.XtraReports.UI 
Imports IxroRel.AdoNetOOP
Imports BISFramework.Query
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraEditors
Imports MT.XtraForms
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars
Imports BISFramework.Utils
Imports DevExpress.Utils.Menu
Partial Public Class BISGlobalFunction
    ''' <summary>
    ''' Takes an untyped argument so that grid rows and entity objects can share one entry point. If
    ''' dr is Nothing or any other type, none of the three branches runs, entity stays Nothing, and
    ''' the method only switches the status to loading and back to ready.
    ''' </summary>
    Public Shared Sub EditVoucherTypeForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.VoucherType = Nothing
        ' The entity type is tested first. A DataRowView is not a DataRow, so it gets its own
        ' branch that passes its underlying Row to the converter.
        If TypeOf dr Is ZENTAVIO.VoucherType Then
            ' Assigning the Object parameter straight to the typed variable relies on implicit
            ' narrowing conversion.
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.VoucherType)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.VoucherType)(dr)
        End If
        If entity IsNot Nothing Then
            ' The query is deferred. Count and each ToList call below run it again over the
            ' current OpenForms collection. Forms whose EditedObject is Nothing are filtered out
            ' first, so the VoucherTypeNo comparison never reads a key from Nothing. For example,
            ' an entity with VoucherTypeNo 12 matches only a VoucherTypeForm already editing
            ' record 12.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of VoucherTypeForm)() _
                                   Where DirectCast(mform, VoucherTypeForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, VoucherTypeForm).EditedObject.VoucherTypeNo = entity.VoucherTypeNo _
                                   Select DirectCast(mform, VoucherTypeForm)
            ' If several open forms edit the same key, only the first one in OpenForms order is
            ' reused.
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    ' Tab pages are matched to the form only by comparing each page's CaptionName
                    ' with the form's Text. A docked form whose Text differs from every caption
                    ' therefore takes the Else branch.
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    If tabpages.Count > 0 Then
                        ' The hosting tab is activated first, then SelectForm is called on the
                        ' same form instance.
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                        SelectForm(openedform.ToList()(0))
                    Else
                        ' No tab shows this form's caption, so the form is shown and focused as a
                        ' window on its own.
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                ' Status and EditedObject are both set before ShowForm, so the form already holds
                ' Edit status and its record when it is displayed.
                Dim frm As New VoucherTypeForm
                frm.Status = VoucherTypeForm.StatusForm.Edit
                frm.EditedObject = entity
                BISGlobalFunction.ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        ' Reached on every path that does not throw, including the path where no entity could be
        ' built.
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same lookup-or-open sequence as EditVoucherTypeForm, for TicketDepartment records matched by
    ''' TicketDepartmentNo.
    ''' </summary>
    Public Shared Sub EditTicketDepartmentForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.TicketDepartment = Nothing
        If TypeOf dr Is ZENTAVIO.TicketDepartment Then
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.TicketDepartment)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.TicketDepartment)(dr)
        End If
        If entity IsNot Nothing Then
            ' An existing TicketDepartmentForm is reused only when its EditedObject is set and has
            ' the same TicketDepartmentNo.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of TicketDepartmentForm)() _
                                   Where DirectCast(mform, TicketDepartmentForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, TicketDepartmentForm).EditedObject.TicketDepartmentNo = entity.TicketDepartmentNo _
                                   Select DirectCast(mform, TicketDepartmentForm)
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    If tabpages.Count > 0 Then
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                        SelectForm(openedform.ToList()(0))
                    Else
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                ' No matching form is open, so a new one is built in Edit status around the
                ' converted entity.
                Dim frm As New TicketDepartmentForm
                frm.Status = TicketDepartmentForm.StatusForm.Edit
                frm.EditedObject = entity
                BISGlobalFunction.ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same lookup-or-open sequence, for Ticket records matched by TicketNo.
    ''' </summary>
    Public Shared Sub EditTicketForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.Ticket = Nothing
        If TypeOf dr Is ZENTAVIO.Ticket Then
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.Ticket)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.Ticket)(dr)
        End If
        If entity IsNot Nothing Then
            ' The match is by TicketNo only. Two different Ticket objects with equal TicketNo
            ' count as the same record here.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of TicketForm)() _
                                   Where DirectCast(mform, TicketForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, TicketForm).EditedObject.TicketNo = entity.TicketNo _
                                   Select DirectCast(mform, TicketForm)
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    If tabpages.Count > 0 Then
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                        SelectForm(openedform.ToList()(0))
                    Else
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                ' A new TicketForm is created only when no open TicketForm edits this TicketNo.
                Dim frm As New TicketForm
                frm.Status = TicketForm.StatusForm.Edit
                frm.EditedObject = entity
                BISGlobalFunction.ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens ProductSerialNumberForm for a ProductSerialNumber entity. The method name is shorter
    ''' than the entity and form names it works with.
    ''' </summary>
    Public Shared Sub EditSerialNumberForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.ProductSerialNumber = Nothing
        If TypeOf dr Is ZENTAVIO.ProductSerialNumber Then
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.ProductSerialNumber)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.ProductSerialNumber)(dr)
        End If
        If entity IsNot Nothing Then
            ' Matching uses ProductSerialNumberNo from both the open form's EditedObject and the
            ' incoming entity.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of ProductSerialNumberForm)() _
                                   Where DirectCast(mform, ProductSerialNumberForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, ProductSerialNumberForm).EditedObject.ProductSerialNumberNo = entity.ProductSerialNumberNo _
                                   Select DirectCast(mform, ProductSerialNumberForm)
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    If tabpages.Count > 0 Then
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                        SelectForm(openedform.ToList()(0))
                    Else
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                ' A new form is built only when the deferred query above finds no form with the
                ' same ProductSerialNumberNo.
                Dim frm As New ProductSerialNumberForm
                frm.Status = ProductSerialNumberForm.StatusForm.Edit
                frm.EditedObject = entity
                BISGlobalFunction.ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Follows the shared pattern with two differences. When a form is reused through its tab,
    ''' SelectForm is not called afterwards. When a new form is needed, the user is first asked for
    ''' a date range, and the form is shown only if that prompt returns True.
    ''' </summary>
    Public Shared Sub EditAdvanceReportForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.AdvanceReport = Nothing
        If TypeOf dr Is ZENTAVIO.AdvanceReport Then
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.AdvanceReport)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.AdvanceReport)(dr)
        End If
        If entity IsNot Nothing Then
            ' An AdvanceReportForm is reused when its EditedObject has the same AdvanceReportNo.
            ' In that case no date prompt is shown, and the existing form keeps the range it was
            ' opened with.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of AdvanceReportForm)() _
                                   Where DirectCast(mform, AdvanceReportForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, AdvanceReportForm).EditedObject.AdvanceReportNo = entity.AdvanceReportNo _
                                   Select DirectCast(mform, AdvanceReportForm)
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    ' Unlike the other methods, this branch only activates the tab and does not
                    ' follow it with SelectForm.
                    If tabpages.Count > 0 Then
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                    Else
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                Dim frm As New AdvanceReportForm
                frm.Status = AdvanceReportForm.StatusForm.Edit
                ' The status is set back to ready before the prompt, so it does not show loading
                ' while waiting for the user's input.
                SetStatusReady()
                ' The entity's QueryID is cast to EnumSelectInheritType and passed with the new
                ' form's FromDate and Todate. The form is shown only when PromptDateFilter returns
                ' True.
                If PromptDateFilter(CType(entity.QueryID, ZENTAVIO.AlriVio.Query.EnumSelectInheritType), frm.FromDate, frm.Todate) Then
                    ' Loading status resumes only for the work of attaching the entity and showing
                    ' the form.
                    SetStatusLoading()
                    frm.EditedObject = entity
                    BISGlobalFunction.ShowForm(frm, Nothing)
                    SelectForm(frm)
                Else
                    ' The prompt returned False. The form was never shown or assigned an entity,
                    ' so it is disposed here and nothing stays open.
                    frm.Dispose()
                End If
            End If
        End If
        ' On the False path the status was already set to ready at the prompt, and this call sets
        ' it again.
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same lookup-or-open sequence, for Account records matched by AccountNo.
    ''' </summary>
    Public Shared Sub EditAccountForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.Account = Nothing
        If TypeOf dr Is ZENTAVIO.Account Then
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.Account)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.Account)(dr)
        End If
        If entity IsNot Nothing Then
            ' Reuse requires an open AccountForm whose EditedObject has the same AccountNo as the
            ' incoming entity.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of AccountForm)() _
                                   Where DirectCast(mform, AccountForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, AccountForm).EditedObject.AccountNo = entity.AccountNo _
                                   Select DirectCast(mform, AccountForm)
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    If tabpages.Count > 0 Then
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                        SelectForm(openedform.ToList()(0))
                    Else
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                ' A new AccountForm gets Edit status and the entity before ShowForm, then is
                ' selected.
                Dim frm As New AccountForm
                frm.Status = AccountForm.StatusForm.Edit
                frm.EditedObject = entity
                BISGlobalFunction.ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same lookup-or-open sequence, for SalesVoucher records matched by SalesVoucherNo.
    ''' </summary>
    Public Shared Sub EditSalesVoucherForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.SalesVoucher = Nothing
        If TypeOf dr Is ZENTAVIO.SalesVoucher Then
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.SalesVoucher)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.SalesVoucher)(dr)
        End If
        If entity IsNot Nothing Then
            ' SalesVoucherForm instances are matched by SalesVoucherNo. EditSalesForm below uses a
            ' separate form type and key, so a SalesVoucherForm is never reused for a Sales
            ' record.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of SalesVoucherForm)() _
                                   Where DirectCast(mform, SalesVoucherForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, SalesVoucherForm).EditedObject.SalesVoucherNo = entity.SalesVoucherNo _
                                   Select DirectCast(mform, SalesVoucherForm)
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    If tabpages.Count > 0 Then
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                        SelectForm(openedform.ToList()(0))
                    Else
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                Dim frm As New SalesVoucherForm
                frm.Status = SalesVoucherForm.StatusForm.Edit
                frm.EditedObject = entity
                BISGlobalFunction.ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same lookup-or-open sequence, for Sales records matched by SalesNo.
    ''' </summary>
    Public Shared Sub EditSalesForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.Sales = Nothing
        If TypeOf dr Is ZENTAVIO.Sales Then
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.Sales)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.Sales)(dr)
        End If
        If entity IsNot Nothing Then
            ' Only forms of type SalesForm are searched, compared on SalesNo.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of SalesForm)() _
                                   Where DirectCast(mform, SalesForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, SalesForm).EditedObject.SalesNo = entity.SalesNo _
                                   Select DirectCast(mform, SalesForm)
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    If tabpages.Count > 0 Then
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                        SelectForm(openedform.ToList()(0))
                    Else
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                Dim frm As New SalesForm
                frm.Status = SalesForm.StatusForm.Edit
                frm.EditedObject = entity
                BISGlobalFunction.ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same lookup-or-open sequence, for Voucher records matched by VoucherNo.
    ''' </summary>
    Public Shared Sub EditVoucherForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.Voucher = Nothing
        If TypeOf dr Is ZENTAVIO.Voucher Then
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.Voucher)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.Voucher)(dr)
        End If
        If entity IsNot Nothing Then
            ' VoucherForm is searched here, separately from the VoucherTypeForm search in
            ' EditVoucherTypeForm, so equal numbers in the two record types do not collide.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of VoucherForm)() _
                                   Where DirectCast(mform, VoucherForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, VoucherForm).EditedObject.VoucherNo = entity.VoucherNo _
                                   Select DirectCast(mform, VoucherForm)
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    If tabpages.Count > 0 Then
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                        SelectForm(openedform.ToList()(0))
                    Else
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                Dim frm As New VoucherForm
                frm.Status = VoucherForm.StatusForm.Edit
                frm.EditedObject = entity
                BISGlobalFunction.ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same lookup-or-open sequence, for Prize records matched by PrizeNo.
    ''' </summary>
    Public Shared Sub EditPrizeForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.Prize = Nothing
        If TypeOf dr Is ZENTAVIO.Prize Then
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.Prize)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.Prize)(dr)
        End If
        If entity IsNot Nothing Then
            ' An existing PrizeForm is reused only when its EditedObject is set and has the same
            ' PrizeNo.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of PrizeForm)() _
                                   Where DirectCast(mform, PrizeForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, PrizeForm).EditedObject.PrizeNo = entity.PrizeNo _
                                   Select DirectCast(mform, PrizeForm)
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    If tabpages.Count > 0 Then
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                        SelectForm(openedform.ToList()(0))
                    Else
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                Dim frm As New PrizeForm
                frm.Status = PrizeForm.StatusForm.Edit
                frm.EditedObject = entity
                BISGlobalFunction.ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same lookup-or-open sequence, for LotterySchedule records. The key property here is No
    ''' rather than a type-prefixed number.
    ''' </summary>
    Public Shared Sub EditLotteryScheduleForm(dr As Object)
        SetStatusLoading()
        Dim entity As ZENTAVIO.LotterySchedule = Nothing
        If TypeOf dr Is ZENTAVIO.LotterySchedule Then
            entity = dr
        ElseIf TypeOf dr Is DataRowView Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.LotterySchedule)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            entity = SQL.ConvertToObject(Of ZENTAVIO.LotterySchedule)(dr)
        End If
        If entity IsNot Nothing Then
            ' Open LotteryScheduleForm instances are compared on EditedObject.No against the
            ' incoming entity's No.
            Dim openedform = From mform In My.Application.OpenForms.OfType(Of LotteryScheduleForm)() _
                                   Where DirectCast(mform, LotteryScheduleForm).EditedObject IsNot Nothing AndAlso DirectCast(mform, LotteryScheduleForm).EditedObject.No = entity.No _
                                   Select DirectCast(mform, LotteryScheduleForm)
            If openedform.Count > 0 Then
                With openedform.ToList()(0)
                    Dim tabpages = From p In MainForm.TabControl1.TabPages Where CType(p, CTabPage).CaptionName = .Text _
                                   Select p
                    If tabpages.Count > 0 Then
                        MainForm.TabControl1.SelectForm(openedform.ToList()(0))
                        SelectForm(openedform.ToList()(0))
                    Else
                        .Show()
                        .Select()
                    End If
                    
                End With
            Else
                ' Reached only when no open LotteryScheduleForm edits a record with this No. The
                ' new form is set up the same way as in the other methods.
                Dim frm As New LotteryScheduleForm
                frm.Status = LotteryScheduleForm.StatusForm.Edit
                frm.EditedObject = entity
                BISGlobalFunction.ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        ' The status returns to ready whether an existing form was reused, a new one was opened,
        ' or the argument could not be converted.
        SetStatusReady()
    End Sub
End Class
