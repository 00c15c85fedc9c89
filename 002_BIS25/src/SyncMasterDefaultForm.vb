' Runs one of two embedded SQL scripts, a master-defaults script or a stored-procedure creation
' script, chosen by SyncType, against databases the user picks. In server mode, GetDatabase
' connects to master, fills a checked list shown in a popup, and OKButton_Click runs the script
' once for each checked database over a connection built for that database. Under a cloud license
' the script runs once on the shared SQL connection instead. In LocalDB mode an .mdf file is
' either reached through the shared connection, when its string matches, or attached under a
' temporary name and detached afterwards. SQL2 is the form's own connection unless it was swapped
' for the shared one, so closing and disposal check identity first.
Imports ZENTAVIO.AlriVio


Public Class SyncMasterDefaultForm
    Private ConsStr As String = "Data Source=@datasource; Initial Catalog=@dbname ;uid=@username;pwd=@password"
    Private CS As String
    Private SQL2 As Query = New Query
    ''' <summary>
    ''' Format slots: {0} is the .mdf path, {1} the catalog name the file is attached as, {2} the
    ''' server; OKButton_Click fills {1} with LocalDBCatalogName or LocalDBTargetName.
    ''' </summary>
    Private LocalDBConStr As String = "Server={2};Integrated Security=true;AttachDbFileName={0};Initial Catalog={1}"
    ''' <summary>
    ''' Catalog name used when the .mdf is not already the shared connection's file;
    ''' DetachLocalDBTarget takes this same name offline and detaches it.
    ''' </summary>
    Private LocalDBTargetName As String = "BISTarget"
    Private DefaultLocalDBServer As String = "(localdb)\MSSQLLocalDB"

    Public Enum EnumSyncType
        MasterDefault = 1
        SP = 2
    End Enum
    ''' <summary>
    ''' Set SyncType before the form loads, because the load handler picks the caption from it and
    ''' OKButton_Click picks the script from it.
    ''' </summary>
    Private _SyncType As EnumSyncType = EnumSyncType.MasterDefault

    Private Sub SetButtonBackColor()
        OKButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        SelectDatabaseButton.BackColor = MainForm.ThemeColor
        Me.BrowseMdfButton.BackColor = MainForm.ThemeColor
    End Sub
    Public Property SyncType As EnumSyncType
        Get
            Return _SyncType
        End Get
        Set(value As EnumSyncType)
            _SyncType = value
        End Set
    End Property

    ''' <summary>
    ''' SQL2 can have been replaced by the shared SQL connection in OKButton_Click, so only the
    ''' form's own instance is disposed here.
    ''' </summary>
    Private Sub SyncForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If SQL2 IsNot SQL Then
            SQL2.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' ConnectionString is ByRef, so the caller's CS gets the substituted text. SetDefault True
    ''' uses the stored MySettings credentials and marks them as encrypted on SQL2; False uses the
    ''' typed values and clears the encryption settings.
    ''' </summary>
    Private Sub SetUserAndPassword(SetDefault As Boolean, ByRef ConnectionString As String)
        If SetDefault Then
            SQL2.UseEncryption = True
            SQL2.EncryptedPassword = MySettings.Password
            SQL2.EncryptedUserName = MySettings.UserName
            ConnectionString = ConnectionString.
                                        Replace("@username", MySettings.UserName).
                                        Replace("@password", MySettings.Password)
        Else
            SQL2.UseEncryption = False
            SQL2.EncryptedPassword = ""
            SQL2.EncryptedUserName = ""
            ConnectionString = ConnectionString.
                                        Replace("@username", UserNameVTextbox.Text).
                                        Replace("@password", PasswordMultiTypeTextBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' Names of checked databases, kept between popup refreshes so GetDatabase can restore the
    ''' selection for the same server.
    ''' </summary>
    Private CheckedString As New List(Of String)
    Private Sub SyncForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call SetButtonBackColor()
        ServerNameVTextbox.Text = CurrentServer

        SetFormIcon(Me)

        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        If _SyncType = EnumSyncType.MasterDefault Then
            Me.Text = "Sync Master Default"
        ElseIf _SyncType = EnumSyncType.SP Then
            Me.Text = "Sync SP"
        End If

        ' Under a cloud license the script runs on the shared connection, so no database list is
        ' fetched and the server box shows the LocalDB default.
        If CPULicense IsNot Nothing AndAlso CPULicense.DbType = LicenseManager.CustomerLicense.DbTypes.CloudDb Then

            ServerNameVTextbox.Text = DefaultLocalDBServer
            SelectDatabaseButton.Enabled = False
        Else
            SelectDatabaseButton.Enabled = True
        End If
        AddHandler ChkCombo.ItemCheck, AddressOf Cheklistcheck
    End Sub

    Private Sub Cheklistcheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs)
        ' ItemCheck fires before the state changes, so CurrentValue is the old state: an item
        ' leaving Checked is removed and one leaving Unchecked is added; Indeterminate changes are
        ' ignored.
        If e.CurrentValue = CheckState.Checked Then
            CheckedString.Remove(ChkCombo.Items(e.Index).ToString)
        ElseIf e.CurrentValue = CheckState.Unchecked Then
            CheckedString.Add(ChkCombo.Items(e.Index).ToString)
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private WithEvents ChkCombo As New CheckedListBox
    Private WithEvents popup As PopupControl.Popup
    Private LastServer As String = ""
    Private _SelectedDatabase As String

    ''' <summary>
    ''' Lists the server's databases by connecting to master with the current mode's credentials,
    ''' then restores earlier checks and builds a new popup around the list.
    ''' </summary>
    Private Sub GetDatabase()
        CS = ConsStr
        CS = CS.Replace("@datasource", ServerNameVTextbox.Text.Trim)
        CS = CS.Replace("@dbname", "master")

        If LocalRadioButton.Checked Then
            Call SetUserAndPassword(True, CS)
        Else
            Call SetUserAndPassword(False, CS)
        End If

        If ServerNameVTextbox.Text.Trim = "" Then
            MsgBox("Server/Host harap diisi.", MsgBoxStyle.Critical, MessageboxTitle)
            ChkCombo.Items.Clear()
            ServerNameVTextbox.Focus()
            Exit Sub
        End If
        PleaseWaitLabel.Visible = True
        Me.Cursor = Cursors.WaitCursor
        ChkCombo.Items.Clear()
        ChkCombo.ColumnWidth = SelectDatabaseButton.Width
        ChkCombo.Width = SelectDatabaseButton.Width
        Try
            SQL2.ConnectionString = CS
            SQL2.Open()
            ChkCombo.Items.AddRange(SQL2.GetAllDatabase)
            SQL2.Close()
        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)
            Exit Sub
        End Try
        ' The server comparison ignores case and surrounding spaces; any other server discards the
        ' earlier selection.
        If LastServer.ToUpper.Trim = ServerNameVTextbox.Text.ToUpper.Trim Then
            If ChkCombo.Items.Count > 0 Then
                If Not CheckedString Is Nothing AndAlso CheckedString.Count > 0 Then
                    Dim Newlist As New List(Of String)

                    ' SetItemChecked raises ItemCheck, which appends to CheckedString during the
                    ' loop, so the list is rebuilt from Newlist afterwards. Example: CheckedString
                    ' {A, B} and a new list {a, C} checks a and leaves CheckedString as {a}.
                    For i = 0 To ChkCombo.Items.Count - 1
                        Dim check = ChkCombo.Items(i)
                        Dim str = (From p In CheckedString Where p.ToUpper = check.ToString.ToUpper).ToList
                        If Not str Is Nothing AndAlso str.Count > 0 Then
                            ChkCombo.SetItemChecked(i, True)
                            Newlist.Add(check.ToString)
                        End If
                    Next

                    CheckedString.Clear()
                    CheckedString.AddRange(Newlist)
                End If
            End If
        Else
            CheckedString.Clear()
        End If
        ' A new popup wraps ChkCombo on every successful refresh, and SelectDatabaseButton_Click
        ' shows it.
        popup = New PopupControl.Popup(ChkCombo)
        Me.Cursor = Cursors.Default
        PleaseWaitLabel.Visible = False
        LastServer = ServerNameVTextbox.Text
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click

        If Not LocalDBRadioButton.Checked Then
            If ServerNameVTextbox.Text.Trim = "" Then
                MsgBox("Server/Host harap diisi.", MsgBoxStyle.Critical, MessageboxTitle)
                ServerNameVTextbox.Focus()
                Exit Sub
            ElseIf CPULicense IsNot Nothing AndAlso CPULicense.DbType = LicenseManager.CustomerLicense.DbTypes.CloudDb Then
            ElseIf ChkCombo.CheckedItems.Count = 0 Then
                ' Returns without a message when nothing is checked.
                Exit Sub
            End If

            If MsgBox("Apakah Anda Yakin Untuk Sync?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.No Then
                Exit Sub
            End If

            ' The cloud path uses the shared SQL connection as it stands and opens nothing itself.
            If CPULicense IsNot Nothing AndAlso CPULicense.DbType = LicenseManager.CustomerLicense.DbTypes.CloudDb Then
                SetStatusLoading()
                Me.Cursor = Cursors.WaitCursor
                Try
                    If _SyncType = EnumSyncType.MasterDefault Then
                        SQL.ExecuteNonQuery(CommandType.Text, My.Resources.MasterDefault, Nothing, True)
                    ElseIf _SyncType = EnumSyncType.SP Then
                        SQL.ExecuteSQLStatement(My.Resources.CreateSPScript)
                    End If


                    SetStatusReady()

                Catch ex As Exception
                    SetStatusReady()
                    MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)
                End Try
            Else
                ' Each checked database gets its own connection string; a failure shows its
                ' message and the loop moves on to the next database, so the dialog still ends
                ' with OK.
                For i = 0 To ChkCombo.CheckedItems.Count - 1
                    SetStatusLoading()
                    Dim Target = ChkCombo.CheckedItems(i).ToString
                    CS = ConsStr
                    CS = CS.Replace("@datasource", ServerNameVTextbox.Text.Trim)
                    CS = CS.Replace("@dbname", Target)

                    If LocalRadioButton.Checked Then
                        Call SetUserAndPassword(True, CS)
                    Else
                        Call SetUserAndPassword(False, CS)
                    End If

                    Me.Cursor = Cursors.WaitCursor
                    Try
                        SQL2.ConnectionString = CS
                        SQL2.Open()
                        If _SyncType = EnumSyncType.MasterDefault Then
                            SQL2.ExecuteNonQuery(CommandType.Text, My.Resources.MasterDefault, Nothing, True)
                        ElseIf _SyncType = EnumSyncType.SP Then
                            SQL2.ExecuteSQLStatement(My.Resources.CreateSPScript)
                        End If

                        SQL2.Close()

                    Catch ex As Exception
                        SetStatusReady()
                        MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)
                        Continue For
                    End Try
                    SetStatusReady()
                Next
            End If

        Else
            Dim UseGlobalConnection = False
            If MdfFileVTextbox.Text.Trim = "" Then
                Exit Sub
            End If
            ' The string is built first with LocalDBCatalogName so it can be compared exactly, as
            ' plain text, with the shared connection's string.
            CS = String.Format(LocalDBConStr, MdfFileVTextbox.Text, LocalDBCatalogName, ServerNameVTextbox.Text)
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            Try
                ' On a match the shared connection is reused and the form's own one is disposed;
                ' UseGlobalConnection then prevents closing or detaching it below.
                If SQL.ConnectionString = CS Then
                    If SQL2 IsNot SQL Then
                        SQL2.Dispose()
                    End If
                    SQL2 = SQL
                    UseGlobalConnection = True
                Else
                    ' Otherwise the file is attached under LocalDBTargetName on SQL2 and must be
                    ' detached after the script runs.
                    CS = String.Format(LocalDBConStr, MdfFileVTextbox.Text, LocalDBTargetName, ServerNameVTextbox.Text)
                    SQL2.ConnectionString = CS
                    SQL2.Open()
                End If


                If _SyncType = EnumSyncType.MasterDefault Then
                    SQL2.ExecuteNonQuery(CommandType.Text, My.Resources.MasterDefault, Nothing, True)
                ElseIf _SyncType = EnumSyncType.SP Then
                    SQL2.ExecuteSQLStatement(My.Resources.CreateSPScript)
                End If

                If Not UseGlobalConnection Then
                    SQL2.Close()
                    Me.DetachLocalDBTarget()
                End If

            Catch ex As Exception
                ' On failure the temporary attachment is still cleaned up before the error is
                ' shown, and the form stays open.
                If Not UseGlobalConnection Then
                    SQL2.Close()
                    Me.DetachLocalDBTarget()
                End If

                SetStatusReady()
                Me.Cursor = Cursors.Default
                MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)
                Exit Sub
            End Try
            SetStatusReady()
        End If


        ' Reached after every successful path, including the server loop even when some databases
        ' failed.
        Me.Cursor = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SelectDatabaseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectDatabaseButton.Click
        GetDatabase()
        ' popup is Nothing until a first successful GetDatabase; after a failed refresh the
        ' earlier popup, if any, is shown.
        If popup IsNot Nothing Then
            popup.Show(SelectDatabaseButton)
        End If
    End Sub

    Private Sub LocalRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LocalRadioButton.CheckedChanged
        ' Local mode locks the server to CurrentServer and relies on the stored credentials that
        ' SetUserAndPassword supplies, so the typed fields are cleared and disabled.
        If LocalRadioButton.Checked Then
            UserNameVTextbox.Enabled = Not LocalRadioButton.Checked
            PasswordMultiTypeTextBox.Enabled = Not LocalRadioButton.Checked
            ServerNameVTextbox.Text = CurrentServer
            ServerNameVTextbox.Enabled = False
            UserNameVTextbox.Text = ""
            PasswordMultiTypeTextBox.Text = ""
        End If
    End Sub

    Private Sub OnlineRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OnlineRadioButton.CheckedChanged
        ' Online mode needs a typed server, user name and password, which SetUserAndPassword then
        ' places into the connection string.
        If OnlineRadioButton.Checked Then
            UserNameVTextbox.Enabled = OnlineRadioButton.Checked
            PasswordMultiTypeTextBox.Enabled = OnlineRadioButton.Checked
            ServerNameVTextbox.Text = ""
            ServerNameVTextbox.Enabled = True
            UserNameVTextbox.Text = ""
            PasswordMultiTypeTextBox.Text = ""
        End If
    End Sub

    Private Sub LocalDBRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles LocalDBRadioButton.CheckedChanged
        ' LocalDB mode works on an .mdf file rather than a listed database, so the file picker
        ' replaces the database selector and the server is fixed to the default LocalDB instance.
        If LocalDBRadioButton.Checked Then
            ServerNameVTextbox.Text = DefaultLocalDBServer
            ServerNameVTextbox.Enabled = False
            UserNameVTextbox.Enabled = False
            PasswordMultiTypeTextBox.Enabled = False
            Me.BrowseMdfButton.Visible = LocalDBRadioButton.Checked
            MdfFileVTextbox.Visible = LocalDBRadioButton.Checked

            SelectDatabaseButton.Visible = False
        Else
            ServerNameVTextbox.Enabled = True
            Me.BrowseMdfButton.Visible = LocalDBRadioButton.Checked
            MdfFileVTextbox.Visible = LocalDBRadioButton.Checked

            SelectDatabaseButton.Visible = True
        End If
    End Sub

    Private Sub BrowseMdfButton_Click(sender As Object, e As EventArgs) Handles BrowseMdfButton.Click
        Dim ofd As New OpenFileDialog()
        ofd.AddExtension = True
        ofd.AutoUpgradeEnabled = True
        ' With name validation off, the dialog returns the chosen path as typed, without checking
        ' that it is a valid file name.
        ofd.ValidateNames = False
        ofd.FilterIndex = 1

        ofd.Filter = "SQL Server Database Files (*.mdf) | *.mdf"
        If ofd.ShowDialog() = DialogResult.OK Then
            MdfFileVTextbox.Text = ofd.FileName
        End If

        ofd.Dispose()
    End Sub

    ''' <summary>
    ''' Only acts in LocalDB mode. It points SQL2 at the default LocalDB instance with no catalog,
    ''' takes the target offline with rollback immediate so open sessions end, then detaches it so
    ''' the .mdf is released. Errors are ignored so that cleanup cannot replace the message from a
    ''' failed run.
    ''' </summary>
    Private Sub DetachLocalDBTarget()
        If LocalDBRadioButton.Checked Then
            Try
                SQL2.ConnectionString = "Server=(localdb)\MSSQLLocalDB;Integrated Security=true;"
                SQL2.ExecuteNonQuery(CommandType.Text, "alter database " & LocalDBTargetName & " set offline with rollback immediate", Nothing, True)
                SQL2.ExecuteNonQuery(CommandType.Text, "sys.sp_detach_db  " & LocalDBTargetName, Nothing, True)
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
