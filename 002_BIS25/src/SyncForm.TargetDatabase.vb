' Lets the user tick source tables in a grid and choose one or more target databases, then runs a
' sync of every ticked table into each target on a BackgroundWorker. Targets are either databases
' on a server, listed by connecting to master, or an .mdf file attached through LocalDB.
' OKButton_Click checks that each target opens and fills ListDatabaseName, DoWork calls Sync once
' per target, and RunWorkerCompleted re-enables the buttons, detaches a separately attached
' LocalDB target and closes the form only if no target failed. SQL2 is the target connection
' shared by all these steps. When it is the application's own GlobalModule.SQL, SameFile and the
' reference checks stop this form from disposing or detaching it.
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.OOP
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.GlobalModule

Partial Public Class SyncForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub RefreshData()
        ' Columns are bound by hand to MasterTable property names, so only these four columns
        ' appear.
        Me.DataGridView1.AutoGenerateColumns = False
        Me.checkColumn.DataPropertyName = "Checked"
        Me.NoColumn.DataPropertyName = "No"
        Me.TableAliasColumn.DataPropertyName = "TableAlias"
        Me.TableNameColumn.DataPropertyName = "TableName"

        ' A bound grid's rows cannot be cleared while DataSource is set, so the source is dropped
        ' first.
        If Me.DataGridView1.RowCount > 0 Then

            Me.DataGridView1.DataSource = Nothing
            Me.DataGridView1.Rows.Clear()
        End If
        ' Sync casts DataSource back to List(Of MasterTable), so the grid must stay bound to a
        ' List and not to a query. Checks made in the grid reach the Checked property of these
        ' objects.
        Me.DataGridView1.DataSource = SetMasterTable.OrderBy(Function(it) it.No).ToList
    End Sub

    Private Sub SyncForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' SQL2 may have been replaced by the shared application connection in the LocalDB path,
        ' and that one must outlive this form.
        If Me.SQL2 IsNot GlobalModule.SQL Then
            Me.SQL2.Dispose()
        End If
    End Sub
    Private Sub SetUserAndPassword(ByVal SetDefault As Boolean, ByRef ConnectionString As String)
        If SetDefault Then
            Me.SQL2.UseEncryption = True
            Me.SQL2.EncryptedPassword = MySettings.Password ' set encrypted password
            Me.SQL2.EncryptedUserName = MySettings.UserName ' set encrypted user name
            ConnectionString = ConnectionString.Replace("@username", MySettings.UserName).Replace("@password", MySettings.Password)


        Else

            Me.SQL2.UseEncryption = False
            Me.SQL2.EncryptedPassword = "" ' set encrypted password
            Me.SQL2.EncryptedUserName = "" ' set encrypted user name
            ConnectionString = ConnectionString.Replace("@username", Me.UserNameVTextbox.Text).Replace("@password", Me.PasswordMultiTypeTextBox.Text)


        End If
    End Sub
    Private Sub SyncForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetButtonBackColor()
        GlobalModule.SetFormIcon(Me)

        RefreshData()

        ' Equal minimum and maximum sizes keep the form from being resized.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size

        Me.ServerNameVTextbox.Text = CurrentServer
        ' The handler is attached here and not in the designer, so it is live before GetDatabase
        ' restores checks.
        AddHandler ChkCombo.ItemCheck, New System.Windows.Forms.ItemCheckEventHandler(AddressOf Me.Cheklistcheck)

    End Sub

    ''' <summary>
    ''' ItemCheck fires before the state changes, so CurrentValue is the old state: Checked means
    ''' the item is being unchecked and its name is removed, Unchecked means it is being checked and
    ''' its name is added. Indeterminate changes nothing.
    ''' </summary>
    Private Sub Cheklistcheck(sender As Object, e As ItemCheckEventArgs)
        If (e.CurrentValue = CheckState.Checked) Then
            Me.CheckedString.Remove(Me.ChkCombo.Items(e.Index).ToString())
        Else
            If (e.CurrentValue = CheckState.Unchecked) Then
                Me.CheckedString.Add(Me.ChkCombo.Items(e.Index).ToString())
            End If
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Closing is ignored while a sync runs, because the worker still uses SQL2 and the form's
        ' controls.
        If Me.BackgroundWorker1.IsBusy Then
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private WithEvents popup As BIS25.PopupControl.Popup
    ''' <summary>
    ''' Lists the server's databases by connecting to master, then restores the earlier ticks when
    ''' the server is unchanged.
    ''' </summary>
    Private Sub GetDatabase()
        CS = ConsStr
        CS = CS.Replace("@datasource", Me.ServerNameVTextbox.Text.Trim())
        CS = CS.Replace("@dbname", "master")


        If Me.LocalRadioButton.Checked Then

            SetUserAndPassword(True, CS)
        Else
            SetUserAndPassword(False, CS)

        End If

        ' The connection string is built before this check, but nothing connects when the server
        ' is blank.
        If Me.ServerNameVTextbox.Text.Trim = "" Then

            MsgBox("Server/Host harap diisi.", MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)

            ChkCombo.Items.Clear()
            Me.ServerNameVTextbox.Focus()

            Return
        End If
        Me.PleaseWaitLabel.Visible = True
        Me.Cursor = Cursors.WaitCursor
        ChkCombo.Items.Clear()

        ChkCombo.ColumnWidth = SelectDatabaseButton.Width
        ChkCombo.Width = SelectDatabaseButton.Width
        Try
            Me.SQL2.ConnectionString = CS
            Me.SQL2.Open()
            ChkCombo.Items.AddRange(Me.SQL2.GetAllDatabase())

            Me.SQL2.Close()
        Catch ex As Exception
            Me.SQL2.Close()
            Me.Cursor = Cursors.Default
            Me.PleaseWaitLabel.Visible = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
            Return
        End Try
        ' Ticks are kept only on the same server, compared trimmed and case-insensitively. Any
        ' other server starts with an empty CheckedString.
        If (LastServer.ToUpper.Trim = Me.ServerNameVTextbox.Text.ToUpper.Trim) Then

            If ChkCombo.Items.Count > 0 Then
                If Me.CheckedString IsNot Nothing AndAlso Me.CheckedString.Count > 0 Then

                    Dim listedNames = New List(Of String)
                    For i = 0 To Me.ChkCombo.Items.Count - 1

                        Dim comboItem = Me.ChkCombo.Items(i)
                        ' ToList takes the matches before SetItemChecked runs, because that call
                        ' fires Cheklistcheck, which adds to CheckedString.
                        Dim matches = Me.CheckedString.Where(Function(ij) ij = comboItem.ToString).Select(Function(ik) ik.ToString).ToList
                        If matches IsNot Nothing AndAlso matches.Count > 0 Then
                            Me.ChkCombo.SetItemChecked(i, True)
                            listedNames.Add(comboItem.ToString)
                        End If

                    Next
                    ' Cheklistcheck appended a second copy of each name ticked above, and names no
                    ' longer on the server were never ticked. Rebuilding from listedNames fixes
                    ' both. Example: CheckedString {A, B}, server lists {A, C}: A is ticked, and
                    ' CheckedString ends as {A}.
                    Me.CheckedString.Clear()
                    Me.CheckedString.AddRange(listedNames)

                End If

            End If
        Else
            Me.CheckedString.Clear()
        End If

        ' A new popup wraps the refreshed list on every call.
        popup = New BIS25.PopupControl.Popup(ChkCombo)
        Me.Cursor = Cursors.Default
        Me.PleaseWaitLabel.Visible = False
        LastServer = Me.ServerNameVTextbox.Text

    End Sub

    ''' <summary>
    ''' Returns True on failure and False on success, the reverse of a success flag. DoWork reads
    ''' True as a failed target.
    ''' </summary>
    Private Function Sync() As Boolean
        Try
            ' In LocalDB mode, CS keeps the value OKButton_Click built.
            If Me.LocalDBRadioButton.Checked = False Then
                CS = ConsStr
                CS = CS.Replace("@datasource", Me.ServerNameVTextbox.Text.Trim())
                CS = CS.Replace("@dbname", _SelectedDatabase)


                If Me.LocalRadioButton.Checked Then

                    SetUserAndPassword(True, CS)
                Else
                    SetUserAndPassword(False, CS)

                End If

            End If

            Dim List As List(Of MasterTable) = CType(Me.DataGridView1.DataSource, List(Of MasterTable))
            Dim checkedData = List.Where(Function(it) it.Checked).Select(Function(it) it).ToList

            If checkedData IsNot Nothing AndAlso checkedData.Count > 0 Then

                ' The first report carries the table count plus the UserState marker, so
                ' ProgressChanged treats it as the new maximum. Each later report is a 1-based
                ' step.
                Me.BackgroundWorker1.ReportProgress(checkedData.Count, Me.UserState)
                For i As Integer = 0 To checkedData.Count - 1

                    Me.BackgroundWorker1.ReportProgress(i + 1)
                    Dim Master As MasterTable = checkedData(i)

                    ' Fetches data for each ticked table by its No and hands it to the
                    ' two-argument Sync overload. An exception from any table ends this target,
                    ' shows the failure message and returns True.
                    Dim Data As IList = GetSyncData(Master.No)
                    Sync(Master.No, Data)
                Next

            End If



            Return False

        Catch ex As Exception

            MessageBox.ShowDefaultDataSyncFailed(Me._SelectedDatabase)

            Return True
        End Try


    End Function

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

        If Me.LocalDBRadioButton.Checked = False Then
            If Me.ServerNameVTextbox.Text.Trim = "" Then

                MsgBox("Server/Host harap diisi.", MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)

                Me.ServerNameVTextbox.Focus()

                Return
            End If
            ' With nothing ticked, the button does nothing.
            If Me.ChkCombo.CheckedItems.Count = 0 Then

                Return
            End If
            Me.ListDatabaseName.Clear()
            Dim refusedIndices As New List(Of Integer)
            ' Each ticked database gets a test open and close before the sync. If the open fails,
            ' the error is shown and that database is skipped.
            For i As Integer = 0 To Me.ChkCombo.CheckedItems.Count - 1
                Dim checkedDatabase = Me.ChkCombo.CheckedItems.Item(i)
                Dim checkedIndex = Me.ChkCombo.CheckedIndices(i)

                CS = ConsStr
                CS = CS.Replace("@datasource", Me.ServerNameVTextbox.Text.Trim())
                CS = CS.Replace("@dbname", checkedDatabase.ToString)


                If Me.LocalRadioButton.Checked Then

                    SetUserAndPassword(True, CS)
                Else
                    SetUserAndPassword(False, CS)

                End If
                Me.Cursor = Cursors.WaitCursor

                Try
                    Me.SQL2.ConnectionString = CS
                    Me.SQL2.Open()
                    Me.SQL2.Close()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
                    Continue For
                End Try

                ' The database the application is working on (same server text, database name
                ' case-insensitive) is refused as a target.
                If GlobalModule.CurrentServer = Me.ServerNameVTextbox.Text AndAlso GlobalModule.CurrentDatabase.ToUpper = checkedDatabase.ToString.ToUpper Then
                    refusedIndices.Add(checkedIndex)
                    Call MessageBox.ShowDefaultDataSyncFailed(checkedDatabase.ToString)
                Else
                    Me.ListDatabaseName.Add(checkedDatabase.ToString)
                End If

            Next
            ' Refused items are unticked only after the loop, because unticking changes
            ' CheckedItems and CheckedIndices while they are being read by position.
            For Each refusedIndex In refusedIndices
                Me.ChkCombo.SetItemChecked(refusedIndex, False)
            Next
            Me.Cursor = Cursors.Default
            ' The worker starts only if at least one database passed both checks. IsFullSync is
            ' read here because the worker cannot touch the checkbox.
            If ListDatabaseName IsNot Nothing AndAlso ListDatabaseName.Count > 0 Then

                Me.Cursor = Cursors.WaitCursor
                Me.OKButton.Enabled = False
                Me.CloseButton.Enabled = False
                Me.IsFullSync = Me.FullSyncCheckBox.Checked
                Me.BackgroundWorker1.RunWorkerAsync()
            End If


        Else
            ' SameFile is reset on every LocalDB attempt, so the cleanup steps can tell a reused
            ' connection from a separately opened target.
            SameFile = False
            If Me.MdfFileVTextbox.Text.Trim = "" Then
                Return
            End If
            ' The first format uses the application's catalog name, so it matches GlobalModule.SQL
            ' only when the same .mdf is chosen.
            CS = String.Format(LocalDBConStr, Me.MdfFileVTextbox.Text, GlobalModule.LocalDBCatalogName, Me.ServerNameVTextbox.Text)
            Try
                ' If the chosen file resolves to the same connection string as the working
                ' connection, that connection is reused. RunWorkerCompleted closes and detaches
                ' only a separately opened target afterwards.
                If GlobalModule.SQL.ConnectionString = CS Then
                    If Me.SQL2 IsNot GlobalModule.SQL Then
                        Me.SQL2.Dispose()
                    End If
                    Me.SQL2 = GlobalModule.SQL
                    SameFile = True
                Else
                    ' A different file is opened under LocalDBTargetName. The test open attaches
                    ' it, which is why failures and completion detach it.
                    CS = String.Format(LocalDBConStr, Me.MdfFileVTextbox.Text, Me.LocalDBTargetName, Me.ServerNameVTextbox.Text)
                    Me.SQL2.ConnectionString = CS
                    Me.SQL2.Open()
                    Me.SQL2.Close()
                End If

            Catch ex As Exception
                ' Only a separately opened target is detached here, so the error path does not leave
                ' it attached under this form.
                If Not SameFile Then
                    DetachLocalDBTarget()
                End If
                MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)

                Return
            End Try

            Me.Cursor = Cursors.Default

            Me.Cursor = Cursors.WaitCursor
            Me.OKButton.Enabled = False
            Me.CloseButton.Enabled = False
            Me.IsFullSync = Me.FullSyncCheckBox.Checked
            Me.BackgroundWorker1.RunWorkerAsync()
        End If


    End Sub

    Private Sub DatabaseComboBox_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetDatabase()

    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' Each target's failure is recorded in HasFailed, and the loop goes on with the remaining
        ' databases. Exceptions escaping Sync are dropped and are not counted as failures.
        HasFailed = False
        If Me.LocalDBRadioButton.Checked = False Then
            For Each dr In Me.ListDatabaseName
                Try
                    ' Sync reads _SelectedDatabase to build its connection string, so this must be
                    ' set before each call.
                    Me._SelectedDatabase = dr
                    If Sync() Then
                        HasFailed = True
                    End If

                Catch ex As Exception

                End Try

            Next
        Else

            Try
                If Sync() Then
                    HasFailed = True
                End If

            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' Maximum is raised first so the Value set below never exceeds it.
        If Me.ProgressBar1.Maximum < e.ProgressPercentage Then
            Me.ProgressBar1.Maximum = e.ProgressPercentage

        End If
        If IsNothing(e.UserState) = False Then
            ' The marker report sets Maximum to exactly that count, and other reports set Value.
            ' Example: three tables give (3, marker), then 1, 2, 3. A second database with two
            ' tables resets Maximum to 2 and steps from 1 again.
            If e.UserState.ToString = UserState Then
                Me.ProgressBar1.Maximum = e.ProgressPercentage
            Else
                Me.ProgressBar1.Value = e.ProgressPercentage
            End If


        Else
            Me.ProgressBar1.Value = e.ProgressPercentage
        End If

    End Sub


    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.OKButton.Enabled = True
        Me.CloseButton.Enabled = True
        ' A reused application connection stays open. DetachLocalDBTarget does nothing outside
        ' LocalDB mode, so in server mode only the close takes effect.
        If Not SameFile Then
            Me.SQL2.Close()
            DetachLocalDBTarget()
        End If
        Me.Cursor = Cursors.Default
        ' After a failure the form stays open with its selections, so the user can try again.
        If Not HasFailed Then
            MessageBox.ShowDefaultDataSyncSuccess()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub DatabaseComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SelectDatabaseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectDatabaseButton.Click
        GetDatabase()
        If popup IsNot Nothing Then
            popup.Show(Me.SelectDatabaseButton)
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If Me.DataGridView1 IsNot Nothing AndAlso Me.DataGridView1.RowCount > 0 Then
            For Each dr As DataGridViewRow In Me.DataGridView1.Rows
                ' Writes every row's check cell from CheckBox1, selecting or clearing all tables
                ' at once.
                dr.Cells(Me.checkColumn.Index).Value = CheckBox1.Checked

            Next
        End If
    End Sub

    Private Sub LocalRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalRadioButton.CheckedChanged
        ' Local mode fixes the server to CurrentServer and clears the credentials, because
        ' SetUserAndPassword then takes the stored ones.
        If LocalRadioButton.Checked Then
            Me.UserNameVTextbox.Enabled = Not LocalRadioButton.Checked
            Me.PasswordMultiTypeTextBox.Enabled = Not LocalRadioButton.Checked

            Me.ServerNameVTextbox.Text = CurrentServer
            Me.ServerNameVTextbox.Enabled = False
            Me.UserNameVTextbox.Text = ""
            Me.PasswordMultiTypeTextBox.Text = ""

        End If

    End Sub

    Private Sub OnlineRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineRadioButton.CheckedChanged
        ' Online mode leaves the server and credentials to the user, and SetUserAndPassword uses
        ' the typed values.
        If OnlineRadioButton.Checked Then
            Me.UserNameVTextbox.Enabled = OnlineRadioButton.Checked
            Me.PasswordMultiTypeTextBox.Enabled = OnlineRadioButton.Checked

            Me.ServerNameVTextbox.Text = ""
            Me.ServerNameVTextbox.Enabled = True
            Me.UserNameVTextbox.Text = ""
            Me.PasswordMultiTypeTextBox.Text = ""

        End If

    End Sub


    Private Sub LocalDBRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalDBRadioButton.CheckedChanged
        ' LocalDB mode uses DefaultLocalDBServer with no credentials. It swaps the database picker
        ' for the .mdf file box.
        If Me.LocalDBRadioButton.Checked Then

            Me.ServerNameVTextbox.Text = DefaultLocalDBServer
            Me.ServerNameVTextbox.Enabled = False
            Me.UserNameVTextbox.Enabled = Not LocalDBRadioButton.Checked
            Me.PasswordMultiTypeTextBox.Enabled = Not LocalDBRadioButton.Checked
            BrowseMdfButton.Visible = Me.LocalDBRadioButton.Checked
            MdfFileVTextbox.Visible = LocalDBRadioButton.Checked
            SelectDatabaseButton.Visible = False
        Else
            Me.ServerNameVTextbox.Enabled = True
            BrowseMdfButton.Visible = Me.LocalDBRadioButton.Checked
            MdfFileVTextbox.Visible = LocalDBRadioButton.Checked
            SelectDatabaseButton.Visible = True


        End If
    End Sub


    Private Sub BrowseMdfButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseMdfButton.Click
        Dim ofd As New OpenFileDialog
        ofd.AddExtension = True
        ofd.AutoUpgradeEnabled = True

        ' With ValidateNames off, the dialog does not check the name, so OKButton_Click's test
        ' open is where a bad path fails.
        ofd.ValidateNames = False
        ofd.FilterIndex = 1
        ofd.Filter = "SQL Server Database Files (*.mdf) | *.mdf"


        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.MdfFileVTextbox.Text = ofd.FileName
        End If
        ofd.Dispose()

    End Sub
    ''' <summary>
    ''' Reconnects to the LocalDB instance without a database, takes the target offline with
    ''' rollback immediate so open sessions cannot block it, then detaches it. This frees the .mdf
    ''' file. Errors are ignored, and SQL2's connection string is left pointing at the instance.
    ''' </summary>
    Private Sub DetachLocalDBTarget()
        If LocalDBRadioButton.Checked Then
            Try
                Me.SQL2.ConnectionString = "Server=(localdb)\MSSQLLocalDB;Integrated Security=true;"


                Me.SQL2.ExecuteNonQuery(CommandType.Text, "alter database " & LocalDBTargetName & " set offline with rollback immediate", Nothing, True)
                Me.SQL2.ExecuteNonQuery(CommandType.Text, "sys.sp_detach_db  " & LocalDBTargetName, Nothing, True)
            Catch ex As Exception
            End Try

        End If
    End Sub
End Class
