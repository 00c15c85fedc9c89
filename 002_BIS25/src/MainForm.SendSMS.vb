' Drives the main form's popup notifier, a background TCP link that turns server text into popups,
' the social-page buttons, menu entries that open other screens, and three bulk SMS sends.
' ListenTCP never returns; it connects client and starts an asynchronous read whose callback,
' doRead, decodes each chunk, hands it to messageReceived and starts the next read. client,
' readBuffer and BYTES_TO_READ are shared by all three methods and SendMessage. The SMS handlers
' share one path: check the SMS API setting, ask for a date or period, load rows, fill a template
' per customer and give the list to SendSMSThreading.
Imports DevExpress.XtraEditors
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm
    ''' <summary>
    ''' Opens the popup's link in the default browser only when TryGetWebUri accepts it, then hides
    ''' the popup. A blank or rejected link does nothing, and any exception from starting the
    ''' browser is caught and ignored, so the popup stays open.
    ''' </summary>
    Private Sub Notifier_TextClick(sender As Object, e As EventArgs) Handles Notifier.TextClick
        Dim taskNotifier As TaskBarNotifier = CType(sender, TaskBarNotifier)
        If taskNotifier.Url.Trim() <> "" Then
            Try
                Dim target As Uri = Nothing
                If TryGetWebUri(taskNotifier.Url, target) Then
                    Process.Start(target.AbsoluteUri)
                    ' Hiding comes after Process.Start, so if the start throws, the popup stays
                    ' visible.
                    taskNotifier.Hide()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as a click on the text, for a click on the popup's title.
    ''' </summary>
    Private Sub Notifier_TitleClick(sender As Object, e As EventArgs) Handles Notifier.TitleClick
        Dim taskNotifier As TaskBarNotifier = CType(sender, TaskBarNotifier)
        If taskNotifier.Url.Trim <> "" Then
            Try
                Dim target As Uri = Nothing
                If TryGetWebUri(taskNotifier.Url, target) Then
                    Process.Start(target.AbsoluteUri)
                    taskNotifier.Hide()
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Shared Function TryGetWebUri(url As String, ByRef target As Uri) As Boolean
        Return Uri.TryCreate(url.Trim(), UriKind.Absolute, target) AndAlso (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps)
    End Function

    ''' <summary>
    ''' Shows a fixed sample popup through ShowNotifier, the same call that messageReceived uses for
    ''' server messages.
    ''' </summary>
    Private Sub TunjukanNotifikasiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TunjukanNotifikasiToolStripMenuItem.Click
        ShowNotifier("BUAT WEBSITE SEKARANG JUGA", "MENYEDIAKAN JASA PEMBUATAN WEBSITE ECOMMERCE, COMPANY PROFILE, DEAL, JOB BOARD, DLL", "http://www.vendor.example")
    End Sub

#Region "TCP"

    ''' <summary>
    ''' Never returns, so calling it on the UI thread would freeze the form. Once a second it checks
    ''' the link. With no client it connects. With a dropped client it closes and reconnects. Each
    ''' new connection starts one read chain. Connection failures are caught, so the loop just tries
    ''' again after the pause.
    ''' </summary>
    Private Sub ListenTCP()
        While True
            Try
                If client Is Nothing Then
                    Me.client = New System.Net.Sockets.TcpClient("www.vendor.example", 1212)
                    ' Starts the read chain: up to BYTES_TO_READ bytes go into readBuffer, and
                    ' doRead runs when they arrive.
                    Me.client.GetStream.BeginRead(Me.readBuffer, 0, Me.BYTES_TO_READ, New AsyncCallback(AddressOf doRead), Nothing)
                ElseIf client.Connected = False Then
                    ' Closes the old client first, so its socket is released before the field is
                    ' replaced.
                    Me.client.Close()
                    Me.client = New System.Net.Sockets.TcpClient("www.vendor.example", 1212)
                    Me.client.GetStream.BeginRead(Me.readBuffer, 0, Me.BYTES_TO_READ, New AsyncCallback(AddressOf doRead), Nothing)
                End If
            Catch ex As Exception
            End Try
            ' The pause limits connection attempts to one per second while the server is
            ' unreachable.
            System.Threading.Thread.Sleep(1000)
        End While
    End Sub

    ''' <summary>
    ''' Completes one read. A zero count means the peer closed the link, so client is set to Nothing
    ''' and ListenTCP reconnects on its next pass. If EndRead throws, the count stays 0, so nothing
    ''' is decoded, but the method still tries to start another read.
    ''' </summary>
    Private Sub doRead(ByVal ar As IAsyncResult)
        Dim actualNumberOfBytesRead As Int32
        Try
            actualNumberOfBytesRead = Me.client.GetStream.EndRead(ar)
            If actualNumberOfBytesRead = 0 Then
                ' The server closed the connection; the listen loop opens a new one.
                Me.client.Close()
                ' Clearing the field, instead of only closing it, sends ListenTCP into its first
                ' branch, which builds a fresh client.
                Me.client = Nothing
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' Only a positive count is decoded, which keeps a failed EndRead from passing an empty
        ' message on.
        If actualNumberOfBytesRead > 0 Then

            ' Each completed read is decoded and handled as one message, so message boundaries
            ' follow how the bytes arrive in readBuffer.
            Dim message As String = System.Text.Encoding.UTF8.GetString(Me.readBuffer, 0, actualNumberOfBytesRead)

            ' Runs on the thread that completed the read, not on the form's UI thread.
            messageReceived(message)

        End If

        'Recursively begin reading from the socket, asynchronously, as
        'usual because an event only occurs once and must be activated
        'again to monitor for incoming data.
        Try
            Me.client.GetStream.BeginRead(Me.readBuffer, 0, Me.BYTES_TO_READ, New AsyncCallback(AddressOf doRead), Nothing)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes msg to the open connection and returns True, or False if anything throws, including
    ''' when client is Nothing. The StreamWriter is flushed but not disposed, because disposing it
    ''' would also close the network stream. With the writer's default encoding, text goes out as
    ''' UTF-8, matching how doRead decodes replies.
    ''' </summary>
    Public Function SendMessage(msg As String) As Boolean
        Try
            ' GetStream returns the same stream object for a given client, so concurrent sends
            ' lock the same object and their text does not interleave.
            SyncLock Me.client.GetStream
                Dim writer As New System.IO.StreamWriter(Me.client.GetStream)
                writer.Write(msg)
                writer.Flush()
            End SyncLock
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    Private Sub messageReceived(message As String)
        Dim msgs As String() = message.Split(New Char() {"~"c})
        If msgs.Length = 7 Then
            ShowNotifier(msgs(0), msgs(6), msgs(3))
        Else

            ' The test is exact apart from case, so "ping" is answered, but "PING" followed by a
            ' line break is shown as a popup instead.
            If message.ToUpper = "PING" Then
                ' Echoes the received text back unchanged, with a carriage return appended.
                SendMessage(message & vbCr)
            Else
                ' Shows any other text whole, under the fixed heading and with no link, so
                ' clicking the popup opens nothing.
                ShowNotifier("Pesan", message, "")
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Each social button opens its fixed page through the shell, so the default browser handles
    ''' it.
    ''' </summary>
    Private Sub FacebookToolStripDropDownButton_Click(sender As Object, e As EventArgs) Handles FacebookToolStripDropDownButton.Click
        System.Diagnostics.Process.Start("https://www.facebook.com/vendorpage")
    End Sub

    Private Sub InstagramToolStripDropDownButton_Click(sender As Object, e As EventArgs) Handles InstagramToolStripDropDownButton.Click
        System.Diagnostics.Process.Start("https://instagram.com/vendorpage/")
    End Sub

    Private Sub TwitterToolStripDropDownButton_Click(sender As Object, e As EventArgs) Handles TwitterToolStripDropDownButton.Click
        System.Diagnostics.Process.Start("https://twitter.com/vendorpage")
    End Sub

#Region "BISInherit2021"

    ''' <summary>
    ''' Each menu handler in this region only forwards the click to the matching form method.
    ''' </summary>
    Private Sub KategoriTiketBaruToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles KategoriTiketBaruToolStripMenuItem1.Click
        CreateNewTicketCategory()
    End Sub

    Private Sub DataKategoritiketToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DataKategoritiketToolStripMenuItem1.Click
        DataTicketCategory()
    End Sub

    Private Sub TiketBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TiketBaruToolStripMenuItem.Click
        CreateTicket()
    End Sub

    Private Sub DataTiketToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataTiketToolStripMenuItem.Click
        DataTicket()
    End Sub

    Private Sub TiketDepartmentBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TiketDepartmentBaruToolStripMenuItem.Click
        CreateNewTicketDepartment()
    End Sub

    Private Sub DataTiketDepartmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataTiketDepartmentToolStripMenuItem.Click
        DataTicketDepartment()
    End Sub

    Private Sub MyDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MyDataToolStripMenuItem.Click
        DataMyData()
    End Sub

    Private Sub TipeVoucherBaruToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TipeVoucherBaruToolStripMenuItem1.Click
        CreateNewVoucherType()
    End Sub

    Private Sub DataTipeVoucherToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DataTipeVoucherToolStripMenuItem1.Click
        DataVoucherType()
    End Sub

    Private Sub VoucherToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles VoucherToolStripMenuItem3.Click
        CreateNewVoucher()
    End Sub

    Private Sub DataVoucherToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DataVoucherToolStripMenuItem1.Click
        DataVoucher()
    End Sub

    Private Sub VoucherCepatToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles VoucherCepatToolStripMenuItem1.Click
        CreateNewFastVoucher()
    End Sub

    ''' <summary>
    ''' Opens the sync dialog in MasterDefault mode and shows the success message only when the
    ''' dialog returns OK. The dialog is disposed on every path.
    ''' </summary>
    Private Sub SyncDataMasterDefaultToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SyncDataMasterDefaultToolStripMenuItem.Click
        Dim form As New SyncMasterDefaultForm
        form.SyncType = SyncMasterDefaultForm.EnumSyncType.MasterDefault
        If form.ShowDialog = Windows.Forms.DialogResult.OK Then
            MessageBox.ShowSyncSuccess()

        End If
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Sends birthday SMS to customers whose birth month and day match a chosen date.
    ''' ValidSMSAPISetting fills the three ByRef credentials. If the setting is invalid, a message
    ''' is shown and nothing else happens.
    ''' </summary>
    Private Sub KirimSMSUlangTahunToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KirimSMSUlangTahunToolStripMenuItem.Click

        Dim apiid As String = "", userkey As String = "", passkey As String = ""
        If SQL.ValidSMSAPISetting(apiid, userkey, passkey) = False Then
            MessageBox.SMSAPISettingNotValid()
            Exit Sub
        End If

        Dim FormDate As New DateForm
        ' The date box is forced on and locked, so a date always comes back from the dialog.
        FormDate.DateCheckBox.Checked = True
        FormDate.DateCheckBox.Enabled = False
        If FormDate.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim custList As List(Of Customer) = SQL.SelectTable(Of Customer)()
            If custList Is Nothing Then
                Exit Sub
            End If

            ' Compares only the "MM" and "dd" text, so the year is ignored. For example, a picked
            ' date of 5 March matches a birth date of 5 March 1990 but not 3 May 1990. A 29
            ' February birth date matches only when 29 February is picked.
            custList = custList.Where(Function(x As Customer) FormDate.DateTimePicker.Value.ToString("MM") = CDate(x.BirthDate).ToString("MM") AndAlso FormDate.DateTimePicker.Value.ToString("dd") = CDate(x.BirthDate).ToString("dd")).Select(Function(x)
                                                                                                                                                                                                                                                                                         Return x
                                                                                                                                                                                                                                                                                     End Function).ToList

            If custList Is Nothing Then
                Exit Sub
            End If
            ' The template is read once and copied for each customer, so one customer's
            ' substitutions never reach another's message.
            Dim smsTemplate As String = SQL.GetSetting(EnumSettings.SMSTemplateBirthday)
            Dim kodeBarang As String = ""
            Dim listMessage As New List(Of SMSMessageClass)
            For Each item In custList
                Dim messageBody As String = smsTemplate
                ' No sales row is passed, so only customer data can fill the template.
                messageBody = ReplaceMessageTemplate(messageBody, item, False, Nothing, Nothing, Nothing, Nothing)

                Dim newmessage As New SMSMessageClass
                newmessage.Message = messageBody

                ' Phone fallback order is HP, then HP2, then HP3. The first non-empty one gets the
                ' message, and a customer with all three empty gets none.
                If item.HP IsNot Nothing And item.HP <> "" Then
                    newmessage.NoHP = item.HP
                    listMessage.Add(newmessage)
                ElseIf item.HP2 IsNot Nothing And item.HP2 <> "" Then
                    newmessage.NoHP = item.HP2
                    listMessage.Add(newmessage)
                ElseIf item.HP3 IsNot Nothing And item.HP3 <> "" Then
                    newmessage.NoHP = item.HP3
                    listMessage.Add(newmessage)
                End If

            Next

            ' The whole list and the credentials go to SendSMSThreading in one call, even when no
            ' customer matched and the list is empty.
            SendSMSThreading(listMessage, apiid, userkey, passkey, Me)

            If kodeBarang IsNot Nothing AndAlso kodeBarang.Trim <> "" Then
                MsgBox(kodeBarang, MsgBoxStyle.Critical)
            End If

        End If
        ' Disposed whether the dialog was confirmed or cancelled.
        FormDate.Dispose()
    End Sub

    ''' <summary>
    ''' Sends member-expiry SMS, one per Sales row in the chosen RecurringDate window, using the
    ''' same setting check, phone fallback and send call as the birthday handler.
    ''' </summary>
    Private Sub KirimSMSMemberYangAkanExpiredToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KirimSMSMemberYangAkanExpiredToolStripMenuItem.Click

        Dim apiid As String = "", userkey As String = "", passkey As String = ""
        If SQL.ValidSMSAPISetting(apiid, userkey, passkey) = False Then
            MessageBox.SMSAPISettingNotValid()
            Exit Sub
        End If

        Dim periodForm As New AddDateForm
        periodForm.AddDayMultiTypeTextBox.Enabled = False
        If periodForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim nowdate As DateTime = GlobalModule.Now().Date
            Dim whereQuery As String = ""
            ' Upcoming mode with a day count N gives (today, today+N]. For example, today 10
            ' January and N = 7 select dates after 10 January up to 17 January. The date mode
            ' gives (from, to]. With neither box, no filter is applied. Dates enter the SQL text
            ' in the current culture's format, so the database must read that format.
            If periodForm.YangAkanExpired.Checked = True Then

                If periodForm.HariCheckBox.Checked = True Then
                    ' CInt needs numeric text in the box, or it throws. The day count is added to
                    ' today's date with no time part.
                    Dim newdate As DateTime = nowdate.Date.AddDays(CInt(periodForm.AddDayMultiTypeTextBox.Text))
                    whereQuery = " where " & DbTable.Sales & "." & DbColumns.RecurringDate & " <= '" & newdate & "'" _
                    & " AND " & DbTable.Sales & "." & DbColumns.RecurringDate & " > '" & nowdate & " ' "
                ElseIf periodForm.TglCheckBox.Checked = True Then
                    whereQuery = " where " & DbTable.Sales & "." & DbColumns.RecurringDate & " <= '" & periodForm.SampaiDateTimePicker.Value.Date & "'" _
                    & " AND " & DbTable.Sales & "." & DbColumns.RecurringDate & " > '" & periodForm.DariDateTimePicker.Value.Date & " ' "
                Else
                    'Dari semua tanggal
                    whereQuery = ""
                End If
            Else
                ' Expired mode with N gives [today-N, today], both ends included. Its date mode
                ' uses the same (from, to] window as upcoming mode. If neither mode is chosen,
                ' whereQuery stays empty and every Sales row is read.
                If periodForm.YangSudahexpiredRadioButton.Checked = True Then
                    If periodForm.HariCheckBox.Checked = True Then
                        Dim newdate As DateTime = nowdate.Date.AddDays(-CInt(periodForm.AddDayMultiTypeTextBox.Text))
                        whereQuery = " where " & DbTable.Sales & "." & DbColumns.RecurringDate & " >= '" & newdate & "'" _
                    & " AND " & DbTable.Sales & "." & DbColumns.RecurringDate & " <= '" & nowdate & " ' "
                    ElseIf periodForm.TglCheckBox.Checked = True Then
                        whereQuery = " where " & DbTable.Sales & "." & DbColumns.RecurringDate & " <= '" & periodForm.SampaiDateTimePicker.Value.Date & "'" _
                    & " AND " & DbTable.Sales & "." & DbColumns.RecurringDate & " > '" & periodForm.DariDateTimePicker.Value.Date & " ' "
                    Else
                        whereQuery = ""
                    End If
                End If
            End If

            ' An empty result ends the handler silently, with no message and no send.
            Dim resSales As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesInherit, whereQuery, False)
            If resSales.Rows.Count = 0 Then
                Exit Sub
            End If

            ' Customers are loaded once and matched to each sales row in memory by CustomerNo.
            Dim custList As List(Of Customer) = SQL.SelectTable(Of Customer)()
            If custList.Count = 0 Then
                Exit Sub
            End If

            Dim smsTemplate As String = SQL.GetSetting(EnumSettings.SMSTemplateMemberExpireNotification)
            Dim kodeBarang As String = ""
            Dim listMessage As New List(Of SMSMessageClass)

            For Each row As DataRow In resSales.Rows
                'get custnya
                Dim noCust As String = row(DbColumns.CustomerNo).ToString
                ' If customer numbers are duplicated, FirstOrDefault uses the first match.
                Dim cust = (From c In custList
                 Where c.CustomerNo = noCust
                 Select c).ToList.FirstOrDefault()

                ' A sales row whose customer is not in the list is skipped.
                If cust Is Nothing Then
                    Continue For
                End If

                Dim messageBody As String = smsTemplate
                ' The sales row is passed here, so the template can use sales data. The flag is
                ' False here, where the due-date handler passes True.
                messageBody = ReplaceMessageTemplate(messageBody, cust, False, Nothing, Nothing, row, Nothing)

                Dim newmessage As New SMSMessageClass
                newmessage.Message = messageBody

                ' Messages are built per sales row, so a customer with several matching sales
                ' receives several SMS.
                If cust.HP IsNot Nothing And cust.HP <> "" Then
                    newmessage.NoHP = cust.HP
                    listMessage.Add(newmessage)
                ElseIf cust.HP2 IsNot Nothing And cust.HP2 <> "" Then
                    newmessage.NoHP = cust.HP2
                    listMessage.Add(newmessage)
                ElseIf cust.HP3 IsNot Nothing And cust.HP3 <> "" Then
                    newmessage.NoHP = cust.HP3
                    listMessage.Add(newmessage)
                End If

            Next

            SendSMSThreading(listMessage, apiid, userkey, passkey, Me)

            If kodeBarang IsNot Nothing AndAlso kodeBarang.Trim <> "" Then
                MsgBox(kodeBarang, MsgBoxStyle.Critical)
            End If
        End If
        periodForm.Dispose()
    End Sub

    ''' <summary>
    ''' Sends due-date SMS for unpaid sales. Every filter includes MustPay &gt; 0, so settled sales
    ''' are never selected, and with no date box the handler sends for all of them. Upcoming mode
    ''' gives (today, today+N] or (from, to].
    ''' </summary>
    Private Sub KirimSMSDueDateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KirimSMSDueDateToolStripMenuItem.Click

        Dim apiid As String = "", userkey As String = "", passkey As String = ""
        If SQL.ValidSMSAPISetting(apiid, userkey, passkey) = False Then
            MessageBox.SMSAPISettingNotValid()
            Exit Sub
        End If

        Dim periodForm As New AddDateForm
        periodForm.AddDayMultiTypeTextBox.Enabled = False
        If periodForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim nowdate As DateTime = GlobalModule.Now().Date
            Dim whereQuery As String = ""
            If periodForm.YangAkanExpired.Checked = True Then

                If periodForm.HariCheckBox.Checked = True Then
                    Dim newdate As DateTime = nowdate.Date.AddDays(CInt(periodForm.AddDayMultiTypeTextBox.Text))
                    whereQuery = " where " & DbTable.Sales & "." & DbColumns.MustPay & " > 0 AND " & DbTable.Sales & "." & DbColumns.DueDate & " <= '" & newdate & "'" _
                    & " AND " & DbTable.Sales & "." & DbColumns.DueDate & " > '" & nowdate & " ' "
                ElseIf periodForm.TglCheckBox.Checked = True Then
                    whereQuery = " where " & DbTable.Sales & "." & DbColumns.MustPay & " > 0 AND " & DbTable.Sales & "." & DbColumns.DueDate & " <= '" & periodForm.SampaiDateTimePicker.Value.Date & "'" _
                    & " AND " & DbTable.Sales & "." & DbColumns.DueDate & " > '" & periodForm.DariDateTimePicker.Value.Date & " ' "
                Else
                    whereQuery = " where " & DbTable.Sales & "." & DbColumns.MustPay & " > 0 "
                End If
            Else
                ' Outside upcoming mode, the date box is tested before the day box, so if both are
                ' checked, the date range wins. In upcoming mode, the day box is tested first.
                If periodForm.TglCheckBox.Checked = True Then
                    ' These bounds keep the pickers' time of day, unlike the date-only bounds used
                    ' in upcoming mode.
                    whereQuery = " where " & DbTable.Sales & "." & DbColumns.MustPay & " > 0 AND " & DbTable.Sales & "." & DbColumns.DueDate & " <= '" & periodForm.SampaiDateTimePicker.Value & "'" _
                    & " AND " & DbTable.Sales & "." & DbColumns.DueDate & " > '" & periodForm.DariDateTimePicker.Value & " ' "
                Else
                    If periodForm.HariCheckBox.Checked = True Then
                        ' The past window [today-N, today] includes today, while the upcoming
                        ' window excludes it.
                        Dim newdate As DateTime = nowdate.Date.AddDays(-CInt(periodForm.AddDayMultiTypeTextBox.Text))
                        whereQuery = " where " & DbTable.Sales & "." & DbColumns.MustPay & " > 0 AND " & DbTable.Sales & "." & DbColumns.DueDate & " >= '" & newdate & "'" _
                    & " AND " & DbTable.Sales & "." & DbColumns.DueDate & " <= '" & nowdate & " ' "
                    Else
                        'Dari semua Tanggal
                        whereQuery = " where " & DbTable.Sales & "." & DbColumns.MustPay & " > 0 "
                    End If
                End If
            End If

            ' Due dates and MustPay are read from Sales, as the expiry reminder reads them.
            Dim resSales As DataTable = SQL.SelectInherit(EnumSelectInheritType.SalesInherit, whereQuery, False)
            If resSales.Rows.Count = 0 Then
                Exit Sub
            End If

            ' The customer list is not checked for emptiness here. With no customers, every row is
            ' skipped in the loop and an empty list is sent.
            Dim custList As List(Of Customer) = SQL.SelectTable(Of Customer)()

            Dim smsTemplate As String = SQL.GetSetting(EnumSettings.SMSTemplateDueDateNotification)
            Dim kodeBarang As String = ""
            Dim listMessage As New List(Of SMSMessageClass)

            For Each row As DataRow In resSales.Rows
                'get custnya
                Dim noCust As String = row(DbColumns.CustomerNo).ToString
                Dim cust = (From c In custList
                 Where c.CustomerNo = noCust
                 Select c).ToList.FirstOrDefault()

                If cust Is Nothing Then
                    Continue For
                End If

                Dim messageBody As String = smsTemplate
                ' The flag is True here, unlike the expiry and birthday handlers, and the sales
                ' row is again available to the template.
                messageBody = ReplaceMessageTemplate(messageBody, cust, True, Nothing, Nothing, row, Nothing)

                Dim newmessage As New SMSMessageClass
                newmessage.Message = messageBody

                ' Uses the same HP, HP2, HP3 fallback as the other SMS handlers.
                If cust.HP IsNot Nothing And cust.HP <> "" Then
                    newmessage.NoHP = cust.HP
                    listMessage.Add(newmessage)
                ElseIf cust.HP2 IsNot Nothing And cust.HP2 <> "" Then
                    newmessage.NoHP = cust.HP2
                    listMessage.Add(newmessage)
                ElseIf cust.HP3 IsNot Nothing And cust.HP3 <> "" Then
                    newmessage.NoHP = cust.HP3
                    listMessage.Add(newmessage)
                End If

            Next

            SendSMSThreading(listMessage, apiid, userkey, passkey, Me)

            If kodeBarang IsNot Nothing AndAlso kodeBarang.Trim <> "" Then
                MsgBox(kodeBarang, MsgBoxStyle.Critical)
            End If
        End If
        periodForm.Dispose()
    End Sub

    ''' <summary>
    ''' Like the ticket and voucher entries, these handlers only forward to the matching form
    ''' method.
    ''' </summary>
    Private Sub ProspectiveCustomerBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProspectiveCustomerBaruToolStripMenuItem.Click
        CreateNewProspectiveCustomer()
    End Sub

    Private Sub DataProspectiveCustomerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataProspectiveCustomerToolStripMenuItem.Click
        DataProspectiveCustomer()
    End Sub

    Private Sub SalesmanAttendenceBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesmanAttendenceBaruToolStripMenuItem.Click
        CreateNewSalesmanAttendence()
    End Sub

    Private Sub DataSalesmanAttendenceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataSalesmanAttendenceToolStripMenuItem.Click
        DataSalesmanAttendence()
    End Sub

    Private Sub RejectReasonBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RejectReasonBaruToolStripMenuItem.Click
        CreateNewRejectReason()
    End Sub

    Private Sub DataRejectReasonToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataRejectReasonToolStripMenuItem.Click
        DataRejectReason()
    End Sub

    Private Sub DaftarAntrianToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarAntrianToolStripMenuItem.Click
        DaftarAntrian()
    End Sub

    Private Sub PemesananPenjualanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PemesananPenjualanToolStripMenuItem.Click
    End Sub


    Private Sub TipeTeknisiBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TipeTeknisiBaruToolStripMenuItem.Click
        CreateNewTechnicianType()
    End Sub

    Private Sub DataTipeTeknisiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataTipeTeknisiToolStripMenuItem.Click
        DaftarTechnicianType()
    End Sub

    Private Sub TeknisiBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TeknisiBaruToolStripMenuItem.Click
        CreateNewTechnician()
    End Sub

    Private Sub DataTeknisiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataTeknisiToolStripMenuItem.Click
        DataTechnician()
    End Sub

#End Region

End Class
