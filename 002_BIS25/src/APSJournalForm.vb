' Builds a balancing journal voucher from payroll totals held in a separate SQL Server database.
' The user picks a server, either the default from settings or one typed with its own login, and a
' database listed from that server's master. The user also picks a date range and a debit and a
' credit account. On OK the payroll grand totals in the range are summed over a second connection,
' SQL2. The sum is then saved through the application's main connection as a two-line voucher with
' equal debit and credit. The connection string is rebuilt from one template for each action, so
' the chosen server and database take effect only when a list or save runs.
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Public Class APSJournalForm
    ''' <summary>
    ''' Template whose placeholders are swapped with Replace; each use starts again from this
    ''' unchanged text, so earlier substitutions never carry over.
    ''' </summary>
    Dim ConsStr As String = "Data Source=@datasource; Initial Catalog=@dbname ;uid=@username;pwd=@password"
    Dim CS As String
    Dim SQL2 As New Query
    Dim CheckedString As New List(Of String)
    ''' <summary>
    ''' Read from the server once when the form is created, so the default range and every timestamp
    ''' on the voucher share this single server time.
    ''' </summary>
    Dim InputDate As DateTime = SQL.GetServerDateTime
    Dim LastServerName As String

    Private Sub SetButtonBackColor()
        OKButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
    End Sub

    Private Function ValidateForm() As Boolean
        ' Checks run in screen order and stop at the first failure, so only one message is shown
        ' and focus moves to that control.
        If ServerNameVTextbox.Text.Trim = "" Then 'validasi 
            MsgBox("Server/Host harap diisi.", MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
            ServerNameVTextbox.Focus()
            Return False
        End If

        If DatabaseComboBox.Text Is Nothing Or DatabaseComboBox.Text.Trim = "" Then 'validasi 
            MsgBox("Database harap diisi.", MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
            DatabaseComboBox.Focus()
            Return False
        End If

        If FromDateTimePicker.Text.Trim = "" Or ToDateTimePicker.Text.Trim = "" Then 'validasi 
            MsgBox("Tanggal harap diisi.", MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
            Return False
        End If

        If CreditAccountMultiColumnComboBox.SelectedValue Is Nothing Then
            MsgBox("Akun Kredit harap diisi.", MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
            CreditAccountMultiColumnComboBox.Focus()
            Return False
        End If

        If DebitAccountMultiColumnComboBox.SelectedValue Is Nothing Then
            MsgBox("Akun Debit harap diisi.", MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
            DebitAccountMultiColumnComboBox.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Fills the database list by connecting to master on the chosen server, so listing works
    ''' before any database is picked.
    ''' </summary>
    Private Sub GetDatabase()
        CS = ConsStr
        If NonDefaultRadioButton.Checked Then
            Dim Password As String = PasswordMultiTypeTextBox.Text
            Dim UserName As String = UserNameVTextbox.Text
            CS = CS.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@username", UserName).Replace("@password", Password).Replace("@dbname", "master")
        Else
            ' In default mode the server comes from settings, not the textbox, yet the textbox
            ' check below still applies.
            CS = CS.Replace("@username", MySettings.UserName).Replace("@password", MySettings.Password)
            CS = CS.Replace("@datasource", MySettings.DefaultServerName)
            CS = CS.Replace("@dbname", "master")
        End If

        If ServerNameVTextbox.Text.Trim = "" Then
            MsgBox("Server/Host harap diisi.", MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
            DatabaseComboBox.Items.Clear()
            ServerNameVTextbox.Focus()
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Try
            SQL2.ConnectionString = CS
            SQL2.Open()
            ' The list is cleared before the new names are added, and also on failure, so names
            ' from an earlier server never remain after a switch.
            DatabaseComboBox.Items.Clear()
            DatabaseComboBox.Items.AddRange(SQL2.GetAllDatabase)
            SQL2.Close()
        Catch ex As Exception
            DatabaseComboBox.Items.Clear()
            MsgBox(ex.Message, MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
        End Try

        If DatabaseComboBox.Items.Count > 0 Then
            ' When remembered names exist, only the first database whose name matches one of them,
            ' ignoring case, is kept in CheckedString; if none match, CheckedString ends up empty.
            If CheckedString IsNot Nothing AndAlso CheckedString.Count > 0 Then
                Dim ListString As New List(Of String)

                For I As Integer = 0 To DatabaseComboBox.Items.Count - 1
                    Dim TempString = (From a As String In CheckedString Where a.ToUpper = DatabaseComboBox.Items(I).ToString.ToUpper Select a).ToList
                    If TempString IsNot Nothing AndAlso TempString.Count > 0 Then
                        DatabaseComboBox.Select(I, 1)
                        ListString.Add(DatabaseComboBox.Items(I).ToString)
                        Exit For
                    End If
                Next

                CheckedString.Clear()
                CheckedString.AddRange(ListString)
            End If

        End If
        Cursor = Cursors.Default
        LastServerName = ServerNameVTextbox.Text
    End Sub

    Private Sub APSJournalForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Equal minimum and maximum sizes keep the form from being resized.
        MaximumSize = Size
        MinimumSize = Size
        ServerNameVTextbox.Text = MySettings.DefaultServerName
        LastServerName = String.Empty
        SetFormIcon(Me)
        SetButtonBackColor()
        ' Both combo boxes are bound from the same account list, so one query serves both.
        Dim AllAccount As List(Of Account) = SQL.SelectTable(Of Account)(Nothing)
        Binding.BindAccountToComboBox(CreditAccountMultiColumnComboBox, AllAccount, EnumAccountType.AllWithNoParent)
        Binding.BindAccountToComboBox(DebitAccountMultiColumnComboBox, AllAccount, EnumAccountType.AllWithNoParent)

        ' The default range runs from the 25th of one month to the 26th of the next. With a server
        ' date on day 10, Day falls on day 10 of the previous month, which is not above 25, so the
        ' range is the previous month's 25th to the current month's 26th. With a server date on
        ' day 28, the range is the current month's 25th to the next month's 26th.
        Dim Day As Date = InputDate.AddMonths(-1)
        Dim BeforeDate As Integer = 25
        Dim MinDate As Date
        Dim AfterDate As Integer = 26
        Dim MaxDate As Date
        If Day.Date.Day > BeforeDate Then
            Day = Day.AddMonths(1)
            MinDate = New Date(Day.Year, Day.Month, BeforeDate)
            Day = Day.AddMonths(1)
            MaxDate = New Date(Day.Year, Day.Month, AfterDate)
        Else
            MinDate = New Date(Day.Year, Day.Month, BeforeDate)
            Day = Day.AddMonths(1)
            MaxDate = New Date(Day.Year, Day.Month, AfterDate)
        End If

        FromDateTimePicker.Value = MinDate
        ToDateTimePicker.Value = MaxDate

        ' Sets SQL2's credential handling before any connection; GetDatabase and OK both open SQL2
        ' only after Load has run.
        SQL2.UseEncryption = True
        SQL2.EncryptedPassword = MySettings.Password
        SQL2.EncryptedUserName = MySettings.UserName
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        If Not ValidateForm() Then Exit Sub
        ' The chosen database replaces master here, so the payroll query runs against the database
        ' picked in the list.
        Dim CurrentDB As String = DatabaseComboBox.Text.ToString
        CS = ConsStr
        If NonDefaultRadioButton.Checked Then
            Dim Password As String = PasswordMultiTypeTextBox.Text
            Dim UserName As String = UserNameVTextbox.Text
            CS = CS.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@username", UserName).Replace("@password", Password).Replace("@dbname", CurrentDB)
        Else
            CS = CS.Replace("@username", MySettings.UserName).Replace("@password", MySettings.Password)
            CS = CS.Replace("@datasource", MySettings.DefaultServerName)
            CS = CS.Replace("@dbname", CurrentDB)
        End If

        Cursor = Cursors.WaitCursor
        SetStatusLoading()
        Dim Query As String
        Dim Saved As Boolean
        Try
            SQL2.ConnectionString = CS
            SQL2.Open()

            ' A payroll row counts only when its whole working period lies inside the range. Dates
            ' are sent as yyyy-MM-dd text with no time part.
            Query = "SELECT SUM (ISNULL(GrandTotal,0)) as Total FROM Payroll WHERE FromWorkingDate >= @FromDate AND ToWorkingDate <= @ToDate"
            Dim Parameters() As System.Data.Common.DbParameter = {
                New System.Data.SqlClient.SqlParameter("@FromDate", FromDateTimePicker.Value.ToString("yyyy-MM-dd")),
                New System.Data.SqlClient.SqlParameter("@ToDate", ToDateTimePicker.Value.ToString("yyyy-MM-dd"))
            }
            Dim Dt As New DataTable
            Dim GrandTotal As Decimal = 0
            Dt.Load(SQL2.ExecuteReader(CommandType.Text, Query, Parameters, True))
            If Dt.Rows.Count > 0 Then
                ' SUM over no matching rows gives NULL, so GrandTotal stays 0, and a voucher of
                ' zero is still built and saved.
                If Not IsDBNull(Dt.Rows(0)("Total")) Then GrandTotal = Dt.Rows(0)("Total")
            End If

            Dim JournalVoucher As JournalVoucher
            JournalVoucher = New JournalVoucher
            ' Number and ID come from the main connection (GlobalModule.SQL), not SQL2; the
            ' voucher is stored in the application's own database.
            JournalVoucher.JournalVoucherNo = GlobalModule.SQL.GenerateNo(DbTable.JournalVoucher, DbColumns.JournalVoucherNo, PrimaryColumns.StrJournalVoucherNo, 10)
            JournalVoucher.JournalVoucherID = GlobalModule.SQL.GenerateID(DbTable.JournalVoucher, DbColumns.JournalVoucherID, PrimaryColumns.StrJournalVoucherNo)
            JournalVoucher.JournalDate = InputDate
            ' Debit and credit totals are both GrandTotal, so the voucher balances by
            ' construction.
            JournalVoucher.TotalCredit = GrandTotal
            JournalVoucher.TotalDebit = GrandTotal
            JournalVoucher.CreatedBy = GlobalModule.SQL.LoginUser.UserName
            JournalVoucher.CreatedOn = InputDate
            JournalVoucher.UpdateBy = GlobalModule.SQL.LoginUser.UserName
            JournalVoucher.UpdateOn = InputDate
            Dim NewJournalVoucher As JournalVoucher = JournalVoucher
            Dim NewJournalVoucherDetails As New List(Of JournalVoucherDetail)

            ' Detail numbers append a four-digit line number to the voucher number, giving
            ' suffixes -0001 for the debit line and -0002 for the credit line.
            NewJournalVoucherDetails.Add(New JournalVoucherDetail With {
                                              .JournalVoucherDetailNo = NewJournalVoucher.JournalVoucherNo & "-" & 1.ToString("0000"),
                                              .JournalVoucherNo = NewJournalVoucher.JournalVoucherNo,
                                              .AccountNo = DebitAccountMultiColumnComboBox.SelectedValue,
                                              .Debit = GrandTotal,
                                              .Credit = 0,
                                              .Description = "",
                                              .Rate = 1
                                              })
            NewJournalVoucherDetails.Add(New JournalVoucherDetail With {
                                              .JournalVoucherDetailNo = NewJournalVoucher.JournalVoucherNo & "-" & 2.ToString("0000"),
                                              .JournalVoucherNo = NewJournalVoucher.JournalVoucherNo,
                                              .AccountNo = CreditAccountMultiColumnComboBox.SelectedValue,
                                              .Debit = 0,
                                              .Credit = GrandTotal,
                                              .Description = "",
                                              .Rate = 1
                                              })

            ' Voucher and both lines are saved in one call through the main connection; SQL2 stays
            ' open until after this and is closed on both the success and the error path.
            Saved = GlobalModule.SQL.SaveJournalVoucher(NewJournalVoucher, NewJournalVoucherDetails, Nothing, Nothing, True, True, True)
            SQL2.Close()
        Catch ex As Exception
            SQL2.Close()
            ' On error the cursor and status are reset before the message, and the dialog stays
            ' open with its inputs unchanged.
            Cursor = Cursors.Default
            GlobalModule.SetStatusReady()
            MsgBox(ex.Message, MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
            Exit Sub
        End Try

        Cursor = Cursors.Default
        GlobalModule.SetStatusReady()
        ' OK is returned only after the voucher is saved; a save that failed has told the user why, and the dialog stays open.
        If Not Saved Then Exit Sub
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' The list is reloaded each time it drops down, so a changed server or login is picked up
    ''' without extra steps.
    ''' </summary>
    Private Sub DatabaseComboBox_DropDown(sender As Object, e As EventArgs) Handles DatabaseComboBox.DropDown
        GetDatabase()
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so the server and login fields follow NonDefaultRadioButton
    ''' whichever button the user clicks.
    ''' </summary>
    Private Sub NonDefaultRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles NonDefaultRadioButton.CheckedChanged, DefaultRadioButton.CheckedChanged
        ServerNameVTextbox.Enabled = NonDefaultRadioButton.Checked
        UserNameVTextbox.Enabled = NonDefaultRadioButton.Checked
        PasswordMultiTypeTextBox.Enabled = NonDefaultRadioButton.Checked
    End Sub
End Class
