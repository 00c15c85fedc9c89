' Opens data-entry windows in Add status for eleven record kinds: promotions, point-of-sale sales,
' transaction point types, vouchers, prizes, printers, lottery schedules, points, services, fast
' vouchers and users. Each method follows the same steps. It sets the loading status, then asks
' GlobalModule.SQL whether the user has the matching module and may insert into it. It then looks
' among the application's open forms for one of that type already in Add status. The shared
' setting MySettings.AllowShowMultipleNewForm decides whether another blank window is opened or
' the existing one is brought forward, and each return path, a refused access included, sets the
' ready status before leaving.
Option Explicit On
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports ZENTAVIO.AlriVio

Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Opens a blank promotion entry window, or focuses an existing one, for users allowed to
    ''' insert promotions. The other methods here repeat these steps for their own module and form
    ''' type, so a change to the flow has to be made in each of them.
    ''' </summary>
    Public Shared Sub CreateNewPromo()
        ' Loading status is set first, so every exit below must put it back to ready. The two
        ' early exits do so before the no-access message appears.
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.Promo
        ' The first gate asks whether the user holds the promotion module at all for forms.
        ' Without it nothing is opened and the insert check is never reached.
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Holding the module is not enough, because an Add window is for inserting, so insert
        ' rights on the same module and object type are also required. A user who has the module
        ' but fails CanInsert stops here with the same message.
        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of PromoForm) _
            .Where(Function(f) f.Status = PromoForm.StatusForm.Add) _
            .Select(Function(f) f)

        ' openedWindow is a deferred query over the open forms. Count runs it here, and ToList
        ' runs it again below. A form in Add status counts as a blank entry window, and
        ' only PromoForm instances are looked at.
        If openedWindow.Count > 0 Then
            ' With one or more blank promotion windows already open, the setting picks the
            ' outcome. If one PromoForm in Add status is open and the setting is on, a second
            ' blank window is added and two exist afterwards. With the setting off, no new form is
            ' made and the open one is focused.
            If MySettings.AllowShowMultipleNewForm Then
                Dim frmPromo = New PromoForm()
                ' Status is set to Add before ShowForm so that the new window matches the Add
                ' filter above. A later call of this method then finds it when deciding whether to
                ' reuse a window.
                frmPromo.Status = PromoForm.StatusForm.Add
                ShowForm(frmPromo, Nothing)
                SelectForm(frmPromo)
            Else
                ' Reuse takes the first match in OpenForms order. If several blank promotion
                ' windows are open, only that first one is brought forward and the others are left
                ' as they are.
                Dim frmPromo = openedWindow.ToList()(0)
                ' TabPages is cast to Object so LINQ can run over it, and the match is by
                ' reference. The result is non-empty only when the form's Parent is one of the
                ' main window's tab pages, that is, when the form is hosted inside a tab.
                Dim promoTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is frmPromo.Parent) _
                    .Select(Function(t) t)

                If promoTab.Count > 0 Then
                    ' A hosted form is reached by switching the main tab control to the form, then
                    ' calling SelectForm on the form itself as well.
                    MainForm.TabControl1.SelectForm(frmPromo)
                    SelectForm(frmPromo)
                Else
                    ' The form's Parent is not one of those tab pages, so it is treated as a free
                    ' window and simply shown and given focus.
                    frmPromo.Show()
                    frmPromo.Select()
                End If
            End If
        Else
            ' No blank promotion window exists, so one is created here whatever the setting says.
            Dim frmPromo = New PromoForm()
            frmPromo.Status = PromoForm.StatusForm.Add
            ShowForm(frmPromo, Nothing)
            SelectForm(frmPromo)
        End If

        ' Reached by every path that got past both access checks, restoring the status set at the
        ' start.
        GlobalModule.SetStatusReady()
    End Sub


    ''' <summary>
    ''' Opens or focuses a blank point-of-sale sales window, gated by the Sales module. The steps
    ''' match CreateNewPromo, with POSSalesForm in place of PromoForm.
    ''' </summary>
    Public Shared Sub CreateNewPOSSales()
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.Sales
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Insert rights on Sales are checked only after the module check has passed, so a user
        ' without the module never reaches this check.
        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of POSSalesForm) _
            .Where(Function(f) f.Status = POSSalesForm.StatusForm.Add) _
            .Select(Function(f) f)

        If openedWindow.Count > 0 Then
            ' Only POSSalesForm windows in Add status count here. A sales form opened with another
            ' status does not stop a new blank one from being created.
            If MySettings.AllowShowMultipleNewForm Then
                Dim frmPOSSales = New POSSalesForm()
                frmPOSSales.Status = POSSalesForm.StatusForm.Add
                ShowForm(frmPOSSales, Nothing)
                SelectForm(frmPOSSales)
            Else
                ' The first blank sales window in OpenForms order is reused instead of creating
                ' another one.
                Dim frmPOSSales = openedWindow.ToList()(0)
                Dim posSalesTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is frmPOSSales.Parent) _
                    .Select(Function(t) t)

                ' A sales form hosted in a main tab page is reached through the tab control.
                ' Otherwise it is a separate window and is shown and selected directly.
                If posSalesTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmPOSSales)
                    SelectForm(frmPOSSales)
                Else
                    frmPOSSales.Show()
                    frmPOSSales.Select()
                End If
            End If
        Else
            Dim frmPOSSales = New POSSalesForm()
            frmPOSSales.Status = POSSalesForm.StatusForm.Add
            ShowForm(frmPOSSales, Nothing)
            SelectForm(frmPOSSales)
        End If

        GlobalModule.SetStatusReady()
    End Sub


    ''' <summary>
    ''' Opens or focuses a blank transaction point type window under the TransactionPointType
    ''' module, using the same access checks and reuse rules as the methods above.
    ''' </summary>
    Public Shared Sub CreateNewTransactionPointType()
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.TransactionPointType
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of TransactionPointTypeForm) _
            .Where(Function(f) f.Status = TransactionPointTypeForm.StatusForm.Add) _
            .Select(Function(f) f)

        If openedWindow.Count > 0 Then
            ' With the setting on, each call adds one more window while a blank one exists. Three
            ' calls starting from none give three blank windows: the first from the else branch
            ' below and the next two from here.
            If MySettings.AllowShowMultipleNewForm Then
                Dim frmTransactionPointType = New TransactionPointTypeForm()
                frmTransactionPointType.Status = TransactionPointTypeForm.StatusForm.Add
                ShowForm(frmTransactionPointType, Nothing)
                SelectForm(frmTransactionPointType)
            Else
                ' With the setting off, no new window is made on this path, and repeated calls
                ' keep landing on the first match.
                Dim frmTransactionPointType = openedWindow.ToList()(0)
                Dim transactionPointTypeTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is frmTransactionPointType.Parent) _
                    .Select(Function(t) t)

                If transactionPointTypeTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmTransactionPointType)
                    SelectForm(frmTransactionPointType)
                Else
                    frmTransactionPointType.Show()
                    frmTransactionPointType.Select()
                End If
            End If
        Else
            Dim frmTransactionPointType = New TransactionPointTypeForm()
            frmTransactionPointType.Status = TransactionPointTypeForm.StatusForm.Add
            ShowForm(frmTransactionPointType, Nothing)
            SelectForm(frmTransactionPointType)
        End If

        GlobalModule.SetStatusReady()
    End Sub


    ''' <summary>
    ''' Opens or focuses a blank VoucherForm. Its access is checked on the VoucherAddition module,
    ''' the same module CreateNewFastVoucher checks.
    ''' </summary>
    Public Shared Sub CreateNewVoucher()
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.VoucherAddition
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of VoucherForm) _
            .Where(Function(f) f.Status = VoucherForm.StatusForm.Add) _
            .Select(Function(f) f)

        ' The search is limited to VoucherForm, so an open blank FastVoucherForm does not count
        ' here even though both share the module checked above.
        If openedWindow.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frmVoucher = New VoucherForm()
                frmVoucher.Status = VoucherForm.StatusForm.Add
                ShowForm(frmVoucher, Nothing)
                SelectForm(frmVoucher)
            Else
                Dim frmVoucher = openedWindow.ToList()(0)
                Dim voucherTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is frmVoucher.Parent) _
                    .Select(Function(t) t)

                ' The reused voucher form is matched against the main tab pages by its Parent
                ' reference, as in the other methods.
                If voucherTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmVoucher)
                    SelectForm(frmVoucher)
                Else
                    frmVoucher.Show()
                    frmVoucher.Select()
                End If
            End If
        Else
            Dim frmVoucher = New VoucherForm()
            frmVoucher.Status = VoucherForm.StatusForm.Add
            ShowForm(frmVoucher, Nothing)
            SelectForm(frmVoucher)
        End If

        GlobalModule.SetStatusReady()
    End Sub


    ''' <summary>
    ''' Opens or focuses a blank prize window under the Prize module, with the same check-then-reuse
    ''' flow.
    ''' </summary>
    Public Shared Sub CreateNewPrize()
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.Prize
        ' Both refusals return before any form is touched, so a user without access never causes a
        ' PrizeForm to be created.
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of PrizeForm) _
            .Where(Function(f) f.Status = PrizeForm.StatusForm.Add) _
            .Select(Function(f) f)

        If openedWindow.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frmPrize = New PrizeForm()
                frmPrize.Status = PrizeForm.StatusForm.Add
                ShowForm(frmPrize, Nothing)
                SelectForm(frmPrize)
            Else
                ' The reused form is whichever blank PrizeForm comes first in OpenForms when this
                ' line runs.
                Dim frmPrize = openedWindow.ToList()(0)
                Dim prizeTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is frmPrize.Parent) _
                    .Select(Function(t) t)

                If prizeTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmPrize)
                    SelectForm(frmPrize)
                Else
                    frmPrize.Show()
                    frmPrize.Select()
                End If
            End If
        Else
            Dim frmPrize = New PrizeForm()
            frmPrize.Status = PrizeForm.StatusForm.Add
            ShowForm(frmPrize, Nothing)
            SelectForm(frmPrize)
        End If

        GlobalModule.SetStatusReady()
    End Sub


    ''' <summary>
    ''' Opens or focuses a blank printer entry window, gated by the Printer module.
    ''' </summary>
    Public Shared Sub CreateNewPrinter()
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.Printer
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of PrinterForm) _
            .Where(Function(f) f.Status = PrinterForm.StatusForm.Add) _
            .Select(Function(f) f)

        If openedWindow.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                ' A second blank PrinterForm is created only when the setting allows several new
                ' forms. Like every new form here, it is set to Add before display.
                Dim frmPrinter = New PrinterForm()
                frmPrinter.Status = PrinterForm.StatusForm.Add
                ShowForm(frmPrinter, Nothing)
                SelectForm(frmPrinter)
            Else
                Dim frmPrinter = openedWindow.ToList()(0)
                Dim printerTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is frmPrinter.Parent) _
                    .Select(Function(t) t)

                If printerTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmPrinter)
                    SelectForm(frmPrinter)
                Else
                    ' Show and Select bring forward a printer form whose Parent is not one of the
                    ' main tab pages.
                    frmPrinter.Show()
                    frmPrinter.Select()
                End If
            End If
        Else
            Dim frmPrinter = New PrinterForm()
            frmPrinter.Status = PrinterForm.StatusForm.Add
            ShowForm(frmPrinter, Nothing)
            SelectForm(frmPrinter)
        End If

        GlobalModule.SetStatusReady()
    End Sub


    ''' <summary>
    ''' Opens or focuses a blank lottery schedule window under the LotterySchedule module.
    ''' </summary>
    Public Shared Sub CreateNewLotterySchedule()
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.LotterySchedule
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of LotteryScheduleForm) _
            .Where(Function(f) f.Status = LotteryScheduleForm.StatusForm.Add) _
            .Select(Function(f) f)

        ' A non-zero count of blank LotteryScheduleForm windows sends control into reuse or
        ' duplication. A count of zero goes straight to creating the first one.
        If openedWindow.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frmLotterySchedule = New LotteryScheduleForm()
                frmLotterySchedule.Status = LotteryScheduleForm.StatusForm.Add
                ShowForm(frmLotterySchedule, Nothing)
                SelectForm(frmLotterySchedule)
            Else
                Dim frmLotterySchedule = openedWindow.ToList()(0)
                Dim lotteryScheduleTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is frmLotterySchedule.Parent) _
                    .Select(Function(t) t)

                If lotteryScheduleTab.Count > 0 Then
                    ' For a tab-hosted form the tab control is switched first, and SelectForm is
                    ' then also called on the form itself.
                    MainForm.TabControl1.SelectForm(frmLotterySchedule)
                    SelectForm(frmLotterySchedule)
                Else
                    frmLotterySchedule.Show()
                    frmLotterySchedule.Select()
                End If
            End If
        Else
            Dim frmLotterySchedule = New LotteryScheduleForm()
            frmLotterySchedule.Status = LotteryScheduleForm.StatusForm.Add
            ShowForm(frmLotterySchedule, Nothing)
            SelectForm(frmLotterySchedule)
        End If

        GlobalModule.SetStatusReady()
    End Sub


    ''' <summary>
    ''' Works with the Point module and PointForm: both access checks use Point, and the window
    ''' searched for and created is a PointForm in Add status.
    ''' </summary>
    Public Shared Sub CreateNewHistoryPoint()
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.Point
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of PointForm) _
            .Where(Function(f) f.Status = PointForm.StatusForm.Add) _
            .Select(Function(f) f)

        If openedWindow.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frmPoint = New PointForm()
                frmPoint.Status = PointForm.StatusForm.Add
                ShowForm(frmPoint, Nothing)
                SelectForm(frmPoint)
            Else
                Dim frmPoint = openedWindow.ToList()(0)
                Dim pointTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is frmPoint.Parent) _
                    .Select(Function(t) t)

                If pointTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmPoint)
                    SelectForm(frmPoint)
                Else
                    frmPoint.Show()
                    frmPoint.Select()
                End If
            End If
        Else
            ' A new PointForm gets Add status before ShowForm. That is what lets the next call of
            ' this method find and reuse it when multiple new forms are not allowed.
            Dim frmPoint = New PointForm()
            frmPoint.Status = PointForm.StatusForm.Add
            ShowForm(frmPoint, Nothing)
            SelectForm(frmPoint)
        End If

        GlobalModule.SetStatusReady()
    End Sub



    ''' <summary>
    ''' Opens or focuses a blank services window. The module checked is Services and the form type
    ''' is ServicesForm.
    ''' </summary>
    Public Shared Sub CreateNewService()
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.Services
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of ServicesForm) _
            .Where(Function(f) f.Status = ServicesForm.StatusForm.Add) _
            .Select(Function(f) f)

        If openedWindow.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frmServices = New ServicesForm()
                frmServices.Status = ServicesForm.StatusForm.Add
                ShowForm(frmServices, Nothing)
                SelectForm(frmServices)
            Else
                ' Only the first blank ServicesForm is reused, and any others already open stay
                ' where they are.
                Dim frmServices = openedWindow.ToList()(0)
                Dim servicesTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is frmServices.Parent) _
                    .Select(Function(t) t)

                If servicesTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmServices)
                    SelectForm(frmServices)
                Else
                    frmServices.Show()
                    frmServices.Select()
                End If
            End If
        Else
            Dim frmServices = New ServicesForm()
            frmServices.Status = ServicesForm.StatusForm.Add
            ShowForm(frmServices, Nothing)
            SelectForm(frmServices)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses a blank FastVoucherForm. It checks VoucherAddition, so a user who passes
    ''' CreateNewVoucher's checks passes here too, yet the two methods track their blank windows
    ''' separately.
    ''' </summary>
    Public Shared Sub CreateNewFastVoucher()
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.VoucherAddition
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of FastVoucherForm) _
            .Where(Function(f) f.Status = FastVoucherForm.StatusForm.Add) _
            .Select(Function(f) f)

        If openedWindow.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim voucherForm = New FastVoucherForm()
                voucherForm.Status = FastVoucherForm.StatusForm.Add
                ShowForm(voucherForm, Nothing)
                SelectForm(voucherForm)
            Else
                ' The local named voucherForm holds a FastVoucherForm. VB names are
                ' case-insensitive, so within its scope this local hides the VoucherForm type
                ' name.
                Dim voucherForm = openedWindow.ToList()(0)
                Dim voucherTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is voucherForm.Parent) _
                    .Select(Function(t) t)

                If voucherTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(voucherForm)
                    SelectForm(voucherForm)
                Else
                    voucherForm.Show()
                    voucherForm.Select()
                End If
            End If
        Else
            Dim voucherForm = New FastVoucherForm()
            voucherForm.Status = FastVoucherForm.StatusForm.Add
            ShowForm(voucherForm, Nothing)
            SelectForm(voucherForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses a blank user entry window, gated by the User module and its insert right.
    ''' </summary>
    Public Shared Sub CreateNewUser()
        GlobalModule.SetStatusLoading()
        ' =====================================================
        ' CEK MODULE
        ' =====================================================
        Dim module_ID = ModuleItemTypes.User
        If Not GlobalModule.SQL.HasModule(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanInsert(module_ID, ObjectTypes.Form) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' =====================================================
        ' MULAI CEK WINDOW FORM
        ' =====================================================

        Dim openedWindow = My.Application.OpenForms.OfType(Of UserForm) _
            .Where(Function(f) f.Status = UserForm.StatusForm.Add) _
            .Select(Function(f) f)

        ' Blank UserForm windows are those in Add status. Any count above zero leads to reuse or,
        ' with the setting on, to another new window.
        If openedWindow.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frmUser = New UserForm()
                frmUser.Status = UserForm.StatusForm.Add
                ShowForm(frmUser, Nothing)
                SelectForm(frmUser)
            Else
                Dim frmUser = openedWindow.ToList()(0)
                Dim userTab = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(t) t Is frmUser.Parent) _
                    .Select(Function(t) t)

                ' Tab-hosted user forms are selected through the main tab control, and a
                ' free-standing one is shown and focused directly.
                If userTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmUser)
                    SelectForm(frmUser)
                Else
                    frmUser.Show()
                    frmUser.Select()
                End If
            End If
        Else
            Dim frmUser = New UserForm()
            frmUser.Status = UserForm.StatusForm.Add
            ShowForm(frmUser, Nothing)
            SelectForm(frmUser)
        End If

        ' Sets the ready status once a window has been opened or focused.
        GlobalModule.SetStatusReady()
    End Sub

End Class
