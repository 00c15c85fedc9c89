' Opens the application's module screens and keeps one chat window, reusing windows that are
' already open where it can. Most entry points follow the same sequence. The status is set to
' loading, then SQL checks that the module is present and that the user may view it (for list
' tabs) or insert into it (for new-record forms). On a failed check the status is set back to
' ready and the no-access message is shown. Otherwise an open instance from
' My.Application.OpenForms is reused or a new one goes through ShowForm and SelectForm, and the
' status is set to ready.
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.BaseForm
Imports Utils = ZENTAVIO.AlriVio.Utils
Imports ZENTAVIO.AlriVio.Query
Imports System.IO.Compression
Imports CalcEngine
Imports System.Linq
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.Security.Permissions
Imports System.Security
Partial Public Class BISGlobalFunction


    ''' <summary>
    ''' Shows the single chat window without any module or permission check. An open chat window is
    ''' restored, shown and focused; if none is open, a new floating window is created, sized and
    ''' positioned against the main form.
    ''' </summary>
    Public Shared Sub ShowChatForm()
        SetStatusLoading()
        ' OfType filters the open forms by type, and Count enumerates that filter, so this finds
        ' any chat window already open anywhere in the application.
        Dim OpenedObjects = My.Application.OpenForms.OfType(Of ChatMainForm)
        If OpenedObjects.Count > 0 Then
            Dim Form = OpenedObjects.ToList()(0)
            ' A minimized window is restored first, so that Show and Activate bring it back into
            ' view rather than focusing it while it stays on the taskbar.
            If Form.WindowState = FormWindowState.Minimized Then
                Form.WindowState = FormWindowState.Normal
            End If
            Form.Show()
            Form.Activate()
            Form.Select()
        Else
            Dim NewForm As New ChatMainForm
            NewForm.Owner = My.Forms.ChatMainForm
            ' The main form owns the chat window, so it stays in front of the main form and
            ' minimizes with it; ShowInTaskbar False keeps it off the taskbar.
            My.Forms.MainForm.AddOwnedForm(NewForm)
            NewForm.ShowInTaskbar = False
            ' Manual start position makes the Size and Location below take effect instead of the
            ' default placement.
            NewForm.StartPosition = FormStartPosition.Manual
            ' Width stays as designed and height is the main form's height minus 20 pixels; for
            ' example, a 1040-pixel main form gives a 1020-pixel chat window.
            NewForm.Size = New Size(NewForm.Width, My.Forms.MainForm.Height - 20)
            ' The window's right edge is aligned with the main form's right edge at screen top;
            ' with a main form Right of 1920 and a chat width of 300, Left becomes 1620.
            NewForm.Location = New Point(My.Forms.MainForm.Right - NewForm.Width, 0)
            NewForm.Show()
            NewForm.Activate()
        End If
        SetStatusReady()
    End Sub


    ''' <summary>
    ''' Opens the template list tab, or brings the existing one forward and reloads it. Both the
    ''' module check and the view-permission check must pass.
    ''' </summary>
    Public Shared Sub DataTemplate()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.Template
        ' Each failed check resets the status before showing the message, so the status bar does
        ' not stay in loading state while the message is up.
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            ' Only the first open instance is used, so repeated calls never create a second list
            ' tab of this type.
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of TemplateTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                ' Two calls select the existing page: the tab control's SelectForm brings its tab
                ' to the front, then the shared SelectForm is applied to the same form.
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
                ' Reopening an existing tab reloads its data with RefreshData; a newly created
                ' page is not refreshed here.
                Form.RefreshData()
            Else
                Dim NewForm As New TemplateTabPage
                ' New pages go through ShowForm with Nothing as the second argument and are then
                ' selected the same way as existing ones.
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the therapist list tab; it uses the same access checks and reuse-and-refresh behaviour
    ''' as the template tab.
    ''' </summary>
    Public Shared Sub DataTherapist()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.Therapist
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of TherapistTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
                Form.RefreshData()
            Else
                Dim NewForm As New TherapistTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the area list tab, reusing and refreshing an existing one exactly as the template tab
    ''' does.
    ''' </summary>
    Public Shared Sub DataArea()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.Area
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of AreaTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
                Form.RefreshData()
            Else
                Dim NewForm As New AreaTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the sales voucher list tab, reusing and refreshing an existing one exactly as the
    ''' template tab does.
    ''' </summary>
    Public Shared Sub DataSalesVoucher()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.SalesVoucher
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of SalesVoucherTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
                Form.RefreshData()
            Else
                Dim NewForm As New SalesVoucherTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub


    ''' <summary>
    ''' Opens the check-in/out tab. Access is checked through OtherModuleItemTypes and
    ''' HasOtherModule only, with no separate view-permission check, so having the module is enough.
    ''' </summary>
    Public Shared Sub DataCheckIn()
        SetStatusLoading()
        Dim Omt = OtherModuleItemTypes.CheckIn
        If Not SQL.HasOtherModule(Omt, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of CheckInOutTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
                Form.RefreshData()
            Else
                Dim NewForm As New CheckInOutTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the warehouse list tab, reusing and refreshing an existing one exactly as the template
    ''' tab does.
    ''' </summary>
    Public Shared Sub DataWarehouse()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.Warehouse
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of WarehouseTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
                Form.RefreshData()
            Else
                Dim NewForm As New WarehouseTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens a form for entering a new shipment. It requires insert permission rather than view
    ''' permission, and it reuses a pending new-shipment form unless the settings allow several.
    ''' </summary>
    Public Shared Sub CreateNewShipment()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.Shipment
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanInsert(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            ' Only ShipmentForm instances whose Status is Add count as existing. A shipment form
            ' opened for another status does not block a new one.
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of ShipmentForm).Where(Function(Item) Item.Status = ShipmentForm.StatusForm.Add).Select(Function(Item) Item)
            If OpenedObjects.Count > 0 Then
                ' With AllowShowMultipleNewForm on, a further Add form is opened even though one
                ' exists; otherwise the existing one is brought forward.
                If MySettings.AllowShowMultipleNewForm Then
                    Dim NewForm As New ShipmentForm
                    NewForm.Status = ShipmentForm.StatusForm.Add

                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                Else
                    Dim Form = OpenedObjects.ToList()(0)
                    ' Checks by reference whether the existing form is one of TabControl1's tab
                    ' pages. For example, an Add form docked as a tab is selected through the tab
                    ' control, while one shown as a separate window is shown and selected
                    ' directly.
                    Dim TabPages = My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(Item) Item Is Form).Select(Function(Item) Item)
                    If TabPages.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(Form)
                        SelectForm(Form)
                    Else
                        Form.Show()
                        Form.Select()
                    End If
                End If
            Else
                ' No Add-status form is open, so a fresh one is created in Add status before it is
                ' shown.
                Dim NewForm As New ShipmentForm
                NewForm.Status = ShipmentForm.StatusForm.Add

                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the shipment list tab, reusing and refreshing an existing one exactly as the template
    ''' tab does.
    ''' </summary>
    Public Shared Sub DataShipment()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.Shipment
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of ShipmentTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
                Form.RefreshData()
            Else
                Dim NewForm As New ShipmentTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens a form for entering a new news item under the News module. It follows the same insert
    ''' check and same reuse rules as CreateNewShipment, applied to NewsForm.
    ''' </summary>
    Public Shared Sub CreateNewBerita()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.News
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanInsert(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            ' Only NewsForm instances in Add status are considered for reuse.
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of NewsForm).Where(Function(Item) Item.Status = NewsForm.StatusForm.Add).Select(Function(Item) Item)
            If OpenedObjects.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim NewForm As New NewsForm
                    NewForm.Status = NewsForm.StatusForm.Add

                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                Else
                    Dim Form = OpenedObjects.ToList()(0)
                    Dim TabPages = My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(Item) Item Is Form).Select(Function(Item) Item)
                    If TabPages.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(Form)
                        SelectForm(Form)
                    Else
                        Form.Show()
                        Form.Select()
                    End If
                End If
            Else
                Dim NewForm As New NewsForm
                NewForm.Status = NewsForm.StatusForm.Add

                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Shows a new customer-type form as a modal dialog and returns how it was closed. In this
    ''' variant the Next button is disabled.
    ''' </summary>
    Public Shared Function CreateNewCustomerTypeDialog() As DialogResult
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.CustomerType
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanInsert(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim NewForm As New CustomerTypeForm
            NewForm.NextButton.Enabled = False
            NewForm.Status = CustomerTypeForm.StatusForm.Add

            ' The status is reset before ShowDialog because ShowDialog blocks until the dialog
            ' closes.
            SetStatusReady()
            Dim Result = NewForm.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' once its result has been read.
            NewForm.Dispose()
            Return Result
        End If
        ' On a failed access check, Nothing converts to the DialogResult value 0, which is
        ' DialogResult.None, so callers can tell that no dialog was shown.
        Return Nothing
    End Function

    ''' <summary>
    ''' Non-modal counterpart of CreateNewCustomerTypeDialog. It opens or reuses an Add-status
    ''' CustomerTypeForm with the same multiple-form setting and tab-or-window handling as
    ''' CreateNewShipment.
    ''' </summary>
    Public Shared Sub CreateNewCustomerType()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.CustomerType
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanInsert(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of CustomerTypeForm).Where(Function(Item) Item.Status = CustomerTypeForm.StatusForm.Add).Select(Function(Item) Item)
            If OpenedObjects.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim NewForm As New CustomerTypeForm
                    NewForm.Status = CustomerTypeForm.StatusForm.Add

                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                Else
                    Dim Form = OpenedObjects.ToList()(0)
                    ' The tab-page lookup compares references, so only this exact form instance
                    ' counts as hosted in the tab control.
                    Dim TabPages = My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(Item) Item Is Form).Select(Function(Item) Item)
                    If TabPages.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(Form)
                        SelectForm(Form)
                    Else
                        Form.Show()
                        Form.Select()
                    End If
                End If
            Else
                Dim NewForm As New CustomerTypeForm
                NewForm.Status = CustomerTypeForm.StatusForm.Add

                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the printer list tab. Unlike the earlier list tabs, an existing page is only selected
    ''' and its data is not reloaded.
    ''' </summary>
    Public Shared Sub DataPrinter()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.Printer
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of PrinterTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
            Else
                Dim NewForm As New PrinterTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the customer-type list tab; an existing tab is only selected, with no RefreshData
    ''' call.
    ''' </summary>
    Public Shared Sub DataCustomerType()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.CustomerType
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of CustomerTypeTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
            Else
                Dim NewForm As New CustomerTypeTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens or reuses a new sales-team form, gated by insert permission and the multiple-new-form
    ''' setting like the other create methods.
    ''' </summary>
    Public Shared Sub CreateNewSalesTeam()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.SalesTeam
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanInsert(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of SalesTeamForm).Where(Function(Item) Item.Status = SalesTeamForm.StatusForm.Add).Select(Function(Item) Item)
            If OpenedObjects.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm Then
                    Dim NewForm As New SalesTeamForm
                    NewForm.Status = SalesTeamForm.StatusForm.Add

                    ShowForm(NewForm, Nothing)
                    SelectForm(NewForm)
                Else
                    Dim Form = OpenedObjects.ToList()(0)
                    Dim TabPages = My.Forms.MainForm.TabControl1.TabPages.Cast(Of Object).Where(Function(Item) Item Is Form).Select(Function(Item) Item)
                    If TabPages.Count > 0 Then
                        ' When the existing Add form is a tab page, this branch selects it through
                        ' the tab control only; the shared SelectForm is not called here.
                        My.Forms.MainForm.TabControl1.SelectForm(Form)
                    Else
                        Form.Show()
                        Form.Select()
                    End If
                End If
            Else
                Dim NewForm As New SalesTeamForm
                NewForm.Status = SalesTeamForm.StatusForm.Add

                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the sales-team list tab; an existing tab is selected without reloading its data.
    ''' </summary>
    Public Shared Sub DataSalesTeam()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.SalesTeam
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of SalesTeamTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
            Else
                Dim NewForm As New SalesTeamTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the transaction point type list tab; an existing tab is selected without reloading its
    ''' data.
    ''' </summary>
    Public Shared Sub DataTransactionPointType()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.TransactionPointType
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of TransactionPointTypeTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
            Else
                Dim NewForm As New TransactionPointTypeTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the payment method list tab, spelled PaymentMethode in the code. It needs module and
    ''' view access, and an existing tab is selected without reloading its data.
    ''' </summary>
    Public Shared Sub DataPaymentMethode()
        SetStatusLoading()
        Dim Mit = ModuleItemTypes.PaymentMethode
        If Not SQL.HasModule(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        ElseIf Not SQL.CanView(Mit, ObjectTypes.Form) Then
            SetStatusReady()
            ShowNoAccess()
        Else
            Dim OpenedObjects = My.Application.OpenForms.OfType(Of PaymentMethodeTabPage)
            If OpenedObjects.Count > 0 Then
                Dim Form = OpenedObjects.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(Form)
                SelectForm(Form)
            Else
                Dim NewForm As New PaymentMethodeTabPage
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
            SetStatusReady()
        End If
    End Sub

End Class
