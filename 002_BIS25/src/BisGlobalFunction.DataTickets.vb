' Opens the application's module screens from shortcuts and menu commands, one shared sub per
' screen type, and reuses an already open instance instead of creating another. Most subs run the
' same sequence: set the status to loading, ask GlobalModule.SQL whether the module is present and
' viewable, then either bring forward the first open form of the screen's type and refresh it, or
' construct one and show it, and finally set the status to ready. The state they share is
' My.Application.OpenForms, MainForm with its TabControl1, and the status kept by GlobalModule.
' ShowDesktop and DataMyData run no permission check. DataReminder checks only HasOtherModule.
' DataContact can open a floating window instead of a tab.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Global
Imports ZENTAVIO.AlriVio.Dialog
Imports ZENTAVIO.AlriVio.Query
Partial Public Class BISGlobalFunction
#Region "Shortcut"

   
    ''' <summary>
    ''' Opens the SMS message page under the SMS module. Most subs below repeat this exact sequence
    ''' and differ only in the module id and the page type, so a change to the sequence here has to
    ''' be copied into each of them.
    ''' </summary>
    Public Shared Sub DataSMS()
        ' The loading status is set first so that it also covers the permission queries. Every
        ' early exit below resets it to ready; without that, the status would stay in the loading
        ' state after a refused request.
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.SMS
        ' Two gates run in order: the module must be present before its view right is checked.
        ' Both refusals show the same no-access message, so the user cannot tell which check
        ' failed.
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' The query is deferred, so nothing is scanned on this line. Count below walks OpenForms
        ' once, and ToList walks it again to take the first match. If several pages of this type
        ' were open, only the first in OpenForms order would be reused.
        Dim tab = From t As MessageTabPage In My.Application.OpenForms.OfType(Of MessageTabPage)()

        If tab.Count > 0 Then
            Dim win As MessageTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            ' The page is selected in TabControl1 and then passed to SelectForm. This is the same
            ' call the new-page branch makes after ShowForm, so both paths end with SelectForm on
            ' the page.
            SelectForm(win)
            ' Only a reused page is refreshed here. A page built in the else branch gets no
            ' RefreshData call, so any data it shows comes from its own construction or from being
            ' shown.
            win.RefreshData()
        Else
            Dim win As New MessageTabPage()
            ' Nothing is passed as ShowForm's second argument. In every sub here except
            ' DataContact, a new page goes through ShowForm before SelectForm is called on it.
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        ' Both branches reach this line, so the status returns to ready whether the page was
        ' reused or newly created.
        GlobalModule.SetStatusReady()
    End Sub
    
    ''' <summary>
    ''' Same sequence as DataSMS, gated by the Service module and reusing or creating a
    ''' ServiceTabPage.
    ''' </summary>
    Public Shared Sub DataService()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.Service
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As ServiceTabPage In My.Application.OpenForms.OfType(Of ServiceTabPage)()

        If tab.Count > 0 Then
            Dim win As ServiceTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New ServiceTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same sequence, gated by the HistoryPoint module and working on HistoryPointTabPage.
    ''' </summary>
    Public Shared Sub DataHistoryPoint()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.HistoryPoint
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As HistoryPointTabPage In My.Application.OpenForms.OfType(Of HistoryPointTabPage)()

        If tab.Count > 0 Then
            Dim win As HistoryPointTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New HistoryPointTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' No permission check runs here, and a reused desktop page is only brought forward, never
    ''' refreshed, so its content is left as it was.
    ''' </summary>
    Public Shared Sub ShowDesktop()
        GlobalModule.SetStatusLoading()

        Dim tab = From t As DesktopTabPage In My.Application.OpenForms.OfType(Of DesktopTabPage)()

        If tab.Count > 0 Then
            Dim win As DesktopTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
        Else
            Dim win As New DesktopTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region
    ''' <summary>
    ''' DataShipping and DataShipping2 are both gated by ModuleItemTypes.f01_Travel, so one grant
    ''' opens both ShippingTabPage and ShippingTabPage2. Each sub looks up and creates only its own
    ''' page type.
    ''' </summary>
    Public Shared Sub DataShipping()
        GlobalModule.SetStatusLoading()
        Dim moduleid = ModuleItemTypes.f01_Travel
        If Not GlobalModule.SQL.HasModule(moduleid, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(moduleid, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As ShippingTabPage In My.Application.OpenForms.OfType(Of ShippingTabPage)()

        If tab.Count > 0 Then
            Dim win As ShippingTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New ShippingTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Gated by the same module id as DataShipping; only the page type looked up, refreshed or
    ''' created differs.
    ''' </summary>
    Public Shared Sub DataShipping2()
        GlobalModule.SetStatusLoading()
        Dim moduleid = ModuleItemTypes.f01_Travel
        If Not GlobalModule.SQL.HasModule(moduleid, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(moduleid, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As ShippingTabPage2 In My.Application.OpenForms.OfType(Of ShippingTabPage2)()

        If tab.Count > 0 Then
            Dim win As ShippingTabPage2 = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New ShippingTabPage2()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' DataReceiving and DataReceiving2 share the ReceivingPacket module id in the same way as the
    ''' two shipping subs, one for ReceivingTabPage and one for ReceivingTabPage2.
    ''' </summary>
    Public Shared Sub DataReceiving()
        GlobalModule.SetStatusLoading()
        Dim moduleid = ModuleItemTypes.ReceivingPacket
        If Not GlobalModule.SQL.HasModule(moduleid, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(moduleid, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As ReceivingTabPage In My.Application.OpenForms.OfType(Of ReceivingTabPage)()

        If tab.Count > 0 Then
            Dim win As ReceivingTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New ReceivingTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same gate as DataReceiving; it reuses or creates a ReceivingTabPage2 instead.
    ''' </summary>
    Public Shared Sub DataReceiving2()
        GlobalModule.SetStatusLoading()
        Dim moduleid = ModuleItemTypes.ReceivingPacket
        If Not GlobalModule.SQL.HasModule(moduleid, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(moduleid, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As ReceivingTabPage2 In My.Application.OpenForms.OfType(Of ReceivingTabPage2)()

        If tab.Count > 0 Then
            Dim win As ReceivingTabPage2 = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New ReceivingTabPage2()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' ServiceHistoryTabPage is gated by f03_ServiceReport rather than by the Service module that
    ''' DataService checks, so access to the two pages is granted separately.
    ''' </summary>
    Public Shared Sub DataServiceHistory()
        GlobalModule.SetStatusLoading()
        Dim moduleid = ModuleItemTypes.f03_ServiceReport
        If Not GlobalModule.SQL.HasModule(moduleid, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(moduleid, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As ServiceHistoryTabPage In My.Application.OpenForms.OfType(Of ServiceHistoryTabPage)()

        If tab.Count > 0 Then
            Dim win As ServiceHistoryTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New ServiceHistoryTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub

  
    ''' <summary>
    ''' The reminder screen uses OtherModuleItemTypes and a single HasOtherModule check. There is no
    ''' CanView step, so having the module is enough to open or refresh the page.
    ''' </summary>
    Public Shared Sub DataReminder()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As OtherModuleItemTypes = OtherModuleItemTypes.Reminder
        ' A refusal still resets the status before the message, in the same way as the two-gate
        ' subs.
        If Not GlobalModule.SQL.HasOtherModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim tab = From t As ReminderTabPage In My.Application.OpenForms.OfType(Of ReminderTabPage)()

        If tab.Count > 0 Then
            Dim win As ReminderTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New ReminderTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same sequence, gated by the Voucher module and working on VoucherTabPage.
    ''' </summary>
    Public Shared Sub DataVoucher()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.Voucher
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As VoucherTabPage In My.Application.OpenForms.OfType(Of VoucherTabPage)()

        If tab.Count > 0 Then
            Dim win As VoucherTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New VoucherTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
  
    ''' <summary>
    ''' The sub name and the page differ: it opens PrizeTabPage under ModuleItemTypes.Prize, so
    ''' search by the page type when following calls into it.
    ''' </summary>
    Public Shared Sub DataHadiah()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.Prize
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As PrizeTabPage In My.Application.OpenForms.OfType(Of PrizeTabPage)()

        If tab.Count > 0 Then
            Dim win As PrizeTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New PrizeTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same sequence, gated by the LotterySchedule module and working on LotteryScheduleTabPage.
    ''' </summary>
    Public Shared Sub DataLotterySchedule()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.LotterySchedule
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As LotteryScheduleTabPage In My.Application.OpenForms.OfType(Of LotteryScheduleTabPage)()

        If tab.Count > 0 Then
            Dim win As LotteryScheduleTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New LotteryScheduleTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
   
    ''' <summary>
    ''' TicketCategory, Ticket and TicketDepartment are separate module ids, so each of these three
    ''' pages has its own presence and view check.
    ''' </summary>
    Public Shared Sub DataTicketCategory()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.TicketCategory
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As TicketCategoryTabPage In My.Application.OpenForms.OfType(Of TicketCategoryTabPage)()

        If tab.Count > 0 Then
            Dim win As TicketCategoryTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New TicketCategoryTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same sequence, gated by the Ticket module and working on TicketTabPage.
    ''' </summary>
    Public Shared Sub DataTicket()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.Ticket
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As TicketTabPage In My.Application.OpenForms.OfType(Of TicketTabPage)()

        If tab.Count > 0 Then
            Dim win As TicketTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New TicketTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same sequence, gated by the TicketDepartment module and working on TicketDepartmentTabPage.
    ''' </summary>
    Public Shared Sub DataTicketDepartment()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.TicketDepartment
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As TicketDepartmentTabPage In My.Application.OpenForms.OfType(Of TicketDepartmentTabPage)()

        If tab.Count > 0 Then
            Dim win As TicketDepartmentTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New TicketDepartmentTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' VoucherType is checked separately from Voucher, so opening DataVoucher does not by itself
    ''' imply access to this page.
    ''' </summary>
    Public Shared Sub DataVoucherType()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.VoucherType
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As VoucherTypeTabPage In My.Application.OpenForms.OfType(Of VoucherTypeTabPage)()

        If tab.Count > 0 Then
            Dim win As VoucherTypeTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New VoucherTypeTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    
    ''' <summary>
    ''' No permission check runs here. Unlike ShowDesktop, a reused MyDataTabPage is refreshed.
    ''' </summary>
    Public Shared Sub DataMyData()
        GlobalModule.SetStatusLoading()

        Dim tab = From t As MyDataTabPage In My.Application.OpenForms.OfType(Of MyDataTabPage)()

        If tab.Count > 0 Then
            Dim win As MyDataTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New MyDataTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same sequence, gated by the Group module and working on GroupTabPage.
    ''' </summary>
    Public Shared Sub DataGroup()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.Group
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim tab = From t As GroupTabPage In My.Application.OpenForms.OfType(Of GroupTabPage)()

        If tab.Count > 0 Then
            Dim win As GroupTabPage = tab.ToList(0)
            MainForm.TabControl1.SelectForm(win)
            SelectForm(win)
            win.RefreshData()
        Else
            Dim win As New GroupTabPage()
            ShowForm(win, Nothing)
            SelectForm(win)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Runs the usual two checks, then MySettings.MessengerView chooses between a floating
    ''' SMSMainForm and a ContactTabPage in the main tab control. Both choices sit behind the same
    ''' Contact permission.
    ''' </summary>
    Public Shared Sub DataContact()
        GlobalModule.SetStatusLoading()
        Dim ModuleID As ModuleItemTypes = ModuleItemTypes.Contact
        If Not GlobalModule.SQL.HasModule(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(ModuleID, ObjectTypes.none) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If MySettings.MessengerView = True Then
            Dim tabsms = From t As SMSMainForm In My.Application.OpenForms.OfType(Of SMSMainForm)()

            If tabsms.Count > 0 Then
                Dim win As SMSMainForm = tabsms.ToList(0)
                ' The window is restored before Show and Activate, because activating a minimized
                ' form leaves it minimized. Activate and Select then move focus to it.
                If win.WindowState = FormWindowState.Minimized Then win.WindowState = FormWindowState.Normal
                win.Show()
                win.Activate()
                win.Select()
            Else
                ' The new messenger window is owned by MainForm, so it stays in front of the main
                ' window and minimizes with it. With ShowInTaskbar set to False it gets no taskbar
                ' button of its own.
                Dim win As New SMSMainForm
                win.Owner = MainForm
                MainForm.AddOwnedForm(win)
                win.ShowInTaskbar = False
                ' Manual start position makes Windows use the Location assigned below instead of
                ' its default placement.
                win.StartPosition = FormStartPosition.Manual
                ' The window keeps its designed width and is placed against the right edge of the
                ' main window. Example: with MainForm.Height 800, MainForm.Right 1400 and a width
                ' of 320, the size becomes 320 by 780 and the location becomes (1080, 0). The top
                ' is always y 0, not MainForm.Top.
                win.Size = New Drawing.Size(win.Width, MainForm.Height - 20)
                win.Location = New Drawing.Point(MainForm.Right - win.Width, 0)
                win.Show()
                win.Activate()
                win.Select()


            End If
        Else
            ' This branch departs from the template: a reused ContactTabPage is not passed to
            ' SelectForm, and a new one goes straight into TabControl1.TabPages without ShowForm
            ' or SelectForm.
            Dim tab = From t As ContactTabPage In My.Application.OpenForms.OfType(Of ContactTabPage)()

            If tab.Count > 0 Then
                Dim win As ContactTabPage = tab.ToList(0)
                MainForm.TabControl1.SelectForm(win)
                ' Only the tab control's selection is changed before the refresh, so anything
                ' SelectForm does for the other pages does not happen here.
                win.RefreshData()
            Else
                Dim win As New ContactTabPage
                ' Adding the page puts it in the tab control but does not select it, so the
                ' selected tab stays whatever it was before.
                MainForm.TabControl1.TabPages.Add(win)
            End If
        End If
        ' Reached after either the messenger or the tab branch, so the status returns to ready in
        ' both views.
        GlobalModule.SetStatusReady()
    End Sub
   
End Class
