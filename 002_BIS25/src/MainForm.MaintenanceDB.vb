' These are the main form's menu click handlers. Most of them call another routine of the form or
' open a modal dialog, then dispose the dialog once it closes. Timer3 keeps a running clock in the
' status bar, rechecks the license on a tick count, and opens a new-version window when the shared
' GlobalUpdateInfo text is filled. The status label's text also acts as a signal: the ready and
' loading strings close and show the wait form. MaintenanceDB shrinks the transaction log by
' switching to simple recovery, checkpointing and shrinking, and it sets full recovery again
' whether or not the shrink succeeds.
Imports DevExpress.XtraBars
Imports System.Data.SqlClient
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSplashScreen
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Exception
Imports IxroRel
Imports GarvaRia
Imports System.Deployment.Application

Partial Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Each member has an explicit integer value from 1 to 5, so reordering the members does not
    ''' change the number each one converts to.
    ''' </summary>
    Public Enum ActionTypes As Integer
        Refresh = 1
        Delete = 2
        Save = 3
        Edit = 4
        Baru = 5
    End Enum

    Public Delegate Sub MainFormSMSError(ErrorText As String)
    Public Delegate Sub MainFormStatus(SendNo As String, Issend As Boolean)
    Private Delegate Sub RefreshDataDelegete()
    Public Delegate Sub SetTextCallback(Title As String, Content As String, url As String)

    Private Sub ServisWorkOrderBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServisWorkOrderBaruToolStripMenuItem.Click
        CreateNewServiceWorkOrder(Nothing)
    End Sub

    Private Sub DataServisWOrkOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataServisWOrkOrderToolStripMenuItem.Click
        DataServiceWorkOrder()
    End Sub

    Private Sub ServiseWorkOrderProsesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServiseWorkOrderProsesToolStripMenuItem.Click
        DataServiceWorkOrderProcess()
    End Sub

    Private Sub SettingServisWorkOrderStatusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingServisWorkOrderStatusToolStripMenuItem.Click
        DataServiceWorkOrderStatus()
    End Sub

    Private Sub JinggaPOSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JinggaPOSToolStripMenuItem.Click
        ' Both POS imports are gated on the same other-module right, ImportPOS.
        If SQL.HasOtherModule(OtherModuleItemTypes.ImportPOS) = False Then
            ShowNoAccess()
            Exit Sub
        End If
        ' ImportType must be set before ShowDialog because it is the only thing that tells this
        ' shared dialog which source to import. The OK result is not acted on, and the form is
        ' disposed either way.
        Dim frm As New ImportForm2
        frm.ImportType = ImportForm2.Type.ImportPOS
        If frm.ShowDialog = DialogResult.OK Then

        End If
        frm.Dispose()
    End Sub

    Private Sub RaptorPosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RaptorPosToolStripMenuItem.Click
        ' This uses the same right and dialog as the previous handler and differs only in the
        ' ImportType value.
        If SQL.HasOtherModule(OtherModuleItemTypes.ImportPOS) = False Then
            ShowNoAccess()
            Exit Sub
        End If
        Dim frm As New ImportForm2
        frm.ImportType = ImportForm2.Type.ImportRaptorPOS
        If frm.ShowDialog = DialogResult.OK Then

        End If
        frm.Dispose()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Dim AboutForm As New AboutForm
        AboutForm.ShowDialog()
        AboutForm.Dispose()
    End Sub

    Private Sub TipeJobBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TipeJobBaruToolStripMenuItem.Click
        CreateNewJobType()
    End Sub

    Private Sub DaftarTipeJobToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarTipeJobToolStripMenuItem.Click
        DaftarJobType()
    End Sub

    Private Sub SNInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SNInformationToolStripMenuItem.Click
        BISGlobalFunction.CreateSNInformation()
    End Sub

    Private Sub DataTechnicianFieldReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataTechnicianFieldReportToolStripMenuItem.Click
        DataTechnicianFieldReport()
    End Sub

    Private Sub TechnicianFieldReportBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TechnicianFieldReportBaruToolStripMenuItem.Click
        CreateNewTechnicianFieldReport()
    End Sub

    Private Sub TestProcedureToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub AttributeBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttributeBaruToolStripMenuItem.Click
        CreateNewAttribute()
    End Sub

    Private Sub DaftarAtrributeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarAtrributeToolStripMenuItem.Click
        DaftarAttribute()
    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        ' Each tick adds one second to ServerDate instead of reading a clock, so the label shows
        ' ServerDate's own running count.
        ServerDate = ServerDate.AddSeconds(1)
        TimeToolStripStatusLabel.Text = ServerDate.ToString("HH:mm:ss")
        ' Det counts ticks and is reset only when it passes 300. It goes 1, 2, … 301, so the
        ' license check runs once every 301 ticks.
        Det = Det + 1
        If Det > 300 Then
            Det = 0
            ' And, not AndAlso, is used, so IsLicenseValid is called on every check even after the
            ' box has been shown. IsShowTrialBox is set before the message so a later check cannot
            ' open a second box. End then stops the process as soon as the message is closed.
            If IsLicenseValid() = False And IsShowTrialBox = False Then
                IsShowTrialBox = True
                MsgBox("This application is not actived. Please contact our reseller", MsgBoxStyle.Critical, MessageboxTitle)
                End
            End If
        End If

        If GlobalUpdateInfo <> "" Then
            ' A new window is created only when none is held. Its text is cleared before Show so
            ' the next tick does not reopen it.
            If frmNewVersionInfo Is Nothing Then
                frmNewVersionInfo = New NewVersionInfoForm
                frmNewVersionInfo.RichTextBox1.Text = GlobalUpdateInfo
                GlobalUpdateInfo = ""
                frmNewVersionInfo.Show()
            End If
            ' This is cleared again outside the inner block, so update text that arrives while the
            ' window already exists is discarded rather than shown on a later tick.
            GlobalUpdateInfo = ""
        End If

    End Sub

    Private Sub ToolStripStatusLabel1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripStatusLabel1.TextChanged
        ' Any text other than the ready and loading strings leaves the wait form as it is.
        If ToolStripStatusLabel1.Text = ReadyStatusString Then
            ' Visibility is checked first, so a ready status with no loading status before it does
            ' not try to close a wait form that is not shown.
            If SplashScreenManager1.IsSplashFormVisible Then
                SplashScreenManager1.CloseWaitForm()
            End If
        ElseIf ToolStripStatusLabel1.Text = LoadingStatusString Then
            SplashScreenManager1.ShowWaitForm()
        End If
    End Sub

    Private Sub MaintenanceDB(Force As Boolean)
        If Force = False Then
            ' When not forced, DBCC SQLPERF(logspace) gives one row per database, and column 1 is
            ' the log size in MB. Maintenance continues only when the current database's log is
            ' over 1000. For example, 1500 goes on to the prompt and 800 exits.
            Dim dt As DataTable = SQL.Fill(CommandType.Text, "DBCC SQLPERF(logspace)", Nothing)
            Try
                ' If no row matches, or the query or conversion throws, the exception is swallowed
                ' and the code falls through to the confirmation prompt anyway.
                Dim rows As DataRow() = dt.Select("[Database Name]='" & SQL.DbName & "'")
                If rows.Length > 0 Then
                    If CDec(rows(0)(1)) > 1000 Then
                        rows = Nothing
                    Else
                        rows = Nothing
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

        ' Confirmation is asked even when Force is True.
        If MsgBox("Apakah anda yakin ingin melakukan maintenance database?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
            Using xConnection As New SqlClient.SqlConnection(SQL.ConnectionString)
                xConnection.Open()
                ' The recovery-model changes run on this separate connection, switched to master.
                ' CHECKPOINT and SHRINKFILE go through SQL.ExecuteNonQuery and act on whichever
                ' database that call connects to.
                xConnection.ChangeDatabase("master")
                Using xCommand As New SqlClient.SqlCommand("", xConnection)
                    Try
                        ' Doubling "]" keeps the name inside the bracket-quoted identifier. For
                        ' example, a]b becomes [a]]b].
                        Dim xSQL As String = String.Format("ALTER DATABASE [{0}] SET RECOVERY SIMPLE WITH NO_WAIT" & vbCrLf, Replace(SQL.DbName, "]", "]]"))
                        xCommand.CommandText = xSQL
                        xCommand.ExecuteNonQuery()
                        Try
                            ' Under simple recovery, CHECKPOINT lets the inactive log be
                            ' truncated. SHRINKFILE then shrinks file id 2 toward a 100 MB target.
                            SQL.ExecuteNonQuery(CommandType.Text, "CHECKPOINT" & vbCrLf &
                                                 "DBCC SHRINKFILE(2, 100)", Nothing)
                            Try
                                ' Full recovery is restored only after a successful shrink; the
                                ' catch below covers the failure path.
                                xSQL = String.Format("ALTER DATABASE [{0}] SET RECOVERY FULL WITH NO_WAIT" & vbCrLf, Replace(SQL.DbName, "]", "]]"))
                                xCommand.CommandText = xSQL
                                xCommand.ExecuteNonQuery()
                                MsgBox("Maintenance selesai", MsgBoxStyle.Information, MessageboxTitle)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        Catch ex As Exception
                            ' If the shrink fails, full recovery is still restored before the
                            ' shrink error is shown. If the restore also fails, its message
                            ' appears first and the shrink message second.
                            Try
                                xSQL = String.Format("ALTER DATABASE [{0}] SET RECOVERY FULL WITH NO_WAIT" & vbCrLf, Replace(SQL.DbName, "]", "]]"))
                                xCommand.CommandText = xSQL
                                xCommand.ExecuteNonQuery()
                            Catch exx As Exception
                                MsgBox(exx.Message)
                            End Try
                            MsgBox(ex.Message)
                        End Try
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End Using
            End Using
        End If
    End Sub

    Private Sub MaintenanceDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MaintenanceDatabaseToolStripMenuItem.Click
        ' The menu passes True, so the log-size check is skipped but the confirmation is still
        ' asked.
        MaintenanceDB(True)
    End Sub

    Private Sub SyncSPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SyncSPToolStripMenuItem.Click
        Dim frm As New SyncMasterDefaultForm
        frm.SyncType = SyncMasterDefaultForm.EnumSyncType.SP
        ' Success is reported only when the sync dialog returns OK.
        If frm.ShowDialog = DialogResult.OK Then
            ShowSyncSPSuccess()
        End If
        frm.Dispose()
    End Sub

    Private Sub PrinterBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrinterBaruToolStripMenuItem.Click
        CreateNewPrinter()
    End Sub

    Private Sub DaftarPrinterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarPrinterToolStripMenuItem.Click
        DataPrinter()
    End Sub

    Private Sub ReportDesignerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportDesignerToolStripMenuItem.Click
        ' Setting the loading status shows the wait form through the label's TextChanged handler.
        ' The ready status closes it again before the modal designer opens, so the wait form does
        ' not stay over the designer.
        SetStatusLoading()
        Dim frm As New ReportDesignerForm
        frm.ReportDesigner1.CreateNewReport()
        SetStatusReady()
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub APSJournalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles APSJournalToolStripMenuItem.Click
        Dim Frm As New APSJournalForm
        ' The success notice depends on the dialog returning OK; the form is disposed on every
        ' path.
        If Frm.ShowDialog = DialogResult.OK Then
            ShowAPSJournalSuccess()
        End If
        Frm.Dispose()
    End Sub

    Private Sub AdvanceReportToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AdvanceReportToolStripMenuItem1.Click
        DataAdvanceReport()
    End Sub

    Private Sub ReportBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportBaruToolStripMenuItem.Click
        CreateNewAdvanceReport()
    End Sub

    Private Sub JadwalSalesPriceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JadwalSalesPriceToolStripMenuItem.Click
        DataSalesPriceSchedule()
    End Sub

    Private Sub JadwalPurchasePriceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JadwalPurchasePriceToolStripMenuItem.Click
        DataPurchasePriceSchedule()
    End Sub

    Private Sub PerubahanSNBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerubahanSNBaruToolStripMenuItem.Click
        CreateNewChangeSN()
    End Sub

    Private Sub DataPerubahanSNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataPerubahanSNToolStripMenuItem.Click
        DataChangeSN()
    End Sub

    Private Sub CekMembershipPelangganToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CekMembershipPelangganToolStripMenuItem.Click
        ShowCustomerMembership()
    End Sub

    Private Sub JurnalTemplateBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JurnalTemplateBaruToolStripMenuItem.Click
        CreateNewJournalTemplate()
    End Sub

    Private Sub DataJurnalTemplateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataJurnalTemplateToolStripMenuItem.Click
        DataJournalTemplate()
    End Sub

    Private Sub EFakturBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EFakturBaruToolStripMenuItem.Click
        CreateNewEFaktur()
    End Sub

    Private Sub DataEFakturToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataEFakturToolStripMenuItem.Click
        DataEFaktur()
    End Sub

    Private Sub MultiBackUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MultiBackUpToolStripMenuItem.Click
        ' The backup dialog's result is not checked; the form is only shown modally and disposed.
        Dim frm As New BackUpForm
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub SPTBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SPTBaruToolStripMenuItem.Click
        CreateNewSPTTahunan()
    End Sub

    Private Sub DataSPTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataSPTToolStripMenuItem.Click
        DataSPTTahunan()
    End Sub

    Private Sub SalesQuotationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesQuotationToolStripMenuItem.Click

    End Sub

    Private Sub KirimSMSNotepadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KirimSMSNotepadToolStripMenuItem.Click
        CreateNewSMSWithNotepad()
    End Sub

    Private Sub DashboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DashboardToolStripMenuItem.Click
        ShowDashboard()
    End Sub

    Private Sub KirimSMSPenjualanHarianToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KirimSMSPenjualanHarianToolStripMenuItem.Click
        Dim FormDate As New DateForm
        ' The date filter is checked and then locked, so the user must supply a date range.
        FormDate.DateCheckBox.Checked = True
        FormDate.DateCheckBox.Enabled = False
        If FormDate.ShowDialog = DialogResult.OK Then
            ' The range, IsParameter and Tipe are all set before ShowDialog, so the SMS form opens
            ' already in daily-sales mode. Its result is ignored, and it is disposed inside the If
            ' while FormDate is disposed on every path.
            Dim frm2 As New SMSForm
            frm2.FromDate = FormDate.FromDateTimePicker.Value
            frm2.ToDate = FormDate.ToDateTimePicker.Value
            frm2.IsParameter = True
            frm2.Tipe = SMSForm.EnumTipe.SMSPenjualanharian
            If frm2.ShowDialog = DialogResult.OK Then

            End If
            frm2.Dispose()
        End If
        FormDate.Dispose()
    End Sub

    Private Sub TambahCustomReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TambahCustomReportToolStripMenuItem.Click
        Dim frm As New AddCustomReportForm
        ' The confirmation message appears only on OK; a cancelled dialog is closed without
        ' notice.
        If frm.ShowDialog = DialogResult.OK Then
            MsgBox("Berhasil menambahkan custom report", MsgBoxStyle.Information, MessageboxTitle)
        End If
        frm.Dispose()
    End Sub

End Class
