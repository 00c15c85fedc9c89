' Handles the main window's menu, toolbar, status-label and timer events, most of which forward to
' create or list-screen helpers on the same partial class, some after an access check through
' SQL.HasOtherModule. The receiving and shipping entries read a stored menu setting on every click
' to choose between two screen variants. A background worker, started once the window is first
' shown, polls the database for unread and failed messages on its own Query under a shared lock.
' ReceiveMessage reacts to messages pushed by the chat client, and ShowNotifier raises a taskbar
' popup from any thread. Timer2 advances a locally kept ServerDate clock, which a double-click on
' the time label resets from the server.
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports ZENTAVIO.AlriVio
Imports GarvaRia.Message
Imports GarvaRia
Imports MPSClient = GarvaRia.MPSClient
Imports System.Collections.Generic
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Threading
Imports System.Management
Imports System.ComponentModel
Imports DevExpress.LookAndFeel
Imports System.IO
Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick hands off to TextPutar, so whatever it updates advances at this timer's
        ' interval.
        TextPutar()
    End Sub


    Private Sub TutupPeriodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutupPeriodeToolStripMenuItem.Click
        ' The period can be closed only when the login has the TutupPeriode item among its
        ' other-module rights; without it no dialog opens at all.
        If SQL.HasOtherModule(OtherModuleItemTypes.TutupPeriode, Query.ObjectTypes.Other) = False Then
            MessageBox.ShowNoAccess()
        Else
            Dim frm As New ClosePeriodForm
            ' ClosePeriod runs only on OK, with the picked range and the journal-only flag; Cancel
            ' leaves the data untouched.
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                SQL.ClosePeriod(frm.FromDateTimePicker.Value, frm.ToDateTimePicker.Value, frm.OnlyJournalCheckBox.Checked)
            End If
            ' A form shown with ShowDialog is hidden on close, not disposed, so it is released
            ' here after its values have been read.
            frm.Dispose()
        End If
    End Sub

    Private Sub TeamBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeamBaruToolStripMenuItem.Click
        CreateNewSalesTeam()
    End Sub

    Private Sub DataTeamToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataTeamToolStripMenuItem.Click
        DataSalesTeam()
    End Sub

    Private Sub TambahMethodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TambahMethodeToolStripMenuItem.Click
        CreateNewPaymentMethode()
    End Sub

    Private Sub POSPenjualanBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles POSPenjualanBaruToolStripMenuItem.Click
        CreateNewPOSSales()
    End Sub

    Private Sub DataPOSPenjualanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPOSPenjualanToolStripMenuItem.Click
        DataPostSales()
    End Sub

    Private Sub DataMethodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataMethodeToolStripMenuItem.Click
        DataPaymentMethode()
    End Sub

    Private Sub TipePemakainBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipePemakainBaruToolStripMenuItem.Click
        CreateNewTransactionPointType()
    End Sub

    Private Sub DataTipePemakainToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataTipePemakainToolStripMenuItem.Click
        DataTransactionPointType()
    End Sub

    Private Sub VoucherBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub VoucherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoucherToolStripMenuItem.Click

    End Sub

    Private Sub HistoryPointBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryPointBaruToolStripMenuItem.Click
        CreateNewHistoryPoint()
    End Sub

    Private Sub DataHistoryPointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataHistoryPointToolStripMenuItem.Click
        DataHistoryPoint()
    End Sub

    Private Sub ServisBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServisBaruToolStripMenuItem.Click
        CreateNewService()
    End Sub

    Private Sub DataServisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataServisToolStripMenuItem.Click
        DataService()
    End Sub

    Private Sub ShippingBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShippingBaruToolStripMenuItem.Click
        ' The setting is read and converted on each click, so a change takes effect without a
        ' restart. CByte raises an exception when the stored value is not numeric or lies outside
        ' 0 to 255. A value matching neither model opens nothing.
        If CByte(SQL.GetSetting(Query.EnumSettings.ShippingMenu)) = ShippingModel.Model1 Then
            CreateNewShipping()
        ElseIf CByte(SQL.GetSetting(Query.EnumSettings.ShippingMenu)) = ShippingModel.Model2 Then
            CreateNewShipping2()
        End If
    End Sub

    Private Sub DataShippingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataShippingToolStripMenuItem.Click
        ' Same selection as the new-shipping entry, so the list and the entry screen always come
        ' from the same model, e.g. a stored value equal to Model2 opens DataShipping2.
        If CByte(SQL.GetSetting(Query.EnumSettings.ShippingMenu)) = ShippingModel.Model1 Then
            DataShipping()
        ElseIf CByte(SQL.GetSetting(Query.EnumSettings.ShippingMenu)) = ShippingModel.Model2 Then
            DataShipping2()
        End If
    End Sub

    Private Sub HistoryServisBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryServisBaruToolStripMenuItem.Click
        CreateNewServiceHistory()
    End Sub

    Private Sub DataHistoryServisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataHistoryServisToolStripMenuItem.Click
        DataServiceHistory()
    End Sub

    Private Sub ReminderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReminderToolStripMenuItem.Click
        DataReminder()
    End Sub

    Private Sub DesktopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesktopToolStripMenuItem.Click
        ShowDesktop()
    End Sub

    Private Sub ToolStripDropDownButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton1.Click
        ' The toolbar drop-down button and the Desktop menu item lead to the same ShowDesktop
        ' call.
        ShowDesktop()
    End Sub

    Private Sub BackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupToolStripMenuItem.Click
        Using frm As New SaveFileDialog
            With frm
                .AddExtension = True
                .AutoUpgradeEnabled = True
                ' The user picks an .mps name, but the database backup is first written under a
                ' .bak name built from it below.
                .Filter = "Backup Files (*.mps) | *.mps"
                .RestoreDirectory = False
                .Title = "Pilih Lokasi Penyimpanan Backup"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Try
                        ' Every ".mps" in the chosen path is replaced, e.g. a file named data.mps
                        ' turns into data.bak in the same folder.
                        Dim path As String = .FileName.Replace(".mps", ".bak")
                        ' The backup runs against the current session's database name and the .bak
                        ' path; the third argument is passed as False.
                        SQL.Backup(SQL.Database, path, False)
                        ' ProtectPassword is called on the finished .bak file, so it runs only if
                        ' the backup call returned without throwing.
                        ProtectPassword(path)
                        MsgBox("Backup berhasil", MsgBoxStyle.Information, MessageboxTitle)
                    Catch ex As Exception
                        ' Any failure from the backup or from ProtectPassword is shown as a plain
                        ' message box, and the success message is skipped.
                        MsgBox(ex.Message)
                    End Try
                End If
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Exceptions from Open are discarded, so a caller carries on whether or not the connection
    ''' opened.
    ''' </summary>
    Private Sub OpenSQL()
        Try
            SQL.Open()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' The clock shown in the status bar is kept locally: each tick adds one second to
        ' ServerDate rather than asking the server again.
        ServerDate = ServerDate.AddSeconds(1)
        ' Formatted as 24-hour time, so 2 PM plus 5 seconds shows 14:00:05.
        TimeToolStripStatusLabel.Text = ServerDate.ToString("HH:mm:ss")
        If MySettings.AutoSignInToChatServer = False Then Return
    End Sub

    Private Sub RegionBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionBaruToolStripMenuItem.Click
        CreateNewRegion()
    End Sub

    Private Sub DataRegionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataRegionToolStripMenuItem.Click
        DataRegion()
    End Sub

    Private Sub BrandBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrandBaruToolStripMenuItem.Click
        CreateNewBrand()
    End Sub

    Private Sub DataBrandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBrandToolStripMenuItem.Click
        DataBrand()
    End Sub

    Private Sub RegionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionToolStripMenuItem.Click

    End Sub


    Private Sub ReceiveMessage(ByVal sender As Object, ByVal e As EventArgs)
        If sender IsNot Nothing Then
            ' The sender is expected to be the chat client; a sender of any other type makes the
            ' CType cast throw.
            Dim client As MPSClient.Client = CType(sender, GarvaRia.MPSClient.Client)
            If client.Message IsNot Nothing Then
                ' OpenForms is searched for a chat window; only the first one found is refreshed.
                Dim list As IEnumerable(Of ChatMainForm) = My.Application.OpenForms.OfType(Of ChatMainForm)()
                If list.Count > 0 Then
                    Dim frm As ChatMainForm = list.ToList()(0)
                    ' Invoke runs RefreshData on the thread that owns the grid, since this handler
                    ' may be raised from the client's own thread.
                    frm.GridControl1.Invoke(New RefreshDataDelegete(AddressOf frm.RefreshData))
                End If
                ' Chat, voice, feedback and live-support keys fall into the empty branch and are
                ' not shown here, since the chat window refresh above covers them; every other key
                ' goes to ShowMessage.
                Select Case client.Message.Key
                    Case Message.EnumKey.GroupChat, Message.EnumKey.PrivateChat, Message.EnumKey.SubGroupChat, _
                        Message.EnumKey.FeedbackRequest, Message.EnumKey.LiveSupport, Message.EnumKey.LiveSupportText, Message.EnumKey.LiveSupportFile, Message.EnumKey.LiveSupportImage, Message.EnumKey.LiveSupportVoice, Message.EnumKey.GroupVoice, Message.EnumKey.VoiceChat
                    Case Else
                        ShowMessage(client.Message)
                End Select
            End If
        End If
    End Sub

    Private Sub SMSReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SMSReportToolStripMenuItem.Click
        ' At most one SMS report page is opened: an existing one found among the open forms is
        ' brought forward instead of adding a second tab.
        Dim list As IEnumerable(Of SMSReportTabPage) = My.Application.OpenForms.OfType(Of SMSReportTabPage)()
        If list.Count > 0 Then
            Dim frm As SMSReportTabPage = list.ToList()(0)
            TabControl1.SelectForm(frm)
        Else
            Dim frm As New SMSReportTabPage
            ' A new page is added straight to TabControl1, which from then on makes it show up in
            ' the search above.
            TabControl1.TabPages.Add(frm)

        End If
    End Sub

    Private Sub KirimSMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KirimSMSToolStripMenuItem.Click
        CreateNewSMS()
    End Sub

    Private Sub SetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupToolStripMenuItem.Click

    End Sub

    Private Sub ProduksiBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProduksiBaruToolStripMenuItem.Click
        CreateNewProduction()
    End Sub

    Private Sub DaftarSMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarSMSToolStripMenuItem.Click
        DataSMS()
    End Sub

    Private Sub DataNonPersediaanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataNonPersediaanToolStripMenuItem.Click
        ' The same product list screen serves several product kinds; the enum passed here limits
        ' it to non-inventory items.
        DataProduct(EnumProductType.NonInventory)
    End Sub

    Private Sub DataJasaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataJasaToolStripMenuItem.Click
        ' Same list screen as above, filtered to service products.
        DataProduct(EnumProductType.Service)
    End Sub

    Private Sub MainForm_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub EksportPOSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EksportPOSToolStripMenuItem.Click
        ' Exporting needs the EksportPos right; without it the user only sees the no-access
        ' message.
        If SQL.HasOtherModule(OtherModuleItemTypes.EksportPos, Query.ObjectTypes.Other) = False Then
            MessageBox.ShowNoAccess()
        Else
            Dim frm As New RecentForm
            frm.Text = "Export POS"
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' With "all" checked the export runs with no date range; otherwise it uses the
                ' from and to values of the dialog.
                Dim semuanya As Boolean = frm.SemuanyaCheckBox.Checked
                Dim hasil As Boolean
                If semuanya = True Then
                    hasil = SQL.EksportPOSWithSP()
                Else
                    hasil = SQL.EksportPOSWithSP(frm.DariDateTimePicker1.Value, frm.SampaiDateTimePicker.Value)
                End If
                ' The stored procedure call reports success as a Boolean, and that alone picks
                ' which message the user sees.
                If hasil = True Then
                    MessageBox.ShowEksportPOSSuccess()
                Else
                    MessageBox.ShowEksportPOSFailed()
                End If
            End If
            ' Disposed whether or not the dialog ended in OK, because a modal form is not disposed
            ' on close.
            frm.Dispose()
        End If
    End Sub

    Private Sub MainForm_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

    End Sub

    ''' <summary>
    ''' Shown fires once, after the window is first displayed, so these screens open on top of a
    ''' visible main window rather than during load. The message watcher starts with the logged-in
    ''' session; logging out cancels it.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ShowDesktop()
        DataReminder()
        DataIklan()
        ' RunWorkerAsync raises InvalidOperationException while the worker is still busy, so the
        ' worker must have finished before any second start.
        WatcherBackgroundWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Polls for messages, a pass a second, until the worker is asked to cancel. Any exception in
    ''' a pass is swallowed; each pass closes its own connection.
    ''' </summary>
    Private Sub WatcherBackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WatcherBackgroundWorker.DoWork
        While Not WatcherBackgroundWorker.CancellationPending
            ' This local SQL shadows the shared one, so the worker thread works on its own Query
            ' and connection; the shared session is reached only through GlobalModule.SQL for its
            ' settings.
            Dim SQL As Query = Nothing
            Try
                ' Holding LockReadNewMessage keeps any other block locked on the same object from
                ' reading or deleting messages at the same time as this pass.
                SyncLock LockReadNewMessage
                    ' The session's connection string, whose user name and password its Query put in
                    ' plain when it opened; the settings keep them encrypted.
                    SQL = New Query With {.ConnectionString = GlobalModule.SQL.ConnectionString}
                    ' A fresh connection is opened on each pass and closed in Finally, so nothing
                    ' stays open across the one-second wait.
                    SQL.Open()
                    ' Only rows whose HasRead column is 0 are fetched.
                    Dim listMessage As List(Of ZENTAVIO.Message) = SQL.SelectTable(Of ZENTAVIO.Message)(DbColumns.HasRead & "=0", -1, "")
                    For Each msg As ZENTAVIO.Message In listMessage
                        ' Each unread message is handed to ShowSMS in turn, with a 100 ms pause
                        ' between them; with 10 unread rows the pass lasts at least one second
                        ' before the outer wait.
                        ShowSMS(msg)
                        Thread.Sleep(100)
                    Next
                    ' Failed messages are filtered to the logged-in user; single quotes in the
                    ' name are doubled so a name containing an apostrophe stays one SQL string
                    ' literal.
                    Dim fail As List(Of ZENTAVIO.FailedMessage) = SQL.SelectTable(Of ZENTAVIO.FailedMessage)(DbColumns.UserName & "='" & Replace(GlobalModule.SQL.LoginUser.UserName, "'", "''") & "'", -1, "")
                    For Each f As ZENTAVIO.FailedMessage In fail
                        SQL.AddDeleteTransactionObject(f)
                        ' MsgBox is modal on the worker thread, so the loop and the held lock wait
                        ' until the user closes each box before the next failed message is
                        ' handled.
                        MsgBox(f.ErrorMessage)
                        Thread.Sleep(100)
                    Next
                End SyncLock
            Catch ex As Exception

            Finally
                ' Closing in Finally runs after a success and after a swallowed error alike; the
                ' null check covers a failure before the Query was created.
                If SQL IsNot Nothing Then SQL.Close()
            End Try
            ' The wait is outside the SyncLock, so other code needing the lock can take it between
            ' passes, and CancellationPending is checked again only after the wait.
            Thread.Sleep(1000)
        End While
    End Sub

    Private Sub GroupBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBaruToolStripMenuItem.Click
        CreateNewGroup()
    End Sub

    Private Sub KontakBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KontakBaruToolStripMenuItem.Click
        CreateNewContact()
    End Sub

    Private Sub DaftarGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarGroupToolStripMenuItem.Click
        DataGroup()
    End Sub

    Private Sub DaftarKontakToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarKontakToolStripMenuItem.Click
        DataContact()
    End Sub

    Private Sub GroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupToolStripMenuItem.Click

    End Sub

    Private Sub TemplateBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TemplateBaruToolStripMenuItem.Click
        CreateNewTemplate()
    End Sub

    Private Sub DaftarTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarTemplateToolStripMenuItem.Click
        DataTemplate()
    End Sub

    Private Sub SewaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SewaToolStripMenuItem.Click

    End Sub

    Private Sub VoucherSalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoucherSalesToolStripMenuItem.Click
        CreateNewSalesVoucher()
    End Sub

    Private Sub PenjualanVoucherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenjualanVoucherToolStripMenuItem.Click

    End Sub

    Private Sub DataPenjualanVoucherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPenjualanVoucherToolStripMenuItem.Click
        DataSalesVoucher()
    End Sub

    Private Sub DataProduksiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataProduksiToolStripMenuItem.Click
        DataProduction()
    End Sub

    Private Sub JenisTransaksiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JenisTransaksiToolStripMenuItem.Click

    End Sub

    Private Sub SyncToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyncToolStripMenuItem.Click

    End Sub

    Private Sub TampilkanMenuUtamaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TampilkanMenuUtamaToolStripMenuItem.Click
        ' A null client means the program is not connected to the chat server, so the chat window
        ' is not opened.
        If GarvaRiaClient IsNot Nothing Then
            ShowChatForm()
        Else
            MessageBox.NotConnectedToServer()
        End If
    End Sub

    Private Sub CheckInToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckInToolStripMenuItem.Click
        DataCheckIn()
    End Sub

    Private Sub MasterToolStripDropDownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MasterToolStripDropDownButton.Click

    End Sub

    Private Sub MainForm_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    Private Sub TerimaBarangBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TerimaBarangBaruToolStripMenuItem.Click
        ' Same rule as shipping: the stored receiving setting picks the model on every click, and
        ' a value matching neither model opens nothing.
        If CByte(SQL.GetSetting(Query.EnumSettings.ReceiviningMenu)) = ReceivingModel.Model1 Then
            CreateNewReceiving()
        ElseIf CByte(SQL.GetSetting(Query.EnumSettings.ReceiviningMenu)) = ReceivingModel.Model2 Then
            CreateNewReceiving2()
        End If
    End Sub

    Private Sub DataBarangMasukToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBarangMasukToolStripMenuItem.Click
        ' The list screen uses the same setting, so entry and list stay on the same receiving
        ' model.
        If CByte(SQL.GetSetting(Query.EnumSettings.ReceiviningMenu)) = ReceivingModel.Model1 Then
            DataReceiving()
        ElseIf CByte(SQL.GetSetting(Query.EnumSettings.ReceiviningMenu)) = ReceivingModel.Model2 Then
            DataReceiving2()
        End If
    End Sub

    Private Sub CustomSettingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomSettingToolStripMenuItem.Click
        ' The custom setting dialog's result is not checked; the form is disposed once it closes.
        Dim frm As New CustomSettingForm
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub SetCustomMenu()

    End Sub

    Private Sub TimeToolStripStatusLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeToolStripStatusLabel.Click

    End Sub

    Private Sub TimeToolStripStatusLabel_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeToolStripStatusLabel.DoubleClick
        ' A double-click fetches the server's time again, resetting any drift the one-second local
        ' count has built up.
        ServerDate = SQL.GetServerDateTime()
    End Sub

    Private Sub ProductionDepartmentBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductionDepartmentBaruToolStripMenuItem.Click
        CreateNewProductionDepartment()
    End Sub

    Private Sub DataProductionDepartmentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataProductionDepartmentToolStripMenuItem.Click
        DataProductionDepartment()
    End Sub

    Private Sub TambahConvertionCostToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TambahConvertionCostToolStripMenuItem.Click
        ' This "add" entry opens the conversion cost list, while the "new" entry below opens the
        ' creation screen.
        DataConvertionCost()
    End Sub

    Private Sub ConvertionCostBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertionCostBaruToolStripMenuItem.Click
        CreateNewConvertionCost()
    End Sub

    Private Sub WorkOrderBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorkOrderBaruToolStripMenuItem.Click
        CreateNewWorkOrder()
    End Sub

    Private Sub BillOfMaterialBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BillOfMaterialBaruToolStripMenuItem.Click
        CreateNewBillOfMaterial()
    End Sub

    Private Sub DataWorkOrderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataWorkOrderToolStripMenuItem.Click
        DataWorkOrder()
    End Sub

    Private Sub DataBillOfMaterialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBillOfMaterialToolStripMenuItem.Click
        DataBillOfMaterial()
    End Sub

    Private Sub MaterialReleaseBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaterialReleaseBaruToolStripMenuItem.Click
        CreateNewMaterialRelease()
    End Sub

    Private Sub DataMaterialReleaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataMaterialReleaseToolStripMenuItem.Click
        DataMaterialRelease()
    End Sub

    Private Sub MaterialResultBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaterialResultBaruToolStripMenuItem.Click
        CreateNewMaterialResult()
    End Sub

    Private Sub DataMaterialResultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataMaterialResultToolStripMenuItem.Click
        DataMaterialResult()
    End Sub

    Private Sub CabangBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CabangBaruToolStripMenuItem.Click
        CreateNewBranch()
    End Sub

    Private Sub DataCabangToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataCabangToolStripMenuItem.Click
        DataBranch()
    End Sub

    Private Sub KotaBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KotaBaruToolStripMenuItem.Click
        CreateNewCity()
    End Sub

    Private Sub DataKotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataKotaToolStripMenuItem.Click
        DataCity()
    End Sub

    Private Sub ProvinsiBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProvinsiBaruToolStripMenuItem.Click
        CreateNewProvince()
    End Sub

    Private Sub DataProvinsiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataProvinsiToolStripMenuItem.Click
        DataProvince()
    End Sub

    Private Sub NegaraBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NegaraBaruToolStripMenuItem.Click
        CreateNewCountry()
    End Sub

    Private Sub DataNegaraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataNegaraToolStripMenuItem.Click
        DataCountry()
    End Sub

    Private Sub ByExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByExcelToolStripMenuItem.Click
        Dim frm As New ImportForm
        ' The same import form serves several imports; Status decides what is imported, here
        ' account history from a spreadsheet.
        frm.Status = ImportForm.StatusForm.AkunHistory
        ' The OK result is checked but nothing follows on it; the dialog does its own import.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        frm.Dispose()
    End Sub

    Private Sub AnggaranBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnggaranBaruToolStripMenuItem.Click
        CreateNewBudget()
    End Sub

    Private Sub DataAnggaranToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataAnggaranToolStripMenuItem.Click
        DataBudget()
    End Sub

    Private Sub ByDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByDatabaseToolStripMenuItem.Click
        Dim frm As New ImportForm2
        ' The database import form is told by ImportType what to bring in, here account history.
        frm.ImportType = ImportForm2.Type.ImportAccountHistory
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        frm.Dispose()
    End Sub

    Private Sub SyncDataMasterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyncDataMasterToolStripMenuItem.Click
        Dim frm As New SyncForm
        ' The sync dialog's result has no effect here; the form is only disposed afterward.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        frm.Dispose()
    End Sub

    Private Sub DataKonsolidasiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataKonsolidasiToolStripMenuItem.Click
        DataKonolidasi()
    End Sub

    Private Sub TambahInfoPesananToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TambahInfoPesananToolStripMenuItem.Click
        CreateNewPOSRequestInfo()
    End Sub

    Private Sub DataInfoPesananToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataInfoPesananToolStripMenuItem.Click
        DataRequestInfo()
    End Sub

    Private Sub LokerBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LokerBaruToolStripMenuItem.Click
        CreateNewLoker()
    End Sub

    Private Sub DataLokerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataLokerToolStripMenuItem.Click
        DataLoker()
    End Sub

    Private Sub DataStatusLokerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataStatusLokerToolStripMenuItem.Click
        DataStatusLoker()
    End Sub

    Private Sub DataStatusRoomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataStatusRoomToolStripMenuItem.Click
        DataStatusRoom()
    End Sub

    Private Sub DataStatusTherapystToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataStatusTherapystToolStripMenuItem.Click
        DataStatusTherapyst()
    End Sub

    Private Sub DataStatusTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataStatusTableToolStripMenuItem.Click
        DataStatusTable()
    End Sub

    Private Sub TambahReservasiToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TambahReservasiToolStripMenuItem1.Click
        CreateNewTableReservation()
    End Sub

    Private Sub DataReservasiToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataReservasiToolStripMenuItem1.Click
        DataTableReservation()
    End Sub

    Private Sub TambahReservasiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TambahReservasiToolStripMenuItem.Click
        CreateNewRoomReservation()
    End Sub

    Private Sub DataReservasiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataReservasiToolStripMenuItem.Click
        DataRoomReservation()
    End Sub

    Private Sub FeedbackBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedbackBaruToolStripMenuItem.Click
        CreateNewFeedback()
    End Sub

    Private Sub DataFeedbackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataFeedbackToolStripMenuItem.Click
        DataFeedback()
    End Sub

    Private Sub ByExcelToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByExcelToolStripMenuItem1.Click
        Dim frm As New ImportForm
        ' Same Excel import form as for account history, switched to stock by Status.
        frm.Status = ImportForm.StatusForm.Stock
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        frm.Dispose()
    End Sub

    Private Sub ByDatabaseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByDatabaseToolStripMenuItem1.Click
        Dim frm As New ImportForm2
        ' Same database import form, switched to products by ImportType.
        frm.ImportType = ImportForm2.Type.ImportProduct
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        frm.Dispose()
    End Sub

    Private Sub JadwalUndianBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JadwalUndianBaruToolStripMenuItem.Click
        CreateNewLotterySchedule()
    End Sub

    Private Sub DaftarJadwalUndianToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarJadwalUndianToolStripMenuItem1.Click
        DataLotterySchedule()
    End Sub

    Private Sub HadiahBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HadiahBaruToolStripMenuItem.Click
        CreateNewPrize()
    End Sub

    Private Sub DataHadiahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataHadiahToolStripMenuItem.Click
        DataHadiah()
    End Sub

    Private Sub DepartmentAntrianBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepartmentAntrianBaruToolStripMenuItem.Click
        CreateNewQueueDepartment()
    End Sub

    Private Sub DaftarDepartmentAntrianToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarDepartmentAntrianToolStripMenuItem.Click
        DataQueueDepartment()
    End Sub

    Private Sub LiveSupportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LiveSupportToolStripMenuItem.Click
        Dim frm As New BrowserForm
        ' The browser form is shown modeless and not disposed here; a form opened with Show is
        ' disposed by its own Close.
        frm.Browser = BrowserForm.BrowserType.LiveSupport
        frm.Show()
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        CheckUpdate()
    End Sub


    ''' <summary>
    ''' Can be called from any thread; the work is moved onto the UI thread before any control is
    ''' touched.
    ''' </summary>
    Public Sub ShowNotifier(ByVal Title As String, ByVal Content As String, ByVal url As String)
        ' Cross-thread operation check. 
        If Me.InvokeRequired Then
            ' If so: 
            ' Create SetTextCallback-delegate 
            Dim d As New SetTextCallback(AddressOf ShowNotifier)
            ' Invoke blocks the calling thread until the call completes; the re-entered
            ' ShowNotifier then finds InvokeRequired False and takes the other branch.
            Me.Invoke(d, New Object() {Title, Content, url})
        Else

            ' else access the control normally: 
            If Not Notifier Is Nothing Then
                ' Any earlier popup is disposed before a new one is built, so at most one notifier
                ' exists at a time.
                Notifier.Dispose()
                Notifier = Nothing
            End If
            Notifier = New TaskBarNotifier()
            ' The same color is passed with both the background and the close bitmap.
            Notifier.SetBackgroundBitmap(My.Resources.skin, Color.FromArgb(255, 0, 255))
            Notifier.SetCloseBitmap(My.Resources.close, Color.FromArgb(255, 0, 255), New Point(280, 8))
            Notifier.TitleRectangle = New Rectangle(60, 10, 180, 35)
            Notifier.TextRectangle = New Rectangle(6, 30, 280, 200)
            With Notifier
                ' The url passed in is stored on the notifier together with enabled clicks on the
                ' title, text and close button.
                .Url = url
                .CloseButtonClickEnabled = True
                .TitleClickEnabled = True
                .TextClickEnabled = True
                .DrawTextFocusRect = True
                .KeepVisibleOnMouseOver = True
                .ReShowOnMouseOver = False
                .Show(Title, Content, 500, 0, 500)
                ' Audio.Play with no play mode plays in the background, so the method returns
                ' without waiting for the sound; the file is looked up in the program's own
                ' folder.
                My.Computer.Audio.Play(My.Application.Info.DirectoryPath & "\notif-1.wav")
            End With
        End If
    End Sub

End Class
