' Backs up SQL Server databases that the user picks from a list of those on a server. Load fills
' the login into a template connection string. GetDatabase uses that template against master to
' fill a checkable list shown in a popup. OKButton_Click then reuses the template once per checked
' database to write a backup file into the chosen folder. The shared SQL2 query object is opened
' and closed around each step and disposed when the form closes.
Imports IxroRel.AdoNetOOP

Public Class BackUpForm
    Private ConsStr As String = "Data Source=@datasource; Initial Catalog=@dbname ;uid=@username;pwd=@password"
    Private CS As String
    Private SQL2 As New DesktopQuery
    ''' <summary>
    ''' Holds the checked database names, so checks survive when GetDatabase refills the list.
    ''' </summary>
    Private CheckedString As New List(Of String)
    Private WithEvents ChkCombo As New CheckedListBox
    Private WithEvents popup As PopupControl.Popup
    Private Sub SetButtonBackColor()
        OKButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        SelectDatabaseButton.BackColor = MainForm.ThemeColor
        BrowsePathButton.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub SyncForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SQL2.Dispose()
    End Sub

    Private Sub SyncForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        SetButtonBackColor()
        ServerNameVTextbox.Text = CurrentServer
       
        SetFormIcon(Me)
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size

        AddHandler ChkCombo.ItemCheck, AddressOf Cheklistcheck


        SQL2.UseEncryption = True
        SQL2.EncryptedPassword = ZENTAVIO.AlriVio.MySettings.Password
        SQL2.EncryptedUserName = ZENTAVIO.AlriVio.MySettings.UserName

        ' This must run before any connection string is built from ConsStr, because those strings
        ' copy ConsStr with its login already filled in.
        ConsStr = ConsStr.Replace("@username", ZENTAVIO.AlriVio.MySettings.UserName).Replace("@password", ZENTAVIO.AlriVio.MySettings.Password)
    End Sub
    
    ''' <summary>
    ''' ItemCheck fires before the check changes, so CurrentValue is the old state. An item that was
    ''' checked is being unchecked and its name is removed. An unchecked item is being checked and
    ''' its name is added.
    ''' </summary>
    Private Sub Cheklistcheck(sender As Object, e As ItemCheckEventArgs)
        If e.CurrentValue = CheckState.Checked Then
            CheckedString.Remove(ChkCombo.Items(e.Index).ToString())
        ElseIf e.CurrentValue = CheckState.Unchecked Then
            CheckedString.Add(ChkCombo.Items(e.Index).ToString())
        End If

    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lists the server's databases by connecting to master, then checks again any names that were
    ''' checked before.
    ''' </summary>
    Private Sub GetDatabase()
        CS = ConsStr
        CS = CS.Replace("@datasource", ServerNameVTextbox.Text.Trim)
        CS = CS.Replace("@dbname", "master")
        If ServerNameVTextbox.Text.Trim = "" Then
            MsgBox("Server/Host harap diisi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
            ChkCombo.Items.Clear()
            ServerNameVTextbox.Focus()
            Exit Sub
        End If

        PleaseWaitLabel.Visible = True
        Me.Cursor = Cursors.WaitCursor


        ChkCombo.Items.Clear()

        ChkCombo.ColumnWidth = SelectDatabaseButton.Width
        ChkCombo.Width = SelectDatabaseButton.Width

        ' A failed connection only shows the message, which leaves the list empty, so the code
        ' below does nothing.
        Try
            SQL2.ConnectionString = CS
            SQL2.Open()
            ChkCombo.Items.AddRange(SQL2.GetAllDatabase)
            SQL2.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
        End Try

        If ChkCombo.Items.Count > 0 Then
            If CheckedString IsNot Nothing AndAlso CheckedString.Count > 0 Then
                Dim lst As New List(Of String)
                For i As Integer = 0 To ChkCombo.Items.Count - 1
                    Dim fqc = ChkCombo.Items(i)
                    ' Names are matched case-insensitively. For example, a saved "Sales" re-checks
                    ' a listed "SALES".
                    Dim x = (From p In CheckedString Where p.ToUpper = fqc.ToString.ToUpper Select p).ToList
                    If x IsNot Nothing AndAlso x.Count > 0 Then
                        ' SetItemChecked raises ItemCheck, which appends the name to CheckedString
                        ' again. The Clear and AddRange below replace those copies with one entry
                        ' per matched name and drop any name the server no longer lists.
                        ChkCombo.SetItemChecked(i, True)
                        lst.Add(fqc.ToString)
                    End If
                Next
                CheckedString.Clear()
                CheckedString.AddRange(lst)
            End If
        End If

        ' The popup is built once; it hosts ChkCombo, so it shows the refreshed list.
        If popup Is Nothing Then
            popup = New PopupControl.Popup(ChkCombo)
        End If

        Me.Cursor = Cursors.Default
        PleaseWaitLabel.Visible = False
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If ServerNameVTextbox.Text.Trim = "" Then
            MsgBox("Server/Host harap diisi.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
            ServerNameVTextbox.Focus()
            Exit Sub
        End If

        ' With nothing checked, the click does nothing and shows no message.
        If ChkCombo.CheckedItems.Count = 0 Then
            Exit Sub
        End If

        If PathVTextbox.Text.Trim = "" Then
            MsgBox("Harap Memilih Path Untuk BackUp", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
            Exit Sub
        End If

        Dim l As New List(Of BackUpClass)
        Dim Ntime = Now()
        Dim Fullpath As String
        ' Makes sure the folder ends in a backslash. For example, "D:\Bk" becomes "D:\Bk\", so a
        ' file path becomes "D:\Bk\Sales" followed by a six-digit ddMMyy stamp and ".mps".
        If Microsoft.VisualBasic.Right(PathVTextbox.Text, 1) = "\" Then
            Fullpath = PathVTextbox.Text
        Else
            Fullpath = PathVTextbox.Text & "\"
        End If
        For i As Integer = 0 To ChkCombo.CheckedItems.Count - 1
            Dim d As String = ChkCombo.CheckedItems(i).ToString
            Dim newdb As New BackUpClass
            newdb.DatabaseName = d
            ' Every file in one run shares the same Ntime stamp.
            newdb.FileName = Fullpath & d & Ntime.ToString("ddMMyy") & ".mps"
            l.Add(newdb)
        Next

        If l Is Nothing OrElse l.Count = 0 Then Exit Sub

        Dim anyFailed As Boolean = False

        For Each dbname As BackUpClass In l
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            Dim db As String = dbname.DatabaseName
            ' Each database gets its own connection string, with that database as the initial
            ' catalog.
            CS = ConsStr
            CS = CS.Replace("@datasource", ServerNameVTextbox.Text.Trim)
            CS = CS.Replace("@dbname", db)

            Try
                SQL2.ConnectionString = CS
                SQL2.Open()
                ' The file name is built with ".mps" but the backup is written under ".bak".
                Dim file = dbname.FileName.Replace(".mps", ".bak")
                SQL2.Backup(SQL2.Database, file, False)
                ProtectPassword(file)
                SQL2.Close()
            Catch ex As Exception
                SQL2.Close()
                SetStatusReady()
                anyFailed = True
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
                Continue For
            End Try
            SetStatusReady()
        Next
        ' If any backup failed, the form stays open with no success message, so the user can try
        ' again.
        If anyFailed Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        MsgBox("Backup berhasil", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, MessageboxTitle)
        Me.Cursor = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private _SelectedDatabase As String

    Private Sub SelectDatabaseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectDatabaseButton.Click
        GetDatabase()
        ' popup is created inside GetDatabase, so it is shown only after the list has been loaded
        ' at least once.
        If popup IsNot Nothing Then
            popup.Show(SelectDatabaseButton)
        End If
    End Sub


    Private Sub BrowsePathButton_Click(sender As Object, e As EventArgs) Handles BrowsePathButton.Click
        Using fld As New FolderBrowserDialog
            With fld
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The backslash added here means OKButton_Click does not need to add one.
                    PathVTextbox.Text = .SelectedPath & "\"
                Else
                    Exit Sub
                End If
            End With
        End Using
    End Sub


End Class
